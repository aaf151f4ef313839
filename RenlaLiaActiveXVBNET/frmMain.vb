' Prints barcode images produced by the AxRenlaLia1 control, either straight to the printer or
' through a print preview dialog. Each print button builds a new PrintDocument and attaches one of
' two PrintPage handlers. One handler draws the control's current picture once. The other
' reconfigures the control as a UPC-A code and then a QR code, and draws both on each of two
' pages. The page count lives in form fields that persist across print runs, and the properties
' dialog changes the settings that the single-page print uses.
Imports System.Drawing.Printing

Imports CyriTra

Public Class frmMain
    ''' <summary>
    ''' Replaced on every button click, so each run gets its own handler wiring and its own
    ''' settings.
    ''' </summary>
    Dim m_printDoc As PrintDocument
    ''' <summary>
    ''' Number of pages printDoc_PrintMultiplePages emits, set to 2 before each multi-page preview.
    ''' </summary>
    Dim m_nTotalPages As Integer
    ''' <summary>
    ''' Counts the pages drawn so far, from 1 to m_nTotalPages, and goes back to 0 after the last
    ''' page so the next run, or a print started from the preview, begins again.
    ''' </summary>
    Dim m_nCurrentPage As Integer

    Private Sub btnPrintBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintBarcode.Click

        m_printDoc = New PrintDocument

        AddHandler m_printDoc.PrintPage, AddressOf printDoc_PrintPage

        ' With no printer chosen, PrintDocument goes to the default printer without showing a
        ' dialog.
        m_printDoc.Print()

    End Sub
    
    Private Sub btnPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        Dim pvDlg As PrintPreviewDialog
        
        m_printDoc = New PrintDocument

        AddHandler m_printDoc.PrintPage, AddressOf printDoc_PrintPage

        pvDlg = New PrintPreviewDialog

        pvDlg.Document = m_printDoc

        pvDlg.ShowDialog(Me)
        ' ShowDialog blocks until the user closes the preview, so the dialog can be disposed right
        ' away.
        pvDlg.Dispose()

    End Sub

    Private Sub printDoc_PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        ' Draws whatever the control holds, including settings left by the properties dialog or
        ' the multi-page preview.
        ' Drawn at the picture's physical size: PhysicalDimension is in hundredths of a millimetre
        ' and the page unit is hundredths of an inch.
        Dim picture As Image = AxRenlaLia1.Picture
        ev.Graphics.DrawImage(picture, 100, 100, picture.PhysicalDimension.Width / 25.4F, picture.PhysicalDimension.Height / 25.4F)

        ' Always a single page, so the print run ends after this call.
        ev.HasMorePages = False
    End Sub

    Private Sub btnPrintMultiplePages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintMultiplePages.Click
        Dim pvDlg As PrintPreviewDialog
        m_printDoc = New PrintDocument

        AddHandler m_printDoc.PrintPage, AddressOf printDoc_PrintMultiplePages

        m_nTotalPages = 2

        pvDlg = New PrintPreviewDialog

        pvDlg.Document = m_printDoc
        
        pvDlg.PrintPreviewControl.Zoom = 0.5      ' 50% zoom
        pvDlg.PrintPreviewControl.Columns = 2     ' Display pages side by side
        pvDlg.ShowDialog(Me)
        pvDlg.Dispose()

    End Sub

    Private Sub printDoc_PrintMultiplePages(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim nDrawLeftInch As Single  ' -- left, top
        Dim nDrawTopInch As Single
        Dim nWidthInch As Single    ' width, height
        Dim nHeightInch As Single


        ' Incremented before drawing, so the first call sees page 1.
        m_nCurrentPage += 1


        With ev.Graphics

            ' Switching to inches lets the positions below be computed in inches, while the margin
            ' values stay in hundredths of an inch.
            .PageUnit = GraphicsUnit.Inch

            ' -- ev.MarginBounds is in 1/100th of inch (0.01 inch), see help for ev.PageSettings
            ' --  ev.Graphics.DrawImage drawing is in graphics PageUnit (GraphicsUnit.Inch)
            Dim objRectAngle As RectangleF = ev.MarginBounds

            If (Not m_printDoc.PrintController.IsPreview) Then
                ' On a real printer the drawing origin sits at the printable-area corner, not the
                ' paper corner, so the hard margins are subtracted to keep the margin box in
                ' place; the preview's origin is the paper corner.
                objRectAngle.Offset(-ev.PageSettings.HardMarginX, -ev.PageSettings.HardMarginY)
            End If


            AxRenlaLia1.Symbology = enumSYMBOLOGY.UPC_A
            AxRenlaLia1.Orientation = enumORIENTATION.Degrees_0
            AxRenlaLia1.TopText = "UPC A Example"
            AxRenlaLia1.BottomText = ""
            AxRenlaLia1.Barcode = "12345678901212345"
            AxRenlaLia1.Border = enumBORDER.Thin_Solid
            AxRenlaLia1.UnitOfMeasure = enumUNIT_OF_MEASURE.Unit_Inch
            AxRenlaLia1.PictureWidth = 2.5

            ' PhysicalDimension is in hundredths of a millimetre, and 2540 of them make one inch.
            nWidthInch = (AxRenlaLia1.Picture.PhysicalDimension.Width / 2540.0F)  ' width of picture

            nHeightInch = (AxRenlaLia1.Picture.PhysicalDimension.Height / 2540.0F)  ' height of picture

            ' Centred horizontally, and placed one fifth of the way down the free vertical space.
            ' For example, with 1-inch margins on letter paper (margin box 650 by 900) and a 2.5
            ' by 1 inch picture: left = 1 + (6.5 - 2.5)/2 = 3.0, and top = 1 + (9 - 1)/5 = 2.6.
            nDrawLeftInch = objRectAngle.X / 100.0F + ((objRectAngle.Width / 100.0F - nWidthInch) / 2)
            nDrawTopInch = objRectAngle.Y / 100.0F + ((objRectAngle.Height / 100.0F - nHeightInch) / 5)


            ev.Graphics.DrawImage(AxRenlaLia1.Picture, nDrawLeftInch, nDrawTopInch, nWidthInch, nHeightInch)

            ' -- down the page
            AxRenlaLia1.Symbology = enumSYMBOLOGY.QR_Code
            AxRenlaLia1.TopText = "QR Code"
            AxRenlaLia1.Barcode = "http://qrcode-demo.example/"
            AxRenlaLia1.UnitOfMeasure = enumUNIT_OF_MEASURE.Unit_Inch
            AxRenlaLia1.Border = enumBORDER.No_Border
            AxRenlaLia1.PictureWidth = 2

            nWidthInch = (AxRenlaLia1.Picture.PhysicalDimension.Width / 2540.0F)  ' width of picture

            nHeightInch = (AxRenlaLia1.Picture.PhysicalDimension.Height / 2540.0F)  ' height of picture

            nDrawLeftInch = objRectAngle.X / 100.0F + ((objRectAngle.Width / 100.0F - nWidthInch) / 2)
            ' The same centring, but four fifths of the way down. A 2 by 2 inch picture gives a
            ' top of 1 + (9 - 2)*4/5 = 6.6.
            nDrawTopInch = objRectAngle.Y / 100.0F + ((objRectAngle.Height / 100.0F - nHeightInch) * 4 / 5)


            ev.Graphics.DrawImage(AxRenlaLia1.Picture, nDrawLeftInch, nDrawTopInch, nWidthInch, nHeightInch)

        End With

        ' With m_nTotalPages = 2, page 1 requests another page and page 2 ends the run.
        If (m_nCurrentPage < m_nTotalPages) Then
            ev.HasMorePages = True
        Else
            m_nCurrentPage = 0
            ev.HasMorePages = False

        End If
    End Sub

    Private Sub btnBarcodeProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarcodeProperties.Click
        ' Any changes made in this dialog persist on the control, and the single-page print uses
        ' them.
        AxRenlaLia1.ShowProperties()
    End Sub

    Private Sub AxRenlaLia1_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxRenlaLia1.ClickEvent
        AxRenlaLia1.ShowProperties()
    End Sub
End Class
