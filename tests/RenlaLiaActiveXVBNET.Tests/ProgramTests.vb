Imports System.Drawing.Printing
Imports AxCyriTra
Imports CyriTra
Imports RenlaLiaActiveX_VBNET

' Windows Forms on Mono takes one UI thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' What the example program does, run through frmMain as the program builds it, with clicks as a user
' gives them and the CUPS queue that writes PDFs into ~/PDF.
Public Class ProgramTests

    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ' Runs the message loop until done() holds or the time is up.
    Private Shared Sub Pump(done As Func(Of Boolean), Optional milliseconds As Integer = 3000)
        Dim ends = DateTime.Now.AddMilliseconds(milliseconds)
        Do Until done() OrElse DateTime.Now > ends
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Shared Function Shown() As frmMain
        Dim form As New frmMain()
        form.Show()
        Pump(Function() False, 500)
        Return form
    End Function

    Private Shared Function Barcode(form As frmMain) As AxRenlaLia
        Return CType(form.Controls("AxRenlaLia1"), AxRenlaLia)
    End Function

    Private Shared Sub Press(form As frmMain, name As String)
        CType(form.Controls(name), Button).PerformClick()
    End Sub

    ' A real click of the left mouse button on the X display.
    Private Shared Sub ClickAt(control As Control, at As Point)
        Dim p = control.PointToScreen(at)
        Process.Start("xdotool", $"mousemove {p.X} {p.Y} click 1").WaitForExit()
    End Sub

    ' The next modal dialog that opens is handed to whileOpen, then closed. A timer, since it also
    ' runs in a dialog opened inside Application.DoEvents.
    Private Shared Sub OnNextDialog(whileOpen As Action(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub(sender, e)
                                   Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing Then Return
                                   timer.Dispose()
                                   whileOpen(dialog)
                                   dialog.Close()
                               End Sub
        timer.Start()
    End Sub

    ' The bounds of the dark pixels.
    Private Shared Function DarkBox(image As Bitmap, Optional area As Rectangle = Nothing) As Rectangle
        If area.IsEmpty Then area = New Rectangle(Point.Empty, image.Size)
        Dim left = Integer.MaxValue, top = Integer.MaxValue, right = -1, bottom = -1
        For y = area.Top To area.Bottom - 1
            For x = area.Left To area.Right - 1
                If image.GetPixel(x, y).GetBrightness() < 0.5F Then
                    left = Math.Min(left, x) : right = Math.Max(right, x)
                    top = Math.Min(top, y) : bottom = Math.Max(bottom, y)
                End If
            Next
        Next
        Return Rectangle.FromLTRB(left, top, right + 1, bottom + 1)
    End Function

    ' The document's pages as the preview renders them, each scaled to 100 pixels an inch.
    Private Shared Function PreviewPages(document As PrintDocument) As List(Of Bitmap)
        Dim controller As New PreviewPrintController()
        document.PrintController = controller
        document.Print()
        Return controller.GetPreviewPageInfo().Select(Function(p) New Bitmap(p.Image, p.PhysicalSize)).ToList()
    End Function

    Private Shared Function PdfFiles() As String()
        Return If(Directory.Exists(PdfFolder), Directory.GetFiles(PdfFolder, "*.pdf"), New String() {})
    End Function

    ' The pages of the PDF that the queue writes after before, at 100 pixels an inch. cups-pdf
    ' writes the file while its job runs, so the file is read once no job is left in the queue.
    Private Shared Function PrintedPages(before As String()) As List(Of Bitmap)
        Pump(Function() PdfFiles().Except(before).Any(), 60000)
        Dim pdf = PdfFiles().Except(before).Single()
        Dim ends = DateTime.Now.AddSeconds(60)
        Do While DateTime.Now < ends
            Using lpstat = Process.Start(New ProcessStartInfo("lpstat", "-o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                If lpstat.StandardOutput.ReadToEnd() = "" Then Exit Do
            End Using
            Threading.Thread.Sleep(200)
        Loop
        Dim prefix = Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(pdf))
        Process.Start("pdftoppm", $"-r 100 -png ""{pdf}"" ""{prefix}""").WaitForExit()
        Return Directory.GetFiles(Path.GetTempPath(), Path.GetFileName(prefix) & "-*.png").OrderBy(Function(f) f).Select(Function(f) New Bitmap(f)).ToList()
    End Function

    <Fact>
    Public Sub TheWindowShowsTheBarcode()
        Using form = Shown()
            Dim ax = Barcode(form)
            Assert.Equal(enumSYMBOLOGY.Code_39, ax.Symbology)
            Using screen As New Bitmap(ax.Width, ax.Height)
                ax.Controls(0).DrawToBitmap(screen, New Rectangle(Point.Empty, ax.Size))
                Assert.True(DarkBox(screen).Width > ax.Width \ 2)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BarcodePropertiesOpensTheDialog()
        Using form = Shown()
            Dim grid As PropertyGrid = Nothing
            OnNextDialog(Sub(dialog) grid = dialog.Controls.OfType(Of PropertyGrid)().Single())
            Press(form, "btnBarcodeProperties")
            Assert.Equal(Barcode(form).Barcode, ComponentModel.TypeDescriptor.GetProperties(grid.SelectedObject)("Barcode").GetValue(grid.SelectedObject))
        End Using
    End Sub

    <Fact>
    Public Sub AClickOnTheBarcodeOpensTheDialog()
        Using form = Shown()
            Dim grid As PropertyGrid = Nothing
            OnNextDialog(Sub(dialog) grid = dialog.Controls.OfType(Of PropertyGrid)().Single())
            ClickAt(Barcode(form), New Point(20, 20))
            Pump(Function() grid IsNot Nothing)
            Assert.Equal(Barcode(form).Barcode, ComponentModel.TypeDescriptor.GetProperties(grid.SelectedObject)("Barcode").GetValue(grid.SelectedObject))
        End Using
    End Sub

    <Fact>
    Public Sub PrintNowPrintsThePictureAtOneInchOneInch()
        Using form = Shown()
            Dim ax = Barcode(form)
            ax.Border = enumBORDER.Thin_Solid ' the picture's edge shows on the page
            Dim before = PdfFiles()
            Press(form, "btnPrintBarcode")
            Dim page = PrintedPages(before).Single()
            Dim box = DarkBox(page)
            Assert.InRange(box.Left, 99, 102)
            Assert.InRange(box.Top, 99, 102)
            Assert.InRange(box.Width, 198, 202) ' 2 by 1 inches
            Assert.InRange(box.Height, 98, 102)
        End Using
    End Sub

    <Fact>
    Public Sub ThePreviewShowsThePictureAtOneInchOneInch()
        Using form = Shown()
            Barcode(form).Border = enumBORDER.Thin_Solid
            Dim preview As PrintPreviewDialog = Nothing
            OnNextDialog(Sub(dialog) preview = CType(dialog, PrintPreviewDialog))
            Press(form, "btnPrintPreview")
            Dim box = DarkBox(PreviewPages(preview.Document).Single())
            Assert.InRange(box.Left, 99, 102)
            Assert.InRange(box.Top, 99, 102)
        End Using
    End Sub

    <Fact>
    Public Sub MultipleBarcodesPreviewShowsTwoCentredPagesAndPrintsThem()
        Using form = Shown()
            Dim preview As PrintPreviewDialog = Nothing
            Dim before = PdfFiles()
            OnNextDialog(Sub(dialog)
                             preview = CType(dialog, PrintPreviewDialog)
                             Dim toolBar = dialog.Controls.OfType(Of ToolBar)().Single()
                             Pump(Function() False, 500)
                             ClickAt(toolBar, toolBar.Buttons(0).Rectangle.Location + New Size(8, 8)) ' Print
                             Pump(Function() PdfFiles().Except(before).Any(), 60000)
                         End Sub)
            Press(form, "btnPrintMultiplePages")
            Dim printed = PrintedPages(before)
            Dim previewed = PreviewPages(preview.Document)
            Dim inner = New Rectangle(100, 100, 627, 969) ' A4 with the default margins of 1 inch
            For Each page In previewed.Concat(printed)
                Dim upc = DarkBox(page, New Rectangle(0, 0, page.Width, page.Height \ 2))
                Dim qr = DarkBox(page, New Rectangle(0, page.Height \ 2, page.Width, page.Height \ 2))
                Assert.True(qr.Top > upc.Bottom)
                Assert.InRange((qr.Left + qr.Right) - (upc.Left + upc.Right), -4, 4)
                If printed.Contains(page) Then ' Mono's preview draws PageUnit Inch at 96 of its 100 pixels an inch
                    Assert.InRange(upc.Left, inner.Left + (inner.Width - 250) \ 2 - 2, inner.Left + (inner.Width - 250) \ 2 + 2)
                    Assert.InRange(upc.Top, inner.Top + (inner.Height - 100) \ 5 - 2, inner.Top + (inner.Height - 100) \ 5 + 2)
                    Assert.InRange(upc.Width, 248, 252)
                End If
            Next
            Assert.Equal(2, previewed.Count)
            Assert.Equal(2, printed.Count)
        End Using
    End Sub
End Class
