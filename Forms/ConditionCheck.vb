Option Strict Off
Option Explicit On

Partial Public Class ConditionCheck
    Inherits EvreRex.TransparentControls.TForm

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConditionCheck))
        Me.pnlSource = New EvreRex.TransparentControls.TPanel
        Me.TLabel16 = New EvreRex.TransparentControls.TLabel
        Me.txtReference = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel8 = New EvreRex.TransparentControls.TLabel
        Me.TLabel15 = New EvreRex.TransparentControls.TLabel
        Me.grdSourcePalletLines = New System.Windows.Forms.DataGrid
        Me.lblMaterialString1 = New EvreRex.TransparentControls.TLabel
        Me.cmbMarket = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel7 = New EvreRex.TransparentControls.TLabel
        Me.btnNew1 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel5 = New EvreRex.TransparentControls.TLabel
        Me.txtSourcePallet = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel2 = New EvreRex.TransparentControls.TLabel
        Me.btnNext1 = New EvreRex.TransparentControls.TVistaButton
        Me.btnClose1 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlDefects = New EvreRex.TransparentControls.TPanel
        Me.cmbSampleSize = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel10 = New EvreRex.TransparentControls.TLabel
        Me.btnDefectRemove = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel14 = New EvreRex.TransparentControls.TLabel
        Me.btnAddDefect = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel17 = New EvreRex.TransparentControls.TLabel
        Me.txtDefectQuantity = New EvreRex.RoundTextBox.RoundTextBox
        Me.cmbDefect = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel13 = New EvreRex.TransparentControls.TLabel
        Me.grdDefects = New System.Windows.Forms.DataGrid
        Me.lblPackRun = New EvreRex.TransparentControls.TLabel
        Me.TLabel9 = New EvreRex.TransparentControls.TLabel
        Me.TLabel1 = New EvreRex.TransparentControls.TLabel
        Me.btnBack2 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext2 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlSummary = New EvreRex.TransparentControls.TPanel
        Me.cmbQCUser = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel18 = New EvreRex.TransparentControls.TLabel
        Me.TLabel3 = New EvreRex.TransparentControls.TLabel
        Me.lstSummary = New OpenNETCF.Windows.Forms.ListBox2
        Me.btnSend = New EvreRex.TransparentControls.TVistaButton
        Me.btnBack4 = New EvreRex.TransparentControls.TVistaButton
        Me.btnPass = New EvreRex.TransparentControls.TVistaButton
        Me.btnFail = New EvreRex.TransparentControls.TVistaButton
        Me.pnlDonor = New EvreRex.TransparentControls.TPanel
        Me.btnUseLastDonorPallet = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel19 = New EvreRex.TransparentControls.TLabel
        Me.txtQCPin = New EvreRex.RoundTextBox.RoundTextBox
        Me.btnBack3 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext3 = New EvreRex.TransparentControls.TVistaButton
        Me.lblMaterialString4 = New EvreRex.TransparentControls.TLabel
        Me.TLabel11 = New EvreRex.TransparentControls.TLabel
        Me.TLabel12 = New EvreRex.TransparentControls.TLabel
        Me.grdDonorPalletLines = New System.Windows.Forms.DataGrid
        Me.TLabel6 = New EvreRex.TransparentControls.TLabel
        Me.txtDonorPallet = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel4 = New EvreRex.TransparentControls.TLabel
        Me.pnlSource.SuspendLayout()
        Me.pnlDefects.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.pnlDonor.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSource
        '
        Me.pnlSource.Controls.Add(Me.TLabel16)
        Me.pnlSource.Controls.Add(Me.txtReference)
        Me.pnlSource.Controls.Add(Me.TLabel8)
        Me.pnlSource.Controls.Add(Me.TLabel15)
        Me.pnlSource.Controls.Add(Me.grdSourcePalletLines)
        Me.pnlSource.Controls.Add(Me.lblMaterialString1)
        Me.pnlSource.Controls.Add(Me.cmbMarket)
        Me.pnlSource.Controls.Add(Me.TLabel7)
        Me.pnlSource.Controls.Add(Me.btnNew1)
        Me.pnlSource.Controls.Add(Me.TLabel5)
        Me.pnlSource.Controls.Add(Me.txtSourcePallet)
        Me.pnlSource.Controls.Add(Me.TLabel2)
        Me.pnlSource.Controls.Add(Me.btnNext1)
        Me.pnlSource.Controls.Add(Me.btnClose1)
        Me.pnlSource.EnableDoubleBuffering = True
        Me.pnlSource.Location = New System.Drawing.Point(0, 0)
        Me.pnlSource.Name = "pnlSource"
        Me.pnlSource.Size = New System.Drawing.Size(240, 320)
        '
        'TLabel16
        '
        Me.TLabel16.BackColorOpacity = CType(0, Byte)
        Me.TLabel16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel16.Location = New System.Drawing.Point(5, 23)
        Me.TLabel16.MarginLeftRight = 0
        Me.TLabel16.MarginTopBottom = 0
        Me.TLabel16.Name = "TLabel16"
        Me.TLabel16.Size = New System.Drawing.Size(76, 19)
        Me.TLabel16.TabIndex = 89
        Me.TLabel16.Text = "Reference  "
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(87, 23)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(150, 23)
        Me.txtReference.TabIndex = 88
        '
        'TLabel8
        '
        Me.TLabel8.BackColor = System.Drawing.Color.Green
        Me.TLabel8.BackColorOpacity = CType(180, Byte)
        Me.TLabel8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel8.Location = New System.Drawing.Point(0, 129)
        Me.TLabel8.MarginLeftRight = 0
        Me.TLabel8.MarginTopBottom = 0
        Me.TLabel8.Name = "TLabel8"
        Me.TLabel8.Size = New System.Drawing.Size(240, 21)
        Me.TLabel8.TabIndex = 87
        Me.TLabel8.Text = "Grower Line(s)"
        Me.TLabel8.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel8.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel15
        '
        Me.TLabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel15.BackColorOpacity = CType(255, Byte)
        Me.TLabel15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel15.ForeColor = System.Drawing.Color.White
        Me.TLabel15.Location = New System.Drawing.Point(6, 156)
        Me.TLabel15.MarginLeftRight = 0
        Me.TLabel15.MarginTopBottom = 0
        Me.TLabel15.Name = "TLabel15"
        Me.TLabel15.Size = New System.Drawing.Size(231, 21)
        Me.TLabel15.TabIndex = 72
        Me.TLabel15.Text = " Grower Pack Run              MA    Qty"
        Me.TLabel15.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'grdSourcePalletLines
        '
        Me.grdSourcePalletLines.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdSourcePalletLines.Location = New System.Drawing.Point(6, 156)
        Me.grdSourcePalletLines.Name = "grdSourcePalletLines"
        Me.grdSourcePalletLines.RowHeadersVisible = False
        Me.grdSourcePalletLines.Size = New System.Drawing.Size(231, 95)
        Me.grdSourcePalletLines.TabIndex = 86
        '
        'lblMaterialString1
        '
        Me.lblMaterialString1.BackColorOpacity = CType(0, Byte)
        Me.lblMaterialString1.Location = New System.Drawing.Point(85, 104)
        Me.lblMaterialString1.MarginLeftRight = 0
        Me.lblMaterialString1.MarginTopBottom = 0
        Me.lblMaterialString1.Name = "lblMaterialString1"
        Me.lblMaterialString1.Size = New System.Drawing.Size(152, 19)
        Me.lblMaterialString1.TabIndex = 85
        Me.lblMaterialString1.Text = ""
        '
        'cmbMarket
        '
        Me.cmbMarket.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbMarket.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbMarket.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbMarket.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbMarket.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbMarket.CursorRadius = 0
        Me.cmbMarket.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbMarket.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbMarket.Location = New System.Drawing.Point(87, 52)
        Me.cmbMarket.Name = "cmbMarket"
        Me.cmbMarket.RowHeight = 30
        Me.cmbMarket.SelectedItemIndex = 0
        Me.cmbMarket.Size = New System.Drawing.Size(150, 21)
        Me.cmbMarket.TabIndex = 84
        '
        'TLabel7
        '
        Me.TLabel7.BackColorOpacity = CType(0, Byte)
        Me.TLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel7.Location = New System.Drawing.Point(6, 52)
        Me.TLabel7.MarginLeftRight = 0
        Me.TLabel7.MarginTopBottom = 0
        Me.TLabel7.Name = "TLabel7"
        Me.TLabel7.Size = New System.Drawing.Size(75, 19)
        Me.TLabel7.TabIndex = 83
        Me.TLabel7.Text = "Market  "
        '
        'btnNew1
        '
        Me.btnNew1.BackColor = System.Drawing.Color.Transparent
        Me.btnNew1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNew1.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNew1.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew1.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew1.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnNew1.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNew1.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew1.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNew1.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew1.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNew1.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew1.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew1.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnNew1.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnNew1.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew1.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew1.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnNew1.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNew1.ImageDesignerIcon = CType(resources.GetObject("btnNew1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNew1.ImageResxIcon = "New16.png"
        Me.btnNew1.Location = New System.Drawing.Point(85, 257)
        Me.btnNew1.Name = "btnNew1"
        Me.btnNew1.Opacity = CType(150, Byte)
        Me.btnNew1.Size = New System.Drawing.Size(73, 28)
        Me.btnNew1.TabIndex = 82
        Me.btnNew1.Text = "New"
        '
        'TLabel5
        '
        Me.TLabel5.BackColorOpacity = CType(0, Byte)
        Me.TLabel5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel5.Location = New System.Drawing.Point(5, 81)
        Me.TLabel5.MarginLeftRight = 0
        Me.TLabel5.MarginTopBottom = 0
        Me.TLabel5.Name = "TLabel5"
        Me.TLabel5.Size = New System.Drawing.Size(76, 19)
        Me.TLabel5.TabIndex = 81
        Me.TLabel5.Text = "Pallet No.  "
        '
        'txtSourcePallet
        '
        Me.txtSourcePallet.Location = New System.Drawing.Point(87, 77)
        Me.txtSourcePallet.Name = "txtSourcePallet"
        Me.txtSourcePallet.Size = New System.Drawing.Size(150, 23)
        Me.txtSourcePallet.TabIndex = 80
        '
        'TLabel2
        '
        Me.TLabel2.BackColor = System.Drawing.Color.Green
        Me.TLabel2.BackColorOpacity = CType(180, Byte)
        Me.TLabel2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel2.Location = New System.Drawing.Point(0, 0)
        Me.TLabel2.MarginLeftRight = 0
        Me.TLabel2.MarginTopBottom = 0
        Me.TLabel2.Name = "TLabel2"
        Me.TLabel2.Size = New System.Drawing.Size(240, 21)
        Me.TLabel2.TabIndex = 70
        Me.TLabel2.Text = "Source Pallet"
        Me.TLabel2.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel2.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnNext1
        '
        Me.btnNext1.BackColor = System.Drawing.Color.Transparent
        Me.btnNext1.Enabled = False
        Me.btnNext1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext1.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext1.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext1.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext1.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext1.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext1.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext1.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext1.IconPosition = New System.Drawing.Point(55, 5)
        Me.btnNext1.ImageDesignerIcon = CType(resources.GetObject("btnNext1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext1.ImageResxIcon = "Next16.png"
        Me.btnNext1.Location = New System.Drawing.Point(161, 257)
        Me.btnNext1.Name = "btnNext1"
        Me.btnNext1.Opacity = CType(150, Byte)
        Me.btnNext1.Size = New System.Drawing.Size(76, 28)
        Me.btnNext1.TabIndex = 68
        Me.btnNext1.Text = "Next"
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
        Me.btnClose1.Location = New System.Drawing.Point(5, 257)
        Me.btnClose1.Name = "btnClose1"
        Me.btnClose1.Opacity = CType(150, Byte)
        Me.btnClose1.Size = New System.Drawing.Size(76, 28)
        Me.btnClose1.TabIndex = 60
        Me.btnClose1.Text = "Close"
        '
        'pnlDefects
        '
        Me.pnlDefects.Controls.Add(Me.cmbSampleSize)
        Me.pnlDefects.Controls.Add(Me.TLabel10)
        Me.pnlDefects.Controls.Add(Me.btnDefectRemove)
        Me.pnlDefects.Controls.Add(Me.TLabel14)
        Me.pnlDefects.Controls.Add(Me.btnAddDefect)
        Me.pnlDefects.Controls.Add(Me.TLabel17)
        Me.pnlDefects.Controls.Add(Me.txtDefectQuantity)
        Me.pnlDefects.Controls.Add(Me.cmbDefect)
        Me.pnlDefects.Controls.Add(Me.TLabel13)
        Me.pnlDefects.Controls.Add(Me.grdDefects)
        Me.pnlDefects.Controls.Add(Me.lblPackRun)
        Me.pnlDefects.Controls.Add(Me.TLabel9)
        Me.pnlDefects.Controls.Add(Me.TLabel1)
        Me.pnlDefects.Controls.Add(Me.btnBack2)
        Me.pnlDefects.Controls.Add(Me.btnNext2)
        Me.pnlDefects.EnableDoubleBuffering = True
        Me.pnlDefects.Location = New System.Drawing.Point(246, 0)
        Me.pnlDefects.Name = "pnlDefects"
        Me.pnlDefects.Size = New System.Drawing.Size(240, 320)
        '
        'cmbSampleSize
        '
        Me.cmbSampleSize.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbSampleSize.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbSampleSize.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbSampleSize.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbSampleSize.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbSampleSize.CursorRadius = 0
        Me.cmbSampleSize.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbSampleSize.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbSampleSize.Location = New System.Drawing.Point(93, 52)
        Me.cmbSampleSize.Name = "cmbSampleSize"
        Me.cmbSampleSize.RowHeight = 30
        Me.cmbSampleSize.SelectedItemIndex = 0
        Me.cmbSampleSize.Size = New System.Drawing.Size(140, 21)
        Me.cmbSampleSize.TabIndex = 97
        '
        'TLabel10
        '
        Me.TLabel10.BackColorOpacity = CType(0, Byte)
        Me.TLabel10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel10.Location = New System.Drawing.Point(3, 52)
        Me.TLabel10.MarginLeftRight = 0
        Me.TLabel10.MarginTopBottom = 0
        Me.TLabel10.Name = "TLabel10"
        Me.TLabel10.Size = New System.Drawing.Size(88, 19)
        Me.TLabel10.TabIndex = 96
        Me.TLabel10.Text = "Sample Size  "
        '
        'btnDefectRemove
        '
        Me.btnDefectRemove.BackColor = System.Drawing.Color.Transparent
        Me.btnDefectRemove.Enabled = False
        Me.btnDefectRemove.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDefectRemove.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnDefectRemove.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDefectRemove.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDefectRemove.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnDefectRemove.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDefectRemove.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDefectRemove.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnDefectRemove.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDefectRemove.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnDefectRemove.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDefectRemove.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDefectRemove.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnDefectRemove.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnDefectRemove.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDefectRemove.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDefectRemove.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnDefectRemove.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnDefectRemove.ImageDesignerIcon = CType(resources.GetObject("btnDefectRemove.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnDefectRemove.ImageResxIcon = "Close16.png"
        Me.btnDefectRemove.Location = New System.Drawing.Point(125, 255)
        Me.btnDefectRemove.Name = "btnDefectRemove"
        Me.btnDefectRemove.Opacity = CType(150, Byte)
        Me.btnDefectRemove.Size = New System.Drawing.Size(108, 28)
        Me.btnDefectRemove.TabIndex = 102
        Me.btnDefectRemove.Text = "Remove"
        '
        'TLabel14
        '
        Me.TLabel14.BackColorOpacity = CType(0, Byte)
        Me.TLabel14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel14.Location = New System.Drawing.Point(2, 77)
        Me.TLabel14.MarginLeftRight = 0
        Me.TLabel14.MarginTopBottom = 0
        Me.TLabel14.Name = "TLabel14"
        Me.TLabel14.Size = New System.Drawing.Size(76, 19)
        Me.TLabel14.TabIndex = 101
        Me.TLabel14.Text = "Defect"
        '
        'btnAddDefect
        '
        Me.btnAddDefect.BackColor = System.Drawing.Color.Transparent
        Me.btnAddDefect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAddDefect.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnAddDefect.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnAddDefect.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnAddDefect.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnAddDefect.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnAddDefect.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnAddDefect.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnAddDefect.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnAddDefect.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnAddDefect.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnAddDefect.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnAddDefect.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnAddDefect.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnAddDefect.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnAddDefect.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnAddDefect.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnAddDefect.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnAddDefect.ImageDesignerIcon = CType(resources.GetObject("btnAddDefect.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnAddDefect.ImageResxIcon = "New16.png"
        Me.btnAddDefect.Location = New System.Drawing.Point(5, 255)
        Me.btnAddDefect.Name = "btnAddDefect"
        Me.btnAddDefect.Opacity = CType(150, Byte)
        Me.btnAddDefect.Size = New System.Drawing.Size(112, 28)
        Me.btnAddDefect.TabIndex = 100
        Me.btnAddDefect.Text = "Add"
        '
        'TLabel17
        '
        Me.TLabel17.BackColorOpacity = CType(0, Byte)
        Me.TLabel17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel17.Location = New System.Drawing.Point(2, 108)
        Me.TLabel17.MarginLeftRight = 0
        Me.TLabel17.MarginTopBottom = 0
        Me.TLabel17.Name = "TLabel17"
        Me.TLabel17.Size = New System.Drawing.Size(76, 19)
        Me.TLabel17.TabIndex = 99
        Me.TLabel17.Text = "Quantity"
        '
        'txtDefectQuantity
        '
        Me.txtDefectQuantity.Location = New System.Drawing.Point(93, 104)
        Me.txtDefectQuantity.Name = "txtDefectQuantity"
        Me.txtDefectQuantity.Size = New System.Drawing.Size(139, 23)
        Me.txtDefectQuantity.TabIndex = 98
        '
        'cmbDefect
        '
        Me.cmbDefect.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbDefect.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbDefect.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbDefect.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbDefect.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbDefect.CursorRadius = 0
        Me.cmbDefect.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbDefect.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbDefect.Location = New System.Drawing.Point(94, 77)
        Me.cmbDefect.Name = "cmbDefect"
        Me.cmbDefect.RowHeight = 30
        Me.cmbDefect.SelectedItemIndex = 0
        Me.cmbDefect.Size = New System.Drawing.Size(138, 21)
        Me.cmbDefect.TabIndex = 97
        '
        'TLabel13
        '
        Me.TLabel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel13.BackColorOpacity = CType(255, Byte)
        Me.TLabel13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel13.ForeColor = System.Drawing.Color.White
        Me.TLabel13.Location = New System.Drawing.Point(5, 129)
        Me.TLabel13.MarginLeftRight = 0
        Me.TLabel13.MarginTopBottom = 0
        Me.TLabel13.Name = "TLabel13"
        Me.TLabel13.Size = New System.Drawing.Size(228, 25)
        Me.TLabel13.TabIndex = 91
        Me.TLabel13.Text = " Description                       Quantity"
        Me.TLabel13.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'grdDefects
        '
        Me.grdDefects.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdDefects.Location = New System.Drawing.Point(5, 133)
        Me.grdDefects.Name = "grdDefects"
        Me.grdDefects.RowHeadersVisible = False
        Me.grdDefects.Size = New System.Drawing.Size(228, 118)
        Me.grdDefects.TabIndex = 92
        '
        'lblPackRun
        '
        Me.lblPackRun.BackColorOpacity = CType(0, Byte)
        Me.lblPackRun.Location = New System.Drawing.Point(118, 23)
        Me.lblPackRun.MarginLeftRight = 0
        Me.lblPackRun.MarginTopBottom = 0
        Me.lblPackRun.Name = "lblPackRun"
        Me.lblPackRun.Size = New System.Drawing.Size(114, 19)
        Me.lblPackRun.TabIndex = 90
        Me.lblPackRun.Text = ""
        '
        'TLabel9
        '
        Me.TLabel9.BackColorOpacity = CType(0, Byte)
        Me.TLabel9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel9.Location = New System.Drawing.Point(3, 23)
        Me.TLabel9.MarginLeftRight = 0
        Me.TLabel9.MarginTopBottom = 0
        Me.TLabel9.Name = "TLabel9"
        Me.TLabel9.Size = New System.Drawing.Size(112, 19)
        Me.TLabel9.TabIndex = 89
        Me.TLabel9.Text = "Pack Run  "
        '
        'TLabel1
        '
        Me.TLabel1.BackColor = System.Drawing.Color.Green
        Me.TLabel1.BackColorOpacity = CType(180, Byte)
        Me.TLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel1.Location = New System.Drawing.Point(0, 0)
        Me.TLabel1.MarginLeftRight = 0
        Me.TLabel1.MarginTopBottom = 0
        Me.TLabel1.Name = "TLabel1"
        Me.TLabel1.Size = New System.Drawing.Size(240, 21)
        Me.TLabel1.TabIndex = 71
        Me.TLabel1.Text = "Defects"
        Me.TLabel1.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel1.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnBack2
        '
        Me.btnBack2.BackColor = System.Drawing.Color.Transparent
        Me.btnBack2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack2.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack2.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack2.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack2.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack2.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack2.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack2.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack2.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack2.ImageDesignerIcon = CType(resources.GetObject("btnBack2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack2.ImageResxIcon = "Back16.png"
        Me.btnBack2.Location = New System.Drawing.Point(5, 289)
        Me.btnBack2.Name = "btnBack2"
        Me.btnBack2.Opacity = CType(150, Byte)
        Me.btnBack2.Size = New System.Drawing.Size(112, 28)
        Me.btnBack2.TabIndex = 69
        Me.btnBack2.Text = "Back"
        '
        'btnNext2
        '
        Me.btnNext2.BackColor = System.Drawing.Color.Transparent
        Me.btnNext2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext2.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext2.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext2.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext2.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext2.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext2.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext2.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext2.IconPosition = New System.Drawing.Point(93, 5)
        Me.btnNext2.ImageDesignerIcon = CType(resources.GetObject("btnNext2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext2.ImageResxIcon = "Next16.png"
        Me.btnNext2.Location = New System.Drawing.Point(125, 289)
        Me.btnNext2.Name = "btnNext2"
        Me.btnNext2.Opacity = CType(150, Byte)
        Me.btnNext2.Size = New System.Drawing.Size(108, 28)
        Me.btnNext2.TabIndex = 68
        Me.btnNext2.Text = "Next"
        '
        'pnlSummary
        '
        Me.pnlSummary.Controls.Add(Me.cmbQCUser)
        Me.pnlSummary.Controls.Add(Me.TLabel18)
        Me.pnlSummary.Controls.Add(Me.TLabel3)
        Me.pnlSummary.Controls.Add(Me.lstSummary)
        Me.pnlSummary.Controls.Add(Me.btnSend)
        Me.pnlSummary.Controls.Add(Me.btnBack4)
        Me.pnlSummary.Controls.Add(Me.btnPass)
        Me.pnlSummary.Controls.Add(Me.btnFail)
        Me.pnlSummary.EnableDoubleBuffering = True
        Me.pnlSummary.Location = New System.Drawing.Point(738, 0)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(240, 320)
        '
        'cmbQCUser
        '
        Me.cmbQCUser.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbQCUser.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbQCUser.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbQCUser.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbQCUser.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbQCUser.CursorRadius = 0
        Me.cmbQCUser.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbQCUser.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbQCUser.Location = New System.Drawing.Point(49, 230)
        Me.cmbQCUser.Name = "cmbQCUser"
        Me.cmbQCUser.RowHeight = 30
        Me.cmbQCUser.SelectedItemIndex = 0
        Me.cmbQCUser.Size = New System.Drawing.Size(188, 21)
        Me.cmbQCUser.TabIndex = 99
        '
        'TLabel18
        '
        Me.TLabel18.BackColorOpacity = CType(0, Byte)
        Me.TLabel18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel18.Location = New System.Drawing.Point(7, 230)
        Me.TLabel18.MarginLeftRight = 0
        Me.TLabel18.MarginTopBottom = 0
        Me.TLabel18.Name = "TLabel18"
        Me.TLabel18.Size = New System.Drawing.Size(45, 19)
        Me.TLabel18.TabIndex = 98
        Me.TLabel18.Text = "User  "
        '
        'TLabel3
        '
        Me.TLabel3.BackColor = System.Drawing.Color.Green
        Me.TLabel3.BackColorOpacity = CType(180, Byte)
        Me.TLabel3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel3.Location = New System.Drawing.Point(0, 0)
        Me.TLabel3.MarginLeftRight = 0
        Me.TLabel3.MarginTopBottom = 0
        Me.TLabel3.Name = "TLabel3"
        Me.TLabel3.Size = New System.Drawing.Size(240, 21)
        Me.TLabel3.TabIndex = 92
        Me.TLabel3.Text = "Summary"
        Me.TLabel3.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel3.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'lstSummary
        '
        Me.lstSummary.BackgroundImage = Nothing
        Me.lstSummary.DataSource = Nothing
        Me.lstSummary.DisplayMember = Nothing
        Me.lstSummary.EvenItemColor = System.Drawing.SystemColors.Control
        Me.lstSummary.ImageList = Nothing
        Me.lstSummary.ItemHeight = 15
        Me.lstSummary.LineColor = System.Drawing.SystemColors.ControlText
        Me.lstSummary.Location = New System.Drawing.Point(3, 23)
        Me.lstSummary.Name = "lstSummary"
        Me.lstSummary.SelectedIndex = -1
        Me.lstSummary.ShowLines = True
        Me.lstSummary.Size = New System.Drawing.Size(234, 201)
        Me.lstSummary.TabIndex = 93
        Me.lstSummary.WrapText = False
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.Color.Transparent
        Me.btnSend.Enabled = False
        Me.btnSend.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSend.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSend.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnSend.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSend.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSend.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnSend.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSend.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSend.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnSend.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSend.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnSend.IconPosition = New System.Drawing.Point(5, 5)
        Me.btnSend.ImageDesignerIcon = CType(resources.GetObject("btnSend.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnSend.ImageResxIcon = "Send16.png"
        Me.btnSend.Location = New System.Drawing.Point(127, 289)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Opacity = CType(150, Byte)
        Me.btnSend.Size = New System.Drawing.Size(110, 28)
        Me.btnSend.TabIndex = 89
        Me.btnSend.Text = "Send"
        '
        'btnBack4
        '
        Me.btnBack4.BackColor = System.Drawing.Color.Transparent
        Me.btnBack4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack4.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack4.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack4.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack4.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack4.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack4.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack4.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack4.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack4.ImageDesignerIcon = CType(resources.GetObject("btnBack4.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack4.ImageResxIcon = "Back16.png"
        Me.btnBack4.Location = New System.Drawing.Point(3, 289)
        Me.btnBack4.Name = "btnBack4"
        Me.btnBack4.Opacity = CType(150, Byte)
        Me.btnBack4.Size = New System.Drawing.Size(112, 28)
        Me.btnBack4.TabIndex = 86
        Me.btnBack4.Text = "Back"
        '
        'btnPass
        '
        Me.btnPass.BackColor = System.Drawing.Color.Transparent
        Me.btnPass.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnPass.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnPass.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnPass.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnPass.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnPass.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnPass.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnPass.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnPass.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnPass.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnPass.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnPass.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnPass.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnPass.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnPass.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnPass.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnPass.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnPass.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnPass.ImageDesignerIcon = CType(resources.GetObject("btnPass.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnPass.ImageResxIcon = "New16.png"
        Me.btnPass.Location = New System.Drawing.Point(125, 255)
        Me.btnPass.Name = "btnPass"
        Me.btnPass.Opacity = CType(150, Byte)
        Me.btnPass.Size = New System.Drawing.Size(112, 28)
        Me.btnPass.TabIndex = 85
        Me.btnPass.Text = "Pass"
        '
        'btnFail
        '
        Me.btnFail.BackColor = System.Drawing.Color.Transparent
        Me.btnFail.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnFail.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnFail.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnFail.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnFail.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnFail.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnFail.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnFail.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnFail.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnFail.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnFail.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnFail.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnFail.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnFail.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnFail.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnFail.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnFail.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnFail.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnFail.ImageDesignerIcon = CType(resources.GetObject("btnFail.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnFail.ImageResxIcon = "Close16.png"
        Me.btnFail.Location = New System.Drawing.Point(3, 255)
        Me.btnFail.Name = "btnFail"
        Me.btnFail.Opacity = CType(150, Byte)
        Me.btnFail.Size = New System.Drawing.Size(112, 28)
        Me.btnFail.TabIndex = 83
        Me.btnFail.Text = "Fail"
        '
        'pnlDonor
        '
        Me.pnlDonor.Controls.Add(Me.btnUseLastDonorPallet)
        Me.pnlDonor.Controls.Add(Me.TLabel19)
        Me.pnlDonor.Controls.Add(Me.txtQCPin)
        Me.pnlDonor.Controls.Add(Me.btnBack3)
        Me.pnlDonor.Controls.Add(Me.btnNext3)
        Me.pnlDonor.Controls.Add(Me.lblMaterialString4)
        Me.pnlDonor.Controls.Add(Me.TLabel11)
        Me.pnlDonor.Controls.Add(Me.TLabel12)
        Me.pnlDonor.Controls.Add(Me.grdDonorPalletLines)
        Me.pnlDonor.Controls.Add(Me.TLabel6)
        Me.pnlDonor.Controls.Add(Me.txtDonorPallet)
        Me.pnlDonor.Controls.Add(Me.TLabel4)
        Me.pnlDonor.EnableDoubleBuffering = True
        Me.pnlDonor.Location = New System.Drawing.Point(492, 0)
        Me.pnlDonor.Name = "pnlDonor"
        Me.pnlDonor.Size = New System.Drawing.Size(240, 320)
        '
        'btnUseLastDonorPallet
        '
        Me.btnUseLastDonorPallet.BackColor = System.Drawing.Color.Transparent
        Me.btnUseLastDonorPallet.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnUseLastDonorPallet.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnUseLastDonorPallet.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnUseLastDonorPallet.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnUseLastDonorPallet.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnUseLastDonorPallet.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnUseLastDonorPallet.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnUseLastDonorPallet.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnUseLastDonorPallet.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnUseLastDonorPallet.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnUseLastDonorPallet.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnUseLastDonorPallet.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnUseLastDonorPallet.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnUseLastDonorPallet.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnUseLastDonorPallet.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnUseLastDonorPallet.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnUseLastDonorPallet.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnUseLastDonorPallet.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnUseLastDonorPallet.ImageDesignerIcon = CType(resources.GetObject("btnUseLastDonorPallet.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnUseLastDonorPallet.ImageResxIcon = "New16.png"
        Me.btnUseLastDonorPallet.Location = New System.Drawing.Point(7, 223)
        Me.btnUseLastDonorPallet.Name = "btnUseLastDonorPallet"
        Me.btnUseLastDonorPallet.Opacity = CType(150, Byte)
        Me.btnUseLastDonorPallet.Size = New System.Drawing.Size(228, 28)
        Me.btnUseLastDonorPallet.TabIndex = 102
        Me.btnUseLastDonorPallet.Text = "Use Last Donor Pallet"
        '
        'TLabel19
        '
        Me.TLabel19.BackColorOpacity = CType(0, Byte)
        Me.TLabel19.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel19.Location = New System.Drawing.Point(6, 81)
        Me.TLabel19.MarginLeftRight = 0
        Me.TLabel19.MarginTopBottom = 0
        Me.TLabel19.Name = "TLabel19"
        Me.TLabel19.Size = New System.Drawing.Size(76, 19)
        Me.TLabel19.TabIndex = 101
        Me.TLabel19.Text = "QC Pin  "
        '
        'txtQCPin
        '
        Me.txtQCPin.Location = New System.Drawing.Point(96, 81)
        Me.txtQCPin.Name = "txtQCPin"
        Me.txtQCPin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtQCPin.Size = New System.Drawing.Size(139, 23)
        Me.txtQCPin.TabIndex = 100
        '
        'btnBack3
        '
        Me.btnBack3.BackColor = System.Drawing.Color.Transparent
        Me.btnBack3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack3.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack3.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack3.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack3.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack3.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack3.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBack3.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnBack3.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack3.ImageDesignerIcon = CType(resources.GetObject("btnBack3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack3.ImageResxIcon = "Back16.png"
        Me.btnBack3.Location = New System.Drawing.Point(7, 255)
        Me.btnBack3.Name = "btnBack3"
        Me.btnBack3.Opacity = CType(150, Byte)
        Me.btnBack3.Size = New System.Drawing.Size(112, 28)
        Me.btnBack3.TabIndex = 93
        Me.btnBack3.Text = "Back"
        '
        'btnNext3
        '
        Me.btnNext3.BackColor = System.Drawing.Color.Transparent
        Me.btnNext3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext3.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext3.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext3.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext3.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext3.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext3.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext3.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext3.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext3.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext3.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext3.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext3.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext3.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext3.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext3.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext3.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext3.IconPosition = New System.Drawing.Point(93, 5)
        Me.btnNext3.ImageDesignerIcon = CType(resources.GetObject("btnNext3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext3.ImageResxIcon = "Next16.png"
        Me.btnNext3.Location = New System.Drawing.Point(127, 255)
        Me.btnNext3.Name = "btnNext3"
        Me.btnNext3.Opacity = CType(150, Byte)
        Me.btnNext3.Size = New System.Drawing.Size(108, 28)
        Me.btnNext3.TabIndex = 92
        Me.btnNext3.Text = "Next"
        '
        'lblMaterialString4
        '
        Me.lblMaterialString4.BackColorOpacity = CType(0, Byte)
        Me.lblMaterialString4.Location = New System.Drawing.Point(85, 56)
        Me.lblMaterialString4.MarginLeftRight = 0
        Me.lblMaterialString4.MarginTopBottom = 0
        Me.lblMaterialString4.Name = "lblMaterialString4"
        Me.lblMaterialString4.Size = New System.Drawing.Size(152, 19)
        Me.lblMaterialString4.TabIndex = 91
        Me.lblMaterialString4.Text = ""
        '
        'TLabel11
        '
        Me.TLabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel11.BackColorOpacity = CType(255, Byte)
        Me.TLabel11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel11.ForeColor = System.Drawing.Color.White
        Me.TLabel11.Location = New System.Drawing.Point(6, 129)
        Me.TLabel11.MarginLeftRight = 0
        Me.TLabel11.MarginTopBottom = 0
        Me.TLabel11.Name = "TLabel11"
        Me.TLabel11.Size = New System.Drawing.Size(229, 21)
        Me.TLabel11.TabIndex = 88
        Me.TLabel11.Text = " Grower Pack Run              MA    Qty"
        Me.TLabel11.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel12
        '
        Me.TLabel12.BackColorOpacity = CType(0, Byte)
        Me.TLabel12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel12.Location = New System.Drawing.Point(6, 113)
        Me.TLabel12.MarginLeftRight = 0
        Me.TLabel12.MarginTopBottom = 0
        Me.TLabel12.Name = "TLabel12"
        Me.TLabel12.Size = New System.Drawing.Size(231, 19)
        Me.TLabel12.TabIndex = 90
        Me.TLabel12.Text = "Grower Line(s)  "
        '
        'grdDonorPalletLines
        '
        Me.grdDonorPalletLines.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdDonorPalletLines.Location = New System.Drawing.Point(6, 129)
        Me.grdDonorPalletLines.Name = "grdDonorPalletLines"
        Me.grdDonorPalletLines.RowHeadersVisible = False
        Me.grdDonorPalletLines.Size = New System.Drawing.Size(229, 90)
        Me.grdDonorPalletLines.TabIndex = 89
        '
        'TLabel6
        '
        Me.TLabel6.BackColorOpacity = CType(0, Byte)
        Me.TLabel6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel6.Location = New System.Drawing.Point(6, 23)
        Me.TLabel6.MarginLeftRight = 0
        Me.TLabel6.MarginTopBottom = 0
        Me.TLabel6.Name = "TLabel6"
        Me.TLabel6.Size = New System.Drawing.Size(76, 19)
        Me.TLabel6.TabIndex = 85
        Me.TLabel6.Text = "Pallet No.  "
        '
        'txtDonorPallet
        '
        Me.txtDonorPallet.Location = New System.Drawing.Point(83, 23)
        Me.txtDonorPallet.Name = "txtDonorPallet"
        Me.txtDonorPallet.Size = New System.Drawing.Size(152, 23)
        Me.txtDonorPallet.TabIndex = 84
        '
        'TLabel4
        '
        Me.TLabel4.BackColor = System.Drawing.Color.Green
        Me.TLabel4.BackColorOpacity = CType(180, Byte)
        Me.TLabel4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel4.Location = New System.Drawing.Point(0, 0)
        Me.TLabel4.MarginLeftRight = 0
        Me.TLabel4.MarginTopBottom = 0
        Me.TLabel4.Name = "TLabel4"
        Me.TLabel4.Size = New System.Drawing.Size(240, 21)
        Me.TLabel4.TabIndex = 71
        Me.TLabel4.Text = "Donor Pallet"
        Me.TLabel4.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel4.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'ConditionCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(980, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlDonor)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.pnlDefects)
        Me.Controls.Add(Me.pnlSource)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "ConditionCheck"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlSource.ResumeLayout(False)
        Me.pnlDefects.ResumeLayout(False)
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlDonor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
