<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InternalBinTransfer
    Inherits EvreRex.TransparentControls.TFormLite

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InternalBinTransfer))
        Me.cmbTo = New EvreRex.ComboBox.RoundComboBox
        Me.lblSiteTo = New EvreRex.TransparentControls.TLabel
        Me.grd = New System.Windows.Forms.DataGrid
        Me.txtScannedBin = New EvreRex.RoundTextBox.RoundTextBox
        Me.btnClose1 = New EvreRex.TransparentControls.TVistaButton
        Me.lblScanned = New EvreRex.TransparentControls.TLabel
        Me.btnSend2 = New EvreRex.TransparentControls.TVistaButton
        Me.lblDocketHeader1 = New EvreRex.TransparentControls.TLabel
        Me.TLabel1 = New EvreRex.TransparentControls.TLabel
        Me.lblCurrentSite = New EvreRex.TransparentControls.TLabel
        Me.SuspendLayout()
        '
        'cmbTo
        '
        Me.cmbTo.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.ForwardDiagonal
        Me.cmbTo.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbTo.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbTo.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbTo.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbTo.CursorRadius = 0
        Me.cmbTo.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbTo.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbTo.Location = New System.Drawing.Point(83, 52)
        Me.cmbTo.Name = "cmbTo"
        Me.cmbTo.SelectedItemIndex = 0
        Me.cmbTo.Size = New System.Drawing.Size(154, 21)
        Me.cmbTo.TabIndex = 81
        '
        'lblSiteTo
        '
        Me.lblSiteTo.BackColorOpacity = CType(0, Byte)
        Me.lblSiteTo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSiteTo.Location = New System.Drawing.Point(6, 52)
        Me.lblSiteTo.MarginLeftRight = 0
        Me.lblSiteTo.MarginTopBottom = 0
        Me.lblSiteTo.Name = "lblSiteTo"
        Me.lblSiteTo.Size = New System.Drawing.Size(71, 19)
        Me.lblSiteTo.TabIndex = 80
        Me.lblSiteTo.Text = "Site To"
        '
        'grd
        '
        Me.grd.BackgroundColor = System.Drawing.Color.Silver
        Me.grd.Location = New System.Drawing.Point(5, 106)
        Me.grd.Name = "grd"
        Me.grd.RowHeadersVisible = False
        Me.grd.Size = New System.Drawing.Size(232, 134)
        Me.grd.TabIndex = 86
        '
        'txtScannedBin
        '
        Me.txtScannedBin.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtScannedBin.Location = New System.Drawing.Point(5, 246)
        Me.txtScannedBin.Name = "txtScannedBin"
        Me.txtScannedBin.ShadowText = ""
        Me.txtScannedBin.Size = New System.Drawing.Size(232, 35)
        Me.txtScannedBin.TabIndex = 85
        '
        'btnClose1
        '
        Me.btnClose1.BackColor = System.Drawing.Color.Transparent
        Me.btnClose1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClose1.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose1.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose1.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose1.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose1.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnClose1.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose1.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnClose1.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose1.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose1.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose1.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose1.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose1.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnClose1.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose1.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose1.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnClose1.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnClose1.ImageDesignerIcon = CType(resources.GetObject("btnClose1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnClose1.ImageResxIcon = "Close16.png"
        Me.btnClose1.Location = New System.Drawing.Point(7, 287)
        Me.btnClose1.Name = "btnClose1"
        Me.btnClose1.Opacity = CType(150, Byte)
        Me.btnClose1.Size = New System.Drawing.Size(112, 28)
        Me.btnClose1.TabIndex = 82
        Me.btnClose1.Text = "Close"
        '
        'lblScanned
        '
        Me.lblScanned.BackColor = System.Drawing.Color.Green
        Me.lblScanned.BackColorOpacity = CType(180, Byte)
        Me.lblScanned.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblScanned.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblScanned.Location = New System.Drawing.Point(0, 79)
        Me.lblScanned.MarginLeftRight = 0
        Me.lblScanned.MarginTopBottom = 0
        Me.lblScanned.Name = "lblScanned"
        Me.lblScanned.Size = New System.Drawing.Size(240, 21)
        Me.lblScanned.TabIndex = 84
        Me.lblScanned.Text = "Bins - Scanned : 0"
        Me.lblScanned.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblScanned.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnSend2
        '
        Me.btnSend2.BackColor = System.Drawing.Color.Transparent
        Me.btnSend2.Enabled = False
        Me.btnSend2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSend2.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSend2.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSend2.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSend2.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnSend2.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSend2.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSend2.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnSend2.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSend2.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSend2.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSend2.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSend2.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnSend2.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSend2.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSend2.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSend2.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnSend2.IconPosition = New System.Drawing.Point(5, 5)
        Me.btnSend2.ImageResxIcon = "Send16.png"
        Me.btnSend2.Location = New System.Drawing.Point(127, 287)
        Me.btnSend2.Name = "btnSend2"
        Me.btnSend2.Opacity = CType(150, Byte)
        Me.btnSend2.Size = New System.Drawing.Size(110, 28)
        Me.btnSend2.TabIndex = 83
        Me.btnSend2.Text = "Send"
        '
        'lblDocketHeader1
        '
        Me.lblDocketHeader1.BackColor = System.Drawing.Color.Green
        Me.lblDocketHeader1.BackColorOpacity = CType(180, Byte)
        Me.lblDocketHeader1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDocketHeader1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblDocketHeader1.Location = New System.Drawing.Point(0, 0)
        Me.lblDocketHeader1.MarginLeftRight = 0
        Me.lblDocketHeader1.MarginTopBottom = 0
        Me.lblDocketHeader1.Name = "lblDocketHeader1"
        Me.lblDocketHeader1.Size = New System.Drawing.Size(240, 21)
        Me.lblDocketHeader1.TabIndex = 87
        Me.lblDocketHeader1.Text = "Source/Destination"
        Me.lblDocketHeader1.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblDocketHeader1.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel1
        '
        Me.TLabel1.BackColorOpacity = CType(0, Byte)
        Me.TLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel1.Location = New System.Drawing.Point(7, 27)
        Me.TLabel1.MarginLeftRight = 0
        Me.TLabel1.MarginTopBottom = 0
        Me.TLabel1.Name = "TLabel1"
        Me.TLabel1.Size = New System.Drawing.Size(71, 19)
        Me.TLabel1.TabIndex = 88
        Me.TLabel1.Text = "Site From"
        '
        'lblCurrentSite
        '
        Me.lblCurrentSite.BackColorOpacity = CType(0, Byte)
        Me.lblCurrentSite.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCurrentSite.Location = New System.Drawing.Point(84, 27)
        Me.lblCurrentSite.MarginLeftRight = 0
        Me.lblCurrentSite.MarginTopBottom = 0
        Me.lblCurrentSite.Name = "lblCurrentSite"
        Me.lblCurrentSite.Size = New System.Drawing.Size(153, 19)
        Me.lblCurrentSite.TabIndex = 89
        Me.lblCurrentSite.Text = ""
        '
        'InternalBinTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblCurrentSite)
        Me.Controls.Add(Me.TLabel1)
        Me.Controls.Add(Me.lblDocketHeader1)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtScannedBin)
        Me.Controls.Add(Me.btnClose1)
        Me.Controls.Add(Me.lblScanned)
        Me.Controls.Add(Me.btnSend2)
        Me.Controls.Add(Me.cmbTo)
        Me.Controls.Add(Me.lblSiteTo)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "InternalBinTransfer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbTo As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents lblSiteTo As EvreRex.TransparentControls.TLabel
    Friend WithEvents grd As System.Windows.Forms.DataGrid
    Friend WithEvents txtScannedBin As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents btnClose1 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents lblScanned As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnSend2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents lblDocketHeader1 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel1 As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblCurrentSite As EvreRex.TransparentControls.TLabel
End Class
