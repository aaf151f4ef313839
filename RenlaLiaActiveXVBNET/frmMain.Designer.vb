<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnBarcodeProperties = New System.Windows.Forms.Button
        Me.btnPrintMultiplePages = New System.Windows.Forms.Button
        Me.btnPrintPreview = New System.Windows.Forms.Button
        Me.btnPrintBarcode = New System.Windows.Forms.Button
        Me.AxRenlaLia1 = New AxCyriTra.AxRenlaLia
        CType(Me.AxRenlaLia1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBarcodeProperties
        '
        Me.btnBarcodeProperties.Location = New System.Drawing.Point(13, 13)
        Me.btnBarcodeProperties.Name = "btnBarcodeProperties"
        Me.btnBarcodeProperties.Size = New System.Drawing.Size(128, 23)
        Me.btnBarcodeProperties.TabIndex = 1
        Me.btnBarcodeProperties.Text = "Barcode Properties..."
        Me.btnBarcodeProperties.UseVisualStyleBackColor = True
        '
        'btnPrintMultiplePages
        '
        Me.btnPrintMultiplePages.Location = New System.Drawing.Point(422, 70)
        Me.btnPrintMultiplePages.Name = "btnPrintMultiplePages"
        Me.btnPrintMultiplePages.Size = New System.Drawing.Size(195, 23)
        Me.btnPrintMultiplePages.TabIndex = 9
        Me.btnPrintMultiplePages.Text = "Print Multiple Barcodes (Preview)..."
        Me.btnPrintMultiplePages.UseVisualStyleBackColor = True
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.Location = New System.Drawing.Point(422, 41)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(195, 23)
        Me.btnPrintPreview.TabIndex = 8
        Me.btnPrintPreview.Text = "Simple Print Example (Preview)..."
        Me.btnPrintPreview.UseVisualStyleBackColor = True
        '
        'btnPrintBarcode
        '
        Me.btnPrintBarcode.Location = New System.Drawing.Point(422, 12)
        Me.btnPrintBarcode.Name = "btnPrintBarcode"
        Me.btnPrintBarcode.Size = New System.Drawing.Size(195, 23)
        Me.btnPrintBarcode.TabIndex = 7
        Me.btnPrintBarcode.Text = "Simple Print Example (Print Now)"
        Me.btnPrintBarcode.UseVisualStyleBackColor = True
        '
        'AxRenlaLia1
        '
        Me.AxRenlaLia1.Location = New System.Drawing.Point(13, 40)
        Me.AxRenlaLia1.Name = "AxRenlaLia1"
        Me.AxRenlaLia1.OcxState = CType(resources.GetObject("AxRenlaLia1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxRenlaLia1.Size = New System.Drawing.Size(173, 83)
        Me.AxRenlaLia1.TabIndex = 10
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 266)
        Me.Controls.Add(Me.AxRenlaLia1)
        Me.Controls.Add(Me.btnPrintMultiplePages)
        Me.Controls.Add(Me.btnPrintPreview)
        Me.Controls.Add(Me.btnPrintBarcode)
        Me.Controls.Add(Me.btnBarcodeProperties)
        Me.Name = "frmMain"
        Me.Text = "RenlaLia ActiveX VB.NET Example"
        CType(Me.AxRenlaLia1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnBarcodeProperties As System.Windows.Forms.Button
    Private WithEvents btnPrintMultiplePages As System.Windows.Forms.Button
    Private WithEvents btnPrintPreview As System.Windows.Forms.Button
    Private WithEvents btnPrintBarcode As System.Windows.Forms.Button
    Friend WithEvents AxRenlaLia1 As AxCyriTra.AxRenlaLia

End Class
