Partial Class ApplicationSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ApplicationSettings))
        Me.pnlSettings1 = New EvreRex.TransparentControls.TPanel
        Me.lblAutoLogoutTime = New EvreRex.TransparentControls.TLabel
        Me.txtAutoLogoutTime = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel23 = New EvreRex.TransparentControls.TLabel
        Me.chkAutoLogout = New System.Windows.Forms.CheckBox
        Me.TLabel17 = New EvreRex.TransparentControls.TLabel
        Me.chkBinReceiptAutoDownload = New System.Windows.Forms.CheckBox
        Me.TLabel15 = New EvreRex.TransparentControls.TLabel
        Me.cmbScanner2 = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel14 = New EvreRex.TransparentControls.TLabel
        Me.cmbScanner1 = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel12 = New EvreRex.TransparentControls.TLabel
        Me.cmbSite = New EvreRex.ComboBox.RoundComboBox
        Me.txtFile = New EvreRex.RoundTextBox.RoundTextBox
        Me.txtFolder = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel10 = New EvreRex.TransparentControls.TLabel
        Me.txtServer = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel11 = New EvreRex.TransparentControls.TLabel
        Me.btnClose1 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext1 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel16 = New EvreRex.TransparentControls.TLabel
        Me.chkSingleYardPerDocket = New System.Windows.Forms.CheckBox
        Me.btnSave = New EvreRex.TransparentControls.TVistaButton
        Me.btnBack5 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlSettings5 = New EvreRex.TransparentControls.TPanel
        Me.TLabel30 = New EvreRex.TransparentControls.TLabel
        Me.chkUsePalletInformationScreen = New System.Windows.Forms.CheckBox
        Me.txtAutoRFFrequency = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel13 = New EvreRex.TransparentControls.TLabel
        Me.chkAutoRF = New System.Windows.Forms.CheckBox
        Me.chkRequiredHei = New System.Windows.Forms.CheckBox
        Me.chkRequiredRow = New System.Windows.Forms.CheckBox
        Me.chkRequiredCol = New System.Windows.Forms.CheckBox
        Me.chkRequiredRoom = New System.Windows.Forms.CheckBox
        Me.lblMode = New EvreRex.TransparentControls.TLabel
        Me.cmbLocationMode = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel8 = New EvreRex.TransparentControls.TLabel
        Me.cmbSaveOn = New EvreRex.ComboBox.RoundComboBox
        Me.cmbValidationType = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel7 = New EvreRex.TransparentControls.TLabel
        Me.lblHeiPrefix = New EvreRex.TransparentControls.TLabel
        Me.txtHeiPrefix = New EvreRex.RoundTextBox.RoundTextBox
        Me.lblColPrefix = New EvreRex.TransparentControls.TLabel
        Me.txtColPrefix = New EvreRex.RoundTextBox.RoundTextBox
        Me.lblPrefixes = New EvreRex.TransparentControls.TLabel
        Me.lblRowPrefix = New EvreRex.TransparentControls.TLabel
        Me.txtRowPrefix = New EvreRex.RoundTextBox.RoundTextBox
        Me.lblRoomPrefix = New EvreRex.TransparentControls.TLabel
        Me.txtRoomPrefix = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel1 = New EvreRex.TransparentControls.TLabel
        Me.pnlSettings2 = New EvreRex.TransparentControls.TPanel
        Me.chkBinReceiptsUsePickBlock = New System.Windows.Forms.CheckBox
        Me.chkBinReceiptOverrideSite = New System.Windows.Forms.CheckBox
        Me.TLabel43 = New EvreRex.TransparentControls.TLabel
        Me.TLabel9 = New EvreRex.TransparentControls.TLabel
        Me.btnGetMasterdata = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel42 = New EvreRex.TransparentControls.TLabel
        Me.chkExtraLogging = New System.Windows.Forms.CheckBox
        Me.TLabel22 = New EvreRex.TransparentControls.TLabel
        Me.chkNoBinLotValidation = New System.Windows.Forms.CheckBox
        Me.txtBinReceiptPickGangPrefix = New EvreRex.RoundTextBox.RoundTextBox
        Me.txtBinReceiptTruckCOmpanyPrefix = New EvreRex.RoundTextBox.RoundTextBox
        Me.txtBinReceiptDocketPrefix = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel21 = New EvreRex.TransparentControls.TLabel
        Me.TLabel20 = New EvreRex.TransparentControls.TLabel
        Me.TLabel19 = New EvreRex.TransparentControls.TLabel
        Me.TLabel18 = New EvreRex.TransparentControls.TLabel
        Me.btnBack2 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext2 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel33 = New EvreRex.TransparentControls.TLabel
        Me.TLabel34 = New EvreRex.TransparentControls.TLabel
        Me.cmbEmptyBinTruckCo = New EvreRex.ComboBox.RoundComboBox
        Me.cmbEmptyBinBinType = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel36 = New EvreRex.TransparentControls.TLabel
        Me.pnlSettings3 = New EvreRex.TransparentControls.TPanel
        Me.TLabel40 = New EvreRex.TransparentControls.TLabel
        Me.chkSingleYardPerDocketMod11 = New System.Windows.Forms.CheckBox
        Me.btnPurgeAllMAsterdata = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel29 = New EvreRex.TransparentControls.TLabel
        Me.txtCCQCPinPrefix = New EvreRex.RoundTextBox.RoundTextBox
        Me.btnGetBinTransferMasterdata = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel26 = New EvreRex.TransparentControls.TLabel
        Me.TLabel27 = New EvreRex.TransparentControls.TLabel
        Me.TLabel28 = New EvreRex.TransparentControls.TLabel
        Me.cmbBinTransferTruckCo = New EvreRex.ComboBox.RoundComboBox
        Me.cmbSiteToLoadout = New EvreRex.ComboBox.RoundComboBox
        Me.cmbSiteToTransfer = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel25 = New EvreRex.TransparentControls.TLabel
        Me.TLabel24 = New EvreRex.TransparentControls.TLabel
        Me.chkTimeSync = New System.Windows.Forms.CheckBox
        Me.TLabel35 = New EvreRex.TransparentControls.TLabel
        Me.btnBack3 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext3 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlSettings4 = New EvreRex.TransparentControls.TPanel
        Me.btnGetBinAuditMasterdata = New EvreRex.TransparentControls.TVistaButton
        Me.btnEmptyBinTransferMasterdata = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel38 = New EvreRex.TransparentControls.TLabel
        Me.btnBack4 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext4 = New EvreRex.TransparentControls.TVistaButton
        Me.TPanel1 = New EvreRex.TransparentControls.TPanel
        Me.TVistaButton3 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton4 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel31 = New EvreRex.TransparentControls.TLabel
        Me.TLabel32 = New EvreRex.TransparentControls.TLabel
        Me.RoundComboBox1 = New EvreRex.ComboBox.RoundComboBox
        Me.RoundComboBox2 = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel37 = New EvreRex.TransparentControls.TLabel
        Me.TLabel39 = New EvreRex.TransparentControls.TLabel
        Me.TVistaButton5 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton6 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlSettings1.SuspendLayout()
        Me.pnlSettings5.SuspendLayout()
        Me.pnlSettings2.SuspendLayout()
        Me.pnlSettings3.SuspendLayout()
        Me.pnlSettings4.SuspendLayout()
        Me.TPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSettings1
        '
        Me.pnlSettings1.Controls.Add(Me.lblAutoLogoutTime)
        Me.pnlSettings1.Controls.Add(Me.txtAutoLogoutTime)
        Me.pnlSettings1.Controls.Add(Me.TLabel23)
        Me.pnlSettings1.Controls.Add(Me.chkAutoLogout)
        Me.pnlSettings1.Controls.Add(Me.TLabel17)
        Me.pnlSettings1.Controls.Add(Me.chkBinReceiptAutoDownload)
        Me.pnlSettings1.Controls.Add(Me.TLabel15)
        Me.pnlSettings1.Controls.Add(Me.cmbScanner2)
        Me.pnlSettings1.Controls.Add(Me.TLabel14)
        Me.pnlSettings1.Controls.Add(Me.cmbScanner1)
        Me.pnlSettings1.Controls.Add(Me.TLabel12)
        Me.pnlSettings1.Controls.Add(Me.cmbSite)
        Me.pnlSettings1.Controls.Add(Me.txtFile)
        Me.pnlSettings1.Controls.Add(Me.txtFolder)
        Me.pnlSettings1.Controls.Add(Me.TLabel10)
        Me.pnlSettings1.Controls.Add(Me.txtServer)
        Me.pnlSettings1.Controls.Add(Me.TLabel11)
        Me.pnlSettings1.Controls.Add(Me.btnClose1)
        Me.pnlSettings1.Controls.Add(Me.btnNext1)
        Me.pnlSettings1.EnableDoubleBuffering = True
        Me.pnlSettings1.Location = New System.Drawing.Point(0, 0)
        Me.pnlSettings1.Name = "pnlSettings1"
        Me.pnlSettings1.Size = New System.Drawing.Size(240, 320)
        '
        'lblAutoLogoutTime
        '
        Me.lblAutoLogoutTime.Location = New System.Drawing.Point(158, 105)
        Me.lblAutoLogoutTime.MarginLeftRight = 0
        Me.lblAutoLogoutTime.MarginTopBottom = 0
        Me.lblAutoLogoutTime.Name = "lblAutoLogoutTime"
        Me.lblAutoLogoutTime.Size = New System.Drawing.Size(79, 19)
        Me.lblAutoLogoutTime.TabIndex = 80
        Me.lblAutoLogoutTime.Text = "minutes"
        '
        'txtAutoLogoutTime
        '
        Me.txtAutoLogoutTime.Location = New System.Drawing.Point(135, 104)
        Me.txtAutoLogoutTime.Name = "txtAutoLogoutTime"
        Me.txtAutoLogoutTime.ShadowText = ""
        Me.txtAutoLogoutTime.Size = New System.Drawing.Size(23, 21)
        Me.txtAutoLogoutTime.TabIndex = 79
        Me.txtAutoLogoutTime.Text = "15"
        '
        'TLabel23
        '
        Me.TLabel23.Location = New System.Drawing.Point(30, 104)
        Me.TLabel23.MarginLeftRight = 0
        Me.TLabel23.MarginTopBottom = 0
        Me.TLabel23.Name = "TLabel23"
        Me.TLabel23.Size = New System.Drawing.Size(105, 19)
        Me.TLabel23.TabIndex = 78
        Me.TLabel23.Text = "Auto Logout after "
        '
        'chkAutoLogout
        '
        Me.chkAutoLogout.Location = New System.Drawing.Point(4, 105)
        Me.chkAutoLogout.Name = "chkAutoLogout"
        Me.chkAutoLogout.Size = New System.Drawing.Size(23, 21)
        Me.chkAutoLogout.TabIndex = 77
        '
        'TLabel17
        '
        Me.TLabel17.Location = New System.Drawing.Point(30, 127)
        Me.TLabel17.MarginLeftRight = 0
        Me.TLabel17.MarginTopBottom = 0
        Me.TLabel17.Name = "TLabel17"
        Me.TLabel17.Size = New System.Drawing.Size(205, 19)
        Me.TLabel17.TabIndex = 76
        Me.TLabel17.Text = "Disable Auto Masterdata Check"
        '
        'chkBinReceiptAutoDownload
        '
        Me.chkBinReceiptAutoDownload.Location = New System.Drawing.Point(4, 127)
        Me.chkBinReceiptAutoDownload.Name = "chkBinReceiptAutoDownload"
        Me.chkBinReceiptAutoDownload.Size = New System.Drawing.Size(23, 21)
        Me.chkBinReceiptAutoDownload.TabIndex = 75
        '
        'TLabel15
        '
        Me.TLabel15.Location = New System.Drawing.Point(4, 82)
        Me.TLabel15.MarginLeftRight = 0
        Me.TLabel15.MarginTopBottom = 0
        Me.TLabel15.Name = "TLabel15"
        Me.TLabel15.Size = New System.Drawing.Size(60, 22)
        Me.TLabel15.TabIndex = 69
        Me.TLabel15.Text = "Scanner 2  "
        '
        'cmbScanner2
        '
        Me.cmbScanner2.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbScanner2.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbScanner2.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbScanner2.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbScanner2.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbScanner2.CursorRadius = 0
        Me.cmbScanner2.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbScanner2.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbScanner2.Location = New System.Drawing.Point(68, 82)
        Me.cmbScanner2.Name = "cmbScanner2"
        Me.cmbScanner2.RowHeight = 30
        Me.cmbScanner2.SelectedItemIndex = 0
        Me.cmbScanner2.Size = New System.Drawing.Size(167, 21)
        Me.cmbScanner2.TabIndex = 68
        '
        'TLabel14
        '
        Me.TLabel14.Location = New System.Drawing.Point(4, 54)
        Me.TLabel14.MarginLeftRight = 0
        Me.TLabel14.MarginTopBottom = 0
        Me.TLabel14.Name = "TLabel14"
        Me.TLabel14.Size = New System.Drawing.Size(60, 22)
        Me.TLabel14.TabIndex = 67
        Me.TLabel14.Text = "Scanner 1  "
        '
        'cmbScanner1
        '
        Me.cmbScanner1.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbScanner1.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbScanner1.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbScanner1.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbScanner1.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbScanner1.CursorRadius = 0
        Me.cmbScanner1.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbScanner1.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbScanner1.Location = New System.Drawing.Point(68, 54)
        Me.cmbScanner1.Name = "cmbScanner1"
        Me.cmbScanner1.RowHeight = 30
        Me.cmbScanner1.SelectedItemIndex = 0
        Me.cmbScanner1.Size = New System.Drawing.Size(167, 21)
        Me.cmbScanner1.TabIndex = 66
        '
        'TLabel12
        '
        Me.TLabel12.Location = New System.Drawing.Point(6, 26)
        Me.TLabel12.MarginLeftRight = 0
        Me.TLabel12.MarginTopBottom = 0
        Me.TLabel12.Name = "TLabel12"
        Me.TLabel12.Size = New System.Drawing.Size(60, 22)
        Me.TLabel12.TabIndex = 65
        Me.TLabel12.Text = "Site  "
        '
        'cmbSite
        '
        Me.cmbSite.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbSite.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbSite.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbSite.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbSite.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbSite.CursorRadius = 0
        Me.cmbSite.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbSite.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbSite.Location = New System.Drawing.Point(68, 26)
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.RowHeight = 30
        Me.cmbSite.SelectedItemIndex = 0
        Me.cmbSite.Size = New System.Drawing.Size(169, 21)
        Me.cmbSite.TabIndex = 64
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(4, 231)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ShadowText = ""
        Me.txtFile.Size = New System.Drawing.Size(231, 21)
        Me.txtFile.TabIndex = 52
        Me.txtFile.Text = "TelroVikRFServer.asmx"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(4, 204)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ShadowText = ""
        Me.txtFolder.Size = New System.Drawing.Size(231, 21)
        Me.txtFolder.TabIndex = 51
        Me.txtFolder.Text = "TelroVikRFServer/"
        '
        'TLabel10
        '
        Me.TLabel10.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel10.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel10.Location = New System.Drawing.Point(0, 150)
        Me.TLabel10.MarginLeftRight = 0
        Me.TLabel10.MarginTopBottom = 0
        Me.TLabel10.Name = "TLabel10"
        Me.TLabel10.Size = New System.Drawing.Size(240, 21)
        Me.TLabel10.TabIndex = 50
        Me.TLabel10.Text = "Webservice Address"
        Me.TLabel10.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel10.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(4, 177)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.ShadowText = ""
        Me.txtServer.Size = New System.Drawing.Size(231, 21)
        Me.txtServer.TabIndex = 49
        Me.txtServer.Text = "http //ServerName/"
        '
        'TLabel11
        '
        Me.TLabel11.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel11.Location = New System.Drawing.Point(0, 0)
        Me.TLabel11.MarginLeftRight = 0
        Me.TLabel11.MarginTopBottom = 0
        Me.TLabel11.Name = "TLabel11"
        Me.TLabel11.Size = New System.Drawing.Size(240, 21)
        Me.TLabel11.TabIndex = 46
        Me.TLabel11.Text = "Application Settings"
        Me.TLabel11.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel11.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnClose1
        '
        Me.btnClose1.BackColor = System.Drawing.Color.Transparent
        Me.btnClose1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClose1.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnClose1.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnClose1.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnClose1.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnClose1.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnClose1.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose1.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnClose1.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose1.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnClose1.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnClose1.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnClose1.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnClose1.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnClose1.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnClose1.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnClose1.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnClose1.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnClose1.ImageDesignerIcon = CType(resources.GetObject("btnClose1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnClose1.ImageResxIcon = "Close16.png"
        Me.btnClose1.Location = New System.Drawing.Point(4, 258)
        Me.btnClose1.Name = "btnClose1"
        Me.btnClose1.Size = New System.Drawing.Size(116, 28)
        Me.btnClose1.TabIndex = 42
        Me.btnClose1.Text = "Close"
        '
        'btnNext1
        '
        Me.btnNext1.BackColor = System.Drawing.Color.Transparent
        Me.btnNext1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext1.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext1.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext1.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext1.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext1.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext1.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext1.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext1.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext1.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext1.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext1.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext1.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext1.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNext1.ImageDesignerIcon = CType(resources.GetObject("btnNext1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext1.ImageResxIcon = "Next16.png"
        Me.btnNext1.Location = New System.Drawing.Point(126, 258)
        Me.btnNext1.Name = "btnNext1"
        Me.btnNext1.Size = New System.Drawing.Size(109, 28)
        Me.btnNext1.TabIndex = 41
        Me.btnNext1.Text = "Next"
        '
        'TLabel16
        '
        Me.TLabel16.Location = New System.Drawing.Point(143, 128)
        Me.TLabel16.MarginLeftRight = 0
        Me.TLabel16.MarginTopBottom = 0
        Me.TLabel16.Name = "TLabel16"
        Me.TLabel16.Size = New System.Drawing.Size(91, 35)
        Me.TLabel16.TabIndex = 74
        Me.TLabel16.Text = "Single Yard Per Docket"
        Me.TLabel16.TextAlignHorizontal = System.Drawing.StringAlignment.Far
        '
        'chkSingleYardPerDocket
        '
        Me.chkSingleYardPerDocket.Location = New System.Drawing.Point(122, 128)
        Me.chkSingleYardPerDocket.Name = "chkSingleYardPerDocket"
        Me.chkSingleYardPerDocket.Size = New System.Drawing.Size(23, 21)
        Me.chkSingleYardPerDocket.TabIndex = 73
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSave.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnSave.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnSave.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnSave.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnSave.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSave.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSave.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnSave.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSave.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnSave.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnSave.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnSave.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnSave.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnSave.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnSave.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnSave.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnSave.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnSave.ImageDesignerIcon = CType(resources.GetObject("btnSave.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnSave.ImageResxIcon = "Send16.png"
        Me.btnSave.Location = New System.Drawing.Point(126, 258)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(109, 28)
        Me.btnSave.TabIndex = 41
        Me.btnSave.Text = "Close"
        Me.btnSave.TextMarginRight = 0
        '
        'btnBack5
        '
        Me.btnBack5.BackColor = System.Drawing.Color.Transparent
        Me.btnBack5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack5.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack5.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack5.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack5.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack5.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack5.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack5.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack5.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack5.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack5.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack5.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack5.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack5.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack5.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack5.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack5.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack5.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack5.ImageDesignerIcon = CType(resources.GetObject("btnBack5.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack5.ImageResxIcon = "Back16.png"
        Me.btnBack5.Location = New System.Drawing.Point(4, 258)
        Me.btnBack5.Name = "btnBack5"
        Me.btnBack5.Size = New System.Drawing.Size(116, 28)
        Me.btnBack5.TabIndex = 42
        Me.btnBack5.Text = "Back"
        '
        'pnlSettings5
        '
        Me.pnlSettings5.Controls.Add(Me.TLabel30)
        Me.pnlSettings5.Controls.Add(Me.chkUsePalletInformationScreen)
        Me.pnlSettings5.Controls.Add(Me.txtAutoRFFrequency)
        Me.pnlSettings5.Controls.Add(Me.TLabel13)
        Me.pnlSettings5.Controls.Add(Me.chkAutoRF)
        Me.pnlSettings5.Controls.Add(Me.chkRequiredHei)
        Me.pnlSettings5.Controls.Add(Me.chkRequiredRow)
        Me.pnlSettings5.Controls.Add(Me.chkRequiredCol)
        Me.pnlSettings5.Controls.Add(Me.chkRequiredRoom)
        Me.pnlSettings5.Controls.Add(Me.lblMode)
        Me.pnlSettings5.Controls.Add(Me.cmbLocationMode)
        Me.pnlSettings5.Controls.Add(Me.TLabel8)
        Me.pnlSettings5.Controls.Add(Me.cmbSaveOn)
        Me.pnlSettings5.Controls.Add(Me.cmbValidationType)
        Me.pnlSettings5.Controls.Add(Me.TLabel7)
        Me.pnlSettings5.Controls.Add(Me.lblHeiPrefix)
        Me.pnlSettings5.Controls.Add(Me.txtHeiPrefix)
        Me.pnlSettings5.Controls.Add(Me.lblColPrefix)
        Me.pnlSettings5.Controls.Add(Me.txtColPrefix)
        Me.pnlSettings5.Controls.Add(Me.lblPrefixes)
        Me.pnlSettings5.Controls.Add(Me.lblRowPrefix)
        Me.pnlSettings5.Controls.Add(Me.txtRowPrefix)
        Me.pnlSettings5.Controls.Add(Me.lblRoomPrefix)
        Me.pnlSettings5.Controls.Add(Me.txtRoomPrefix)
        Me.pnlSettings5.Controls.Add(Me.TLabel1)
        Me.pnlSettings5.Controls.Add(Me.btnBack5)
        Me.pnlSettings5.Controls.Add(Me.btnSave)
        Me.pnlSettings5.EnableDoubleBuffering = True
        Me.pnlSettings5.Location = New System.Drawing.Point(1063, 0)
        Me.pnlSettings5.Name = "pnlSettings5"
        Me.pnlSettings5.Size = New System.Drawing.Size(240, 320)
        '
        'TLabel30
        '
        Me.TLabel30.Location = New System.Drawing.Point(28, 102)
        Me.TLabel30.MarginLeftRight = 0
        Me.TLabel30.MarginTopBottom = 0
        Me.TLabel30.Name = "TLabel30"
        Me.TLabel30.Size = New System.Drawing.Size(205, 19)
        Me.TLabel30.TabIndex = 75
        Me.TLabel30.Text = "Use Pallet Information Screen"
        '
        'chkUsePalletInformationScreen
        '
        Me.chkUsePalletInformationScreen.Location = New System.Drawing.Point(4, 100)
        Me.chkUsePalletInformationScreen.Name = "chkUsePalletInformationScreen"
        Me.chkUsePalletInformationScreen.Size = New System.Drawing.Size(20, 21)
        Me.chkUsePalletInformationScreen.TabIndex = 74
        '
        'txtAutoRFFrequency
        '
        Me.txtAutoRFFrequency.Location = New System.Drawing.Point(119, 79)
        Me.txtAutoRFFrequency.Name = "txtAutoRFFrequency"
        Me.txtAutoRFFrequency.Size = New System.Drawing.Size(55, 21)
        Me.txtAutoRFFrequency.TabIndex = 73
        '
        'TLabel13
        '
        Me.TLabel13.Location = New System.Drawing.Point(28, 79)
        Me.TLabel13.MarginLeftRight = 0
        Me.TLabel13.MarginTopBottom = 0
        Me.TLabel13.Name = "TLabel13"
        Me.TLabel13.Size = New System.Drawing.Size(86, 19)
        Me.TLabel13.TabIndex = 72
        Me.TLabel13.Text = "Auto RF Send"
        Me.TLabel13.TextAlignHorizontal = System.Drawing.StringAlignment.Far
        '
        'chkAutoRF
        '
        Me.chkAutoRF.Location = New System.Drawing.Point(4, 77)
        Me.chkAutoRF.Name = "chkAutoRF"
        Me.chkAutoRF.Size = New System.Drawing.Size(20, 21)
        Me.chkAutoRF.TabIndex = 71
        '
        'chkRequiredHei
        '
        Me.chkRequiredHei.Location = New System.Drawing.Point(213, 230)
        Me.chkRequiredHei.Name = "chkRequiredHei"
        Me.chkRequiredHei.Size = New System.Drawing.Size(20, 21)
        Me.chkRequiredHei.TabIndex = 70
        '
        'chkRequiredRow
        '
        Me.chkRequiredRow.Location = New System.Drawing.Point(213, 203)
        Me.chkRequiredRow.Name = "chkRequiredRow"
        Me.chkRequiredRow.Size = New System.Drawing.Size(20, 21)
        Me.chkRequiredRow.TabIndex = 69
        '
        'chkRequiredCol
        '
        Me.chkRequiredCol.Location = New System.Drawing.Point(94, 230)
        Me.chkRequiredCol.Name = "chkRequiredCol"
        Me.chkRequiredCol.Size = New System.Drawing.Size(20, 21)
        Me.chkRequiredCol.TabIndex = 68
        '
        'chkRequiredRoom
        '
        Me.chkRequiredRoom.Location = New System.Drawing.Point(94, 203)
        Me.chkRequiredRoom.Name = "chkRequiredRoom"
        Me.chkRequiredRoom.Size = New System.Drawing.Size(20, 21)
        Me.chkRequiredRoom.TabIndex = 67
        '
        'lblMode
        '
        Me.lblMode.Location = New System.Drawing.Point(4, 25)
        Me.lblMode.MarginLeftRight = 0
        Me.lblMode.MarginTopBottom = 0
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(64, 22)
        Me.lblMode.TabIndex = 63
        Me.lblMode.Text = "Mode  "
        '
        'cmbLocationMode
        '
        Me.cmbLocationMode.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbLocationMode.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbLocationMode.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbLocationMode.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbLocationMode.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbLocationMode.CursorRadius = 0
        Me.cmbLocationMode.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbLocationMode.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbLocationMode.Location = New System.Drawing.Point(74, 25)
        Me.cmbLocationMode.Name = "cmbLocationMode"
        Me.cmbLocationMode.RowHeight = 30
        Me.cmbLocationMode.SelectedItemIndex = 0
        Me.cmbLocationMode.Size = New System.Drawing.Size(161, 21)
        Me.cmbLocationMode.TabIndex = 62
        '
        'TLabel8
        '
        Me.TLabel8.Location = New System.Drawing.Point(4, 53)
        Me.TLabel8.MarginLeftRight = 0
        Me.TLabel8.MarginTopBottom = 0
        Me.TLabel8.Name = "TLabel8"
        Me.TLabel8.Size = New System.Drawing.Size(64, 22)
        Me.TLabel8.TabIndex = 61
        Me.TLabel8.Text = "Save On  "
        '
        'cmbSaveOn
        '
        Me.cmbSaveOn.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbSaveOn.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbSaveOn.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbSaveOn.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbSaveOn.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbSaveOn.CursorRadius = 0
        Me.cmbSaveOn.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbSaveOn.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbSaveOn.Location = New System.Drawing.Point(74, 52)
        Me.cmbSaveOn.Name = "cmbSaveOn"
        Me.cmbSaveOn.RowHeight = 30
        Me.cmbSaveOn.SelectedItemIndex = 0
        Me.cmbSaveOn.Size = New System.Drawing.Size(161, 21)
        Me.cmbSaveOn.TabIndex = 60
        '
        'cmbValidationType
        '
        Me.cmbValidationType.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbValidationType.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbValidationType.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbValidationType.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbValidationType.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbValidationType.CursorRadius = 0
        Me.cmbValidationType.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbValidationType.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbValidationType.Location = New System.Drawing.Point(4, 150)
        Me.cmbValidationType.Name = "cmbValidationType"
        Me.cmbValidationType.RowHeight = 30
        Me.cmbValidationType.SelectedItemIndex = 0
        Me.cmbValidationType.Size = New System.Drawing.Size(231, 21)
        Me.cmbValidationType.TabIndex = 59
        '
        'TLabel7
        '
        Me.TLabel7.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel7.Location = New System.Drawing.Point(0, 123)
        Me.TLabel7.MarginLeftRight = 0
        Me.TLabel7.MarginTopBottom = 0
        Me.TLabel7.Name = "TLabel7"
        Me.TLabel7.Size = New System.Drawing.Size(240, 21)
        Me.TLabel7.TabIndex = 58
        Me.TLabel7.Text = "Validation"
        Me.TLabel7.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel7.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'lblHeiPrefix
        '
        Me.lblHeiPrefix.Location = New System.Drawing.Point(127, 232)
        Me.lblHeiPrefix.MarginLeftRight = 0
        Me.lblHeiPrefix.MarginTopBottom = 0
        Me.lblHeiPrefix.Name = "lblHeiPrefix"
        Me.lblHeiPrefix.Size = New System.Drawing.Size(48, 22)
        Me.lblHeiPrefix.TabIndex = 57
        Me.lblHeiPrefix.Text = "Height  "
        '
        'txtHeiPrefix
        '
        Me.txtHeiPrefix.Location = New System.Drawing.Point(180, 230)
        Me.txtHeiPrefix.Name = "txtHeiPrefix"
        Me.txtHeiPrefix.ShadowText = ""
        Me.txtHeiPrefix.Size = New System.Drawing.Size(23, 21)
        Me.txtHeiPrefix.TabIndex = 56
        '
        'lblColPrefix
        '
        Me.lblColPrefix.Location = New System.Drawing.Point(4, 231)
        Me.lblColPrefix.MarginLeftRight = 0
        Me.lblColPrefix.MarginTopBottom = 0
        Me.lblColPrefix.Name = "lblColPrefix"
        Me.lblColPrefix.Size = New System.Drawing.Size(55, 22)
        Me.lblColPrefix.TabIndex = 55
        Me.lblColPrefix.Text = "Column  "
        '
        'txtColPrefix
        '
        Me.txtColPrefix.Location = New System.Drawing.Point(63, 230)
        Me.txtColPrefix.Name = "txtColPrefix"
        Me.txtColPrefix.ShadowText = ""
        Me.txtColPrefix.Size = New System.Drawing.Size(23, 21)
        Me.txtColPrefix.TabIndex = 54
        '
        'lblPrefixes
        '
        Me.lblPrefixes.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblPrefixes.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPrefixes.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblPrefixes.Location = New System.Drawing.Point(0, 177)
        Me.lblPrefixes.MarginLeftRight = 0
        Me.lblPrefixes.MarginTopBottom = 0
        Me.lblPrefixes.Name = "lblPrefixes"
        Me.lblPrefixes.Size = New System.Drawing.Size(240, 21)
        Me.lblPrefixes.TabIndex = 53
        Me.lblPrefixes.Text = "Prefixes"
        Me.lblPrefixes.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblPrefixes.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'lblRowPrefix
        '
        Me.lblRowPrefix.Location = New System.Drawing.Point(127, 204)
        Me.lblRowPrefix.MarginLeftRight = 0
        Me.lblRowPrefix.MarginTopBottom = 0
        Me.lblRowPrefix.Name = "lblRowPrefix"
        Me.lblRowPrefix.Size = New System.Drawing.Size(47, 22)
        Me.lblRowPrefix.TabIndex = 52
        Me.lblRowPrefix.Text = "Row  "
        '
        'txtRowPrefix
        '
        Me.txtRowPrefix.Location = New System.Drawing.Point(180, 203)
        Me.txtRowPrefix.Name = "txtRowPrefix"
        Me.txtRowPrefix.ShadowText = ""
        Me.txtRowPrefix.Size = New System.Drawing.Size(23, 21)
        Me.txtRowPrefix.TabIndex = 51
        '
        'lblRoomPrefix
        '
        Me.lblRoomPrefix.Location = New System.Drawing.Point(4, 203)
        Me.lblRoomPrefix.MarginLeftRight = 0
        Me.lblRoomPrefix.MarginTopBottom = 0
        Me.lblRoomPrefix.Name = "lblRoomPrefix"
        Me.lblRoomPrefix.Size = New System.Drawing.Size(55, 22)
        Me.lblRoomPrefix.TabIndex = 49
        Me.lblRoomPrefix.Text = "Room  "
        '
        'txtRoomPrefix
        '
        Me.txtRoomPrefix.Location = New System.Drawing.Point(63, 203)
        Me.txtRoomPrefix.Name = "txtRoomPrefix"
        Me.txtRoomPrefix.ShadowText = ""
        Me.txtRoomPrefix.Size = New System.Drawing.Size(23, 21)
        Me.txtRoomPrefix.TabIndex = 48
        '
        'TLabel1
        '
        Me.TLabel1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel1.Location = New System.Drawing.Point(0, 0)
        Me.TLabel1.MarginLeftRight = 0
        Me.TLabel1.MarginTopBottom = 0
        Me.TLabel1.Name = "TLabel1"
        Me.TLabel1.Size = New System.Drawing.Size(240, 21)
        Me.TLabel1.TabIndex = 47
        Me.TLabel1.Text = "Location Settings"
        Me.TLabel1.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel1.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'pnlSettings2
        '
        Me.pnlSettings2.Controls.Add(Me.chkBinReceiptsUsePickBlock)
        Me.pnlSettings2.Controls.Add(Me.chkBinReceiptOverrideSite)
        Me.pnlSettings2.Controls.Add(Me.TLabel43)
        Me.pnlSettings2.Controls.Add(Me.TLabel16)
        Me.pnlSettings2.Controls.Add(Me.chkSingleYardPerDocket)
        Me.pnlSettings2.Controls.Add(Me.TLabel9)
        Me.pnlSettings2.Controls.Add(Me.btnGetMasterdata)
        Me.pnlSettings2.Controls.Add(Me.TLabel42)
        Me.pnlSettings2.Controls.Add(Me.chkExtraLogging)
        Me.pnlSettings2.Controls.Add(Me.TLabel22)
        Me.pnlSettings2.Controls.Add(Me.chkNoBinLotValidation)
        Me.pnlSettings2.Controls.Add(Me.txtBinReceiptPickGangPrefix)
        Me.pnlSettings2.Controls.Add(Me.txtBinReceiptTruckCOmpanyPrefix)
        Me.pnlSettings2.Controls.Add(Me.txtBinReceiptDocketPrefix)
        Me.pnlSettings2.Controls.Add(Me.TLabel21)
        Me.pnlSettings2.Controls.Add(Me.TLabel20)
        Me.pnlSettings2.Controls.Add(Me.TLabel19)
        Me.pnlSettings2.Controls.Add(Me.TLabel18)
        Me.pnlSettings2.Controls.Add(Me.btnBack2)
        Me.pnlSettings2.Controls.Add(Me.btnNext2)
        Me.pnlSettings2.EnableDoubleBuffering = True
        Me.pnlSettings2.Location = New System.Drawing.Point(246, 0)
        Me.pnlSettings2.Name = "pnlSettings2"
        Me.pnlSettings2.Size = New System.Drawing.Size(240, 320)
        '
        'chkBinReceiptsUsePickBlock
        '
        Me.chkBinReceiptsUsePickBlock.Location = New System.Drawing.Point(3, 99)
        Me.chkBinReceiptsUsePickBlock.Name = "chkBinReceiptsUsePickBlock"
        Me.chkBinReceiptsUsePickBlock.Size = New System.Drawing.Size(23, 21)
        Me.chkBinReceiptsUsePickBlock.TabIndex = 106
        '
        'chkBinReceiptOverrideSite
        '
        Me.chkBinReceiptOverrideSite.Location = New System.Drawing.Point(3, 75)
        Me.chkBinReceiptOverrideSite.Name = "chkBinReceiptOverrideSite"
        Me.chkBinReceiptOverrideSite.Size = New System.Drawing.Size(23, 21)
        Me.chkBinReceiptOverrideSite.TabIndex = 104
        '
        'TLabel43
        '
        Me.TLabel43.Location = New System.Drawing.Point(32, 100)
        Me.TLabel43.MarginLeftRight = 0
        Me.TLabel43.MarginTopBottom = 0
        Me.TLabel43.Name = "TLabel43"
        Me.TLabel43.Size = New System.Drawing.Size(148, 22)
        Me.TLabel43.TabIndex = 107
        Me.TLabel43.Text = "Use Pick Block"
        '
        'TLabel9
        '
        Me.TLabel9.Location = New System.Drawing.Point(149, 52)
        Me.TLabel9.MarginLeftRight = 0
        Me.TLabel9.MarginTopBottom = 0
        Me.TLabel9.Name = "TLabel9"
        Me.TLabel9.Size = New System.Drawing.Size(85, 22)
        Me.TLabel9.TabIndex = 91
        Me.TLabel9.Text = "Extra Logging"
        '
        'btnGetMasterdata
        '
        Me.btnGetMasterdata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetMasterdata.BackColor = System.Drawing.Color.Transparent
        Me.btnGetMasterdata.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGetMasterdata.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetMasterdata.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetMasterdata.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetMasterdata.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetMasterdata.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetMasterdata.IconPosition = New System.Drawing.Point(2, 10)
        Me.btnGetMasterdata.ImageDesignerIcon = CType(resources.GetObject("btnGetMasterdata.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnGetMasterdata.ImageResxIcon = "Send16.png"
        Me.btnGetMasterdata.Location = New System.Drawing.Point(4, 127)
        Me.btnGetMasterdata.Name = "btnGetMasterdata"
        Me.btnGetMasterdata.Size = New System.Drawing.Size(116, 38)
        Me.btnGetMasterdata.TabIndex = 79
        Me.btnGetMasterdata.Text = "Reset Bin Receipt Masterdata"
        Me.btnGetMasterdata.TextMarginRight = 0
        '
        'TLabel42
        '
        Me.TLabel42.Location = New System.Drawing.Point(32, 76)
        Me.TLabel42.MarginLeftRight = 0
        Me.TLabel42.MarginTopBottom = 0
        Me.TLabel42.Name = "TLabel42"
        Me.TLabel42.Size = New System.Drawing.Size(148, 22)
        Me.TLabel42.TabIndex = 105
        Me.TLabel42.Text = "Allow overriding of Site"
        '
        'chkExtraLogging
        '
        Me.chkExtraLogging.Location = New System.Drawing.Point(125, 52)
        Me.chkExtraLogging.Name = "chkExtraLogging"
        Me.chkExtraLogging.Size = New System.Drawing.Size(23, 21)
        Me.chkExtraLogging.TabIndex = 90
        '
        'TLabel22
        '
        Me.TLabel22.Location = New System.Drawing.Point(32, 292)
        Me.TLabel22.MarginLeftRight = 0
        Me.TLabel22.MarginTopBottom = 0
        Me.TLabel22.Name = "TLabel22"
        Me.TLabel22.Size = New System.Drawing.Size(202, 19)
        Me.TLabel22.TabIndex = 78
        Me.TLabel22.Text = "No Bin Lot Validation On Scan"
        Me.TLabel22.Visible = False
        '
        'chkNoBinLotValidation
        '
        Me.chkNoBinLotValidation.Checked = True
        Me.chkNoBinLotValidation.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoBinLotValidation.Location = New System.Drawing.Point(6, 292)
        Me.chkNoBinLotValidation.Name = "chkNoBinLotValidation"
        Me.chkNoBinLotValidation.Size = New System.Drawing.Size(23, 21)
        Me.chkNoBinLotValidation.TabIndex = 77
        Me.chkNoBinLotValidation.Visible = False
        '
        'txtBinReceiptPickGangPrefix
        '
        Me.txtBinReceiptPickGangPrefix.Location = New System.Drawing.Point(96, 52)
        Me.txtBinReceiptPickGangPrefix.Name = "txtBinReceiptPickGangPrefix"
        Me.txtBinReceiptPickGangPrefix.ShadowText = ""
        Me.txtBinReceiptPickGangPrefix.Size = New System.Drawing.Size(23, 21)
        Me.txtBinReceiptPickGangPrefix.TabIndex = 76
        '
        'txtBinReceiptTruckCOmpanyPrefix
        '
        Me.txtBinReceiptTruckCOmpanyPrefix.Location = New System.Drawing.Point(211, 25)
        Me.txtBinReceiptTruckCOmpanyPrefix.Name = "txtBinReceiptTruckCOmpanyPrefix"
        Me.txtBinReceiptTruckCOmpanyPrefix.ShadowText = ""
        Me.txtBinReceiptTruckCOmpanyPrefix.Size = New System.Drawing.Size(23, 21)
        Me.txtBinReceiptTruckCOmpanyPrefix.TabIndex = 75
        '
        'txtBinReceiptDocketPrefix
        '
        Me.txtBinReceiptDocketPrefix.Location = New System.Drawing.Point(96, 25)
        Me.txtBinReceiptDocketPrefix.Name = "txtBinReceiptDocketPrefix"
        Me.txtBinReceiptDocketPrefix.ShadowText = ""
        Me.txtBinReceiptDocketPrefix.Size = New System.Drawing.Size(23, 21)
        Me.txtBinReceiptDocketPrefix.TabIndex = 74
        '
        'TLabel21
        '
        Me.TLabel21.Location = New System.Drawing.Point(3, 52)
        Me.TLabel21.MarginLeftRight = 0
        Me.TLabel21.MarginTopBottom = 0
        Me.TLabel21.Name = "TLabel21"
        Me.TLabel21.Size = New System.Drawing.Size(84, 22)
        Me.TLabel21.TabIndex = 68
        Me.TLabel21.Text = "Pick Gang  "
        '
        'TLabel20
        '
        Me.TLabel20.Location = New System.Drawing.Point(125, 25)
        Me.TLabel20.MarginLeftRight = 0
        Me.TLabel20.MarginTopBottom = 0
        Me.TLabel20.Name = "TLabel20"
        Me.TLabel20.Size = New System.Drawing.Size(86, 21)
        Me.TLabel20.TabIndex = 67
        Me.TLabel20.Text = "Truck Co.  "
        '
        'TLabel19
        '
        Me.TLabel19.Location = New System.Drawing.Point(3, 25)
        Me.TLabel19.MarginLeftRight = 0
        Me.TLabel19.MarginTopBottom = 0
        Me.TLabel19.Name = "TLabel19"
        Me.TLabel19.Size = New System.Drawing.Size(87, 22)
        Me.TLabel19.TabIndex = 66
        Me.TLabel19.Text = "Docket No."
        '
        'TLabel18
        '
        Me.TLabel18.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel18.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel18.Location = New System.Drawing.Point(0, 0)
        Me.TLabel18.MarginLeftRight = 0
        Me.TLabel18.MarginTopBottom = 0
        Me.TLabel18.Name = "TLabel18"
        Me.TLabel18.Size = New System.Drawing.Size(240, 21)
        Me.TLabel18.TabIndex = 48
        Me.TLabel18.Text = "Bin Receipt"
        Me.TLabel18.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel18.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnBack2
        '
        Me.btnBack2.BackColor = System.Drawing.Color.Transparent
        Me.btnBack2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack2.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack2.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack2.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack2.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack2.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack2.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack2.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack2.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack2.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack2.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack2.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack2.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack2.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack2.ImageDesignerIcon = CType(resources.GetObject("btnBack2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack2.ImageResxIcon = "Back16.png"
        Me.btnBack2.Location = New System.Drawing.Point(4, 258)
        Me.btnBack2.Name = "btnBack2"
        Me.btnBack2.Size = New System.Drawing.Size(116, 28)
        Me.btnBack2.TabIndex = 42
        Me.btnBack2.Text = "Back"
        '
        'btnNext2
        '
        Me.btnNext2.BackColor = System.Drawing.Color.Transparent
        Me.btnNext2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext2.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext2.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext2.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext2.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext2.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext2.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext2.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext2.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext2.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext2.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext2.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext2.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext2.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNext2.ImageDesignerIcon = CType(resources.GetObject("btnNext2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext2.ImageResxIcon = "Next16.png"
        Me.btnNext2.Location = New System.Drawing.Point(125, 258)
        Me.btnNext2.Name = "btnNext2"
        Me.btnNext2.Size = New System.Drawing.Size(109, 28)
        Me.btnNext2.TabIndex = 41
        Me.btnNext2.Text = "Next"
        '
        'TLabel33
        '
        Me.TLabel33.Location = New System.Drawing.Point(4, 164)
        Me.TLabel33.MarginLeftRight = 0
        Me.TLabel33.MarginTopBottom = 0
        Me.TLabel33.Name = "TLabel33"
        Me.TLabel33.Size = New System.Drawing.Size(86, 22)
        Me.TLabel33.TabIndex = 99
        Me.TLabel33.Text = "Bin Type"
        '
        'TLabel34
        '
        Me.TLabel34.Location = New System.Drawing.Point(4, 136)
        Me.TLabel34.MarginLeftRight = 0
        Me.TLabel34.MarginTopBottom = 0
        Me.TLabel34.Name = "TLabel34"
        Me.TLabel34.Size = New System.Drawing.Size(86, 22)
        Me.TLabel34.TabIndex = 98
        Me.TLabel34.Text = "Truck Co.  "
        '
        'cmbEmptyBinTruckCo
        '
        Me.cmbEmptyBinTruckCo.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbEmptyBinTruckCo.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbEmptyBinTruckCo.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbEmptyBinTruckCo.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbEmptyBinTruckCo.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbEmptyBinTruckCo.CursorRadius = 0
        Me.cmbEmptyBinTruckCo.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbEmptyBinTruckCo.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbEmptyBinTruckCo.Location = New System.Drawing.Point(96, 137)
        Me.cmbEmptyBinTruckCo.Name = "cmbEmptyBinTruckCo"
        Me.cmbEmptyBinTruckCo.RowHeight = 30
        Me.cmbEmptyBinTruckCo.SelectedItemIndex = 0
        Me.cmbEmptyBinTruckCo.Size = New System.Drawing.Size(138, 21)
        Me.cmbEmptyBinTruckCo.TabIndex = 96
        '
        'cmbEmptyBinBinType
        '
        Me.cmbEmptyBinBinType.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbEmptyBinBinType.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbEmptyBinBinType.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbEmptyBinBinType.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbEmptyBinBinType.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbEmptyBinBinType.CursorRadius = 0
        Me.cmbEmptyBinBinType.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbEmptyBinBinType.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbEmptyBinBinType.Location = New System.Drawing.Point(96, 164)
        Me.cmbEmptyBinBinType.Name = "cmbEmptyBinBinType"
        Me.cmbEmptyBinBinType.RowHeight = 30
        Me.cmbEmptyBinBinType.SelectedItemIndex = 0
        Me.cmbEmptyBinBinType.Size = New System.Drawing.Size(138, 21)
        Me.cmbEmptyBinBinType.TabIndex = 93
        '
        'TLabel36
        '
        Me.TLabel36.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel36.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel36.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel36.Location = New System.Drawing.Point(0, 111)
        Me.TLabel36.MarginLeftRight = 0
        Me.TLabel36.MarginTopBottom = 0
        Me.TLabel36.Name = "TLabel36"
        Me.TLabel36.Size = New System.Drawing.Size(240, 21)
        Me.TLabel36.TabIndex = 92
        Me.TLabel36.Text = "Empty Bin Transfer Defaults"
        Me.TLabel36.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel36.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'pnlSettings3
        '
        Me.pnlSettings3.Controls.Add(Me.TLabel40)
        Me.pnlSettings3.Controls.Add(Me.chkSingleYardPerDocketMod11)
        Me.pnlSettings3.Controls.Add(Me.btnPurgeAllMAsterdata)
        Me.pnlSettings3.Controls.Add(Me.TLabel29)
        Me.pnlSettings3.Controls.Add(Me.txtCCQCPinPrefix)
        Me.pnlSettings3.Controls.Add(Me.btnGetBinTransferMasterdata)
        Me.pnlSettings3.Controls.Add(Me.TLabel26)
        Me.pnlSettings3.Controls.Add(Me.TLabel27)
        Me.pnlSettings3.Controls.Add(Me.TLabel28)
        Me.pnlSettings3.Controls.Add(Me.cmbBinTransferTruckCo)
        Me.pnlSettings3.Controls.Add(Me.cmbSiteToLoadout)
        Me.pnlSettings3.Controls.Add(Me.cmbSiteToTransfer)
        Me.pnlSettings3.Controls.Add(Me.TLabel25)
        Me.pnlSettings3.Controls.Add(Me.TLabel24)
        Me.pnlSettings3.Controls.Add(Me.chkTimeSync)
        Me.pnlSettings3.Controls.Add(Me.TLabel35)
        Me.pnlSettings3.Controls.Add(Me.btnBack3)
        Me.pnlSettings3.Controls.Add(Me.btnNext3)
        Me.pnlSettings3.EnableDoubleBuffering = True
        Me.pnlSettings3.Location = New System.Drawing.Point(492, 0)
        Me.pnlSettings3.Name = "pnlSettings3"
        Me.pnlSettings3.Size = New System.Drawing.Size(240, 320)
        '
        'TLabel40
        '
        Me.TLabel40.Location = New System.Drawing.Point(142, 73)
        Me.TLabel40.MarginLeftRight = 0
        Me.TLabel40.MarginTopBottom = 0
        Me.TLabel40.Name = "TLabel40"
        Me.TLabel40.Size = New System.Drawing.Size(91, 35)
        Me.TLabel40.TabIndex = 106
        Me.TLabel40.Text = "Single Yard Per Docket Mod11"
        Me.TLabel40.TextAlignHorizontal = System.Drawing.StringAlignment.Far
        Me.TLabel40.Visible = False
        '
        'chkSingleYardPerDocketMod11
        '
        Me.chkSingleYardPerDocketMod11.Location = New System.Drawing.Point(121, 73)
        Me.chkSingleYardPerDocketMod11.Name = "chkSingleYardPerDocketMod11"
        Me.chkSingleYardPerDocketMod11.Size = New System.Drawing.Size(23, 21)
        Me.chkSingleYardPerDocketMod11.TabIndex = 105
        Me.chkSingleYardPerDocketMod11.Visible = False
        '
        'btnPurgeAllMAsterdata
        '
        Me.btnPurgeAllMAsterdata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPurgeAllMAsterdata.BackColor = System.Drawing.Color.Transparent
        Me.btnPurgeAllMAsterdata.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnPurgeAllMAsterdata.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnPurgeAllMAsterdata.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnPurgeAllMAsterdata.IconPosition = New System.Drawing.Point(2, 10)
        Me.btnPurgeAllMAsterdata.ImageDesignerIcon = CType(resources.GetObject("btnPurgeAllMAsterdata.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnPurgeAllMAsterdata.ImageResxIcon = "Send16.png"
        Me.btnPurgeAllMAsterdata.Location = New System.Drawing.Point(5, 72)
        Me.btnPurgeAllMAsterdata.Name = "btnPurgeAllMAsterdata"
        Me.btnPurgeAllMAsterdata.Size = New System.Drawing.Size(115, 36)
        Me.btnPurgeAllMAsterdata.TabIndex = 104
        Me.btnPurgeAllMAsterdata.Text = "Purge All Masterdata"
        Me.btnPurgeAllMAsterdata.TextMarginRight = 0
        '
        'TLabel29
        '
        Me.TLabel29.Location = New System.Drawing.Point(4, 52)
        Me.TLabel29.MarginLeftRight = 0
        Me.TLabel29.MarginTopBottom = 0
        Me.TLabel29.Name = "TLabel29"
        Me.TLabel29.Size = New System.Drawing.Size(200, 18)
        Me.TLabel29.TabIndex = 103
        Me.TLabel29.Text = "Condition Check QC Pin Prefix"
        '
        'txtCCQCPinPrefix
        '
        Me.txtCCQCPinPrefix.Location = New System.Drawing.Point(211, 49)
        Me.txtCCQCPinPrefix.Name = "txtCCQCPinPrefix"
        Me.txtCCQCPinPrefix.ShadowText = ""
        Me.txtCCQCPinPrefix.Size = New System.Drawing.Size(23, 21)
        Me.txtCCQCPinPrefix.TabIndex = 102
        '
        'btnGetBinTransferMasterdata
        '
        Me.btnGetBinTransferMasterdata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetBinTransferMasterdata.BackColor = System.Drawing.Color.Transparent
        Me.btnGetBinTransferMasterdata.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGetBinTransferMasterdata.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinTransferMasterdata.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetBinTransferMasterdata.IconPosition = New System.Drawing.Point(2, 10)
        Me.btnGetBinTransferMasterdata.ImageDesignerIcon = CType(resources.GetObject("btnGetBinTransferMasterdata.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnGetBinTransferMasterdata.ImageResxIcon = "Send16.png"
        Me.btnGetBinTransferMasterdata.Location = New System.Drawing.Point(5, 215)
        Me.btnGetBinTransferMasterdata.Name = "btnGetBinTransferMasterdata"
        Me.btnGetBinTransferMasterdata.Size = New System.Drawing.Size(228, 38)
        Me.btnGetBinTransferMasterdata.TabIndex = 101
        Me.btnGetBinTransferMasterdata.Text = "Get Bin Transfer Masterdata"
        Me.btnGetBinTransferMasterdata.TextMarginRight = 0
        '
        'TLabel26
        '
        Me.TLabel26.Location = New System.Drawing.Point(5, 191)
        Me.TLabel26.MarginLeftRight = 0
        Me.TLabel26.MarginTopBottom = 0
        Me.TLabel26.Name = "TLabel26"
        Me.TLabel26.Size = New System.Drawing.Size(86, 22)
        Me.TLabel26.TabIndex = 100
        Me.TLabel26.Text = "To Loadout  "
        '
        'TLabel27
        '
        Me.TLabel27.Location = New System.Drawing.Point(5, 163)
        Me.TLabel27.MarginLeftRight = 0
        Me.TLabel27.MarginTopBottom = 0
        Me.TLabel27.Name = "TLabel27"
        Me.TLabel27.Size = New System.Drawing.Size(86, 22)
        Me.TLabel27.TabIndex = 99
        Me.TLabel27.Text = "To Transfer  "
        '
        'TLabel28
        '
        Me.TLabel28.Location = New System.Drawing.Point(5, 135)
        Me.TLabel28.MarginLeftRight = 0
        Me.TLabel28.MarginTopBottom = 0
        Me.TLabel28.Name = "TLabel28"
        Me.TLabel28.Size = New System.Drawing.Size(86, 22)
        Me.TLabel28.TabIndex = 98
        Me.TLabel28.Text = "Truck Co.  "
        '
        'cmbBinTransferTruckCo
        '
        Me.cmbBinTransferTruckCo.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbBinTransferTruckCo.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbBinTransferTruckCo.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbBinTransferTruckCo.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbBinTransferTruckCo.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbBinTransferTruckCo.CursorRadius = 0
        Me.cmbBinTransferTruckCo.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbBinTransferTruckCo.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbBinTransferTruckCo.Location = New System.Drawing.Point(97, 136)
        Me.cmbBinTransferTruckCo.Name = "cmbBinTransferTruckCo"
        Me.cmbBinTransferTruckCo.RowHeight = 30
        Me.cmbBinTransferTruckCo.SelectedItemIndex = 0
        Me.cmbBinTransferTruckCo.Size = New System.Drawing.Size(136, 21)
        Me.cmbBinTransferTruckCo.TabIndex = 96
        '
        'cmbSiteToLoadout
        '
        Me.cmbSiteToLoadout.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbSiteToLoadout.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbSiteToLoadout.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbSiteToLoadout.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbSiteToLoadout.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbSiteToLoadout.CursorRadius = 0
        Me.cmbSiteToLoadout.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbSiteToLoadout.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbSiteToLoadout.Location = New System.Drawing.Point(97, 190)
        Me.cmbSiteToLoadout.Name = "cmbSiteToLoadout"
        Me.cmbSiteToLoadout.RowHeight = 30
        Me.cmbSiteToLoadout.SelectedItemIndex = 0
        Me.cmbSiteToLoadout.Size = New System.Drawing.Size(136, 21)
        Me.cmbSiteToLoadout.TabIndex = 95
        '
        'cmbSiteToTransfer
        '
        Me.cmbSiteToTransfer.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.cmbSiteToTransfer.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbSiteToTransfer.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbSiteToTransfer.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbSiteToTransfer.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbSiteToTransfer.CursorRadius = 0
        Me.cmbSiteToTransfer.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbSiteToTransfer.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbSiteToTransfer.Location = New System.Drawing.Point(97, 163)
        Me.cmbSiteToTransfer.Name = "cmbSiteToTransfer"
        Me.cmbSiteToTransfer.RowHeight = 30
        Me.cmbSiteToTransfer.SelectedItemIndex = 0
        Me.cmbSiteToTransfer.Size = New System.Drawing.Size(136, 21)
        Me.cmbSiteToTransfer.TabIndex = 93
        '
        'TLabel25
        '
        Me.TLabel25.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel25.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel25.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel25.Location = New System.Drawing.Point(0, 112)
        Me.TLabel25.MarginLeftRight = 0
        Me.TLabel25.MarginTopBottom = 0
        Me.TLabel25.Name = "TLabel25"
        Me.TLabel25.Size = New System.Drawing.Size(240, 21)
        Me.TLabel25.TabIndex = 92
        Me.TLabel25.Text = "Bin Transfer Defaults"
        Me.TLabel25.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel25.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel24
        '
        Me.TLabel24.Location = New System.Drawing.Point(33, 27)
        Me.TLabel24.MarginLeftRight = 0
        Me.TLabel24.MarginTopBottom = 0
        Me.TLabel24.Name = "TLabel24"
        Me.TLabel24.Size = New System.Drawing.Size(201, 22)
        Me.TLabel24.TabIndex = 91
        Me.TLabel24.Text = "Sync Device Time with Server"
        '
        'chkTimeSync
        '
        Me.chkTimeSync.Checked = True
        Me.chkTimeSync.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTimeSync.Enabled = False
        Me.chkTimeSync.Location = New System.Drawing.Point(4, 26)
        Me.chkTimeSync.Name = "chkTimeSync"
        Me.chkTimeSync.Size = New System.Drawing.Size(23, 21)
        Me.chkTimeSync.TabIndex = 90
        '
        'TLabel35
        '
        Me.TLabel35.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel35.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel35.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel35.Location = New System.Drawing.Point(0, 0)
        Me.TLabel35.MarginLeftRight = 0
        Me.TLabel35.MarginTopBottom = 0
        Me.TLabel35.Name = "TLabel35"
        Me.TLabel35.Size = New System.Drawing.Size(240, 21)
        Me.TLabel35.TabIndex = 48
        Me.TLabel35.Text = "Misc"
        Me.TLabel35.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel35.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnBack3
        '
        Me.btnBack3.BackColor = System.Drawing.Color.Transparent
        Me.btnBack3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack3.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack3.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack3.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack3.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack3.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack3.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack3.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack3.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack3.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack3.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack3.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack3.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack3.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack3.ImageDesignerIcon = CType(resources.GetObject("btnBack3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack3.ImageResxIcon = "Back16.png"
        Me.btnBack3.Location = New System.Drawing.Point(4, 258)
        Me.btnBack3.Name = "btnBack3"
        Me.btnBack3.Size = New System.Drawing.Size(116, 28)
        Me.btnBack3.TabIndex = 42
        Me.btnBack3.Text = "Back"
        '
        'btnNext3
        '
        Me.btnNext3.BackColor = System.Drawing.Color.Transparent
        Me.btnNext3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext3.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext3.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext3.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext3.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext3.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext3.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext3.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext3.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext3.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext3.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext3.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext3.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext3.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext3.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext3.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext3.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext3.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNext3.ImageDesignerIcon = CType(resources.GetObject("btnNext3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext3.ImageResxIcon = "Next16.png"
        Me.btnNext3.Location = New System.Drawing.Point(125, 258)
        Me.btnNext3.Name = "btnNext3"
        Me.btnNext3.Size = New System.Drawing.Size(109, 28)
        Me.btnNext3.TabIndex = 41
        Me.btnNext3.Text = "Next"
        '
        'pnlSettings4
        '
        Me.pnlSettings4.Controls.Add(Me.btnGetBinAuditMasterdata)
        Me.pnlSettings4.Controls.Add(Me.btnEmptyBinTransferMasterdata)
        Me.pnlSettings4.Controls.Add(Me.TLabel33)
        Me.pnlSettings4.Controls.Add(Me.TLabel38)
        Me.pnlSettings4.Controls.Add(Me.btnBack4)
        Me.pnlSettings4.Controls.Add(Me.TLabel34)
        Me.pnlSettings4.Controls.Add(Me.btnNext4)
        Me.pnlSettings4.Controls.Add(Me.cmbEmptyBinBinType)
        Me.pnlSettings4.Controls.Add(Me.TLabel36)
        Me.pnlSettings4.Controls.Add(Me.cmbEmptyBinTruckCo)
        Me.pnlSettings4.EnableDoubleBuffering = True
        Me.pnlSettings4.Location = New System.Drawing.Point(738, 0)
        Me.pnlSettings4.Name = "pnlSettings4"
        Me.pnlSettings4.Size = New System.Drawing.Size(240, 320)
        '
        'btnGetBinAuditMasterdata
        '
        Me.btnGetBinAuditMasterdata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetBinAuditMasterdata.BackColor = System.Drawing.Color.Transparent
        Me.btnGetBinAuditMasterdata.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGetBinAuditMasterdata.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnGetBinAuditMasterdata.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnGetBinAuditMasterdata.IconPosition = New System.Drawing.Point(2, 10)
        Me.btnGetBinAuditMasterdata.ImageDesignerIcon = CType(resources.GetObject("btnGetBinAuditMasterdata.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnGetBinAuditMasterdata.ImageResxIcon = "Send16.png"
        Me.btnGetBinAuditMasterdata.Location = New System.Drawing.Point(5, 25)
        Me.btnGetBinAuditMasterdata.Name = "btnGetBinAuditMasterdata"
        Me.btnGetBinAuditMasterdata.Size = New System.Drawing.Size(229, 38)
        Me.btnGetBinAuditMasterdata.TabIndex = 102
        Me.btnGetBinAuditMasterdata.Text = "Get Bin Audit Masterdata"
        Me.btnGetBinAuditMasterdata.TextMarginRight = 0
        '
        'btnEmptyBinTransferMasterdata
        '
        Me.btnEmptyBinTransferMasterdata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmptyBinTransferMasterdata.BackColor = System.Drawing.Color.Transparent
        Me.btnEmptyBinTransferMasterdata.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnEmptyBinTransferMasterdata.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnEmptyBinTransferMasterdata.IconPosition = New System.Drawing.Point(2, 10)
        Me.btnEmptyBinTransferMasterdata.ImageDesignerIcon = CType(resources.GetObject("btnEmptyBinTransferMasterdata.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnEmptyBinTransferMasterdata.ImageResxIcon = "Send16.png"
        Me.btnEmptyBinTransferMasterdata.Location = New System.Drawing.Point(5, 69)
        Me.btnEmptyBinTransferMasterdata.Name = "btnEmptyBinTransferMasterdata"
        Me.btnEmptyBinTransferMasterdata.Size = New System.Drawing.Size(229, 38)
        Me.btnEmptyBinTransferMasterdata.TabIndex = 101
        Me.btnEmptyBinTransferMasterdata.Text = "Get Empty Bin Transfer Masterdata"
        Me.btnEmptyBinTransferMasterdata.TextMarginRight = 0
        '
        'TLabel38
        '
        Me.TLabel38.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel38.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel38.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel38.Location = New System.Drawing.Point(0, 0)
        Me.TLabel38.MarginLeftRight = 0
        Me.TLabel38.MarginTopBottom = 0
        Me.TLabel38.Name = "TLabel38"
        Me.TLabel38.Size = New System.Drawing.Size(240, 21)
        Me.TLabel38.TabIndex = 48
        Me.TLabel38.Text = "Bin Audit Masterdata"
        Me.TLabel38.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel38.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnBack4
        '
        Me.btnBack4.BackColor = System.Drawing.Color.Transparent
        Me.btnBack4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack4.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack4.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack4.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack4.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack4.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack4.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack4.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack4.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack4.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack4.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBack4.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnBack4.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnBack4.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack4.ImageDesignerIcon = CType(resources.GetObject("btnBack4.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack4.ImageResxIcon = "Back16.png"
        Me.btnBack4.Location = New System.Drawing.Point(4, 258)
        Me.btnBack4.Name = "btnBack4"
        Me.btnBack4.Size = New System.Drawing.Size(116, 28)
        Me.btnBack4.TabIndex = 42
        Me.btnBack4.Text = "Back"
        '
        'btnNext4
        '
        Me.btnNext4.BackColor = System.Drawing.Color.Transparent
        Me.btnNext4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext4.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext4.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext4.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext4.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext4.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext4.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext4.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext4.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext4.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext4.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext4.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext4.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext4.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext4.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNext4.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.btnNext4.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.btnNext4.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNext4.ImageDesignerIcon = CType(resources.GetObject("btnNext4.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext4.ImageResxIcon = "Next16.png"
        Me.btnNext4.Location = New System.Drawing.Point(125, 258)
        Me.btnNext4.Name = "btnNext4"
        Me.btnNext4.Size = New System.Drawing.Size(109, 28)
        Me.btnNext4.TabIndex = 41
        Me.btnNext4.Text = "Next"
        '
        'TPanel1
        '
        Me.TPanel1.Controls.Add(Me.TVistaButton3)
        Me.TPanel1.Controls.Add(Me.TVistaButton4)
        Me.TPanel1.Controls.Add(Me.TLabel31)
        Me.TPanel1.Controls.Add(Me.TLabel32)
        Me.TPanel1.Controls.Add(Me.RoundComboBox1)
        Me.TPanel1.Controls.Add(Me.RoundComboBox2)
        Me.TPanel1.Controls.Add(Me.TLabel37)
        Me.TPanel1.Controls.Add(Me.TLabel39)
        Me.TPanel1.Controls.Add(Me.TVistaButton5)
        Me.TPanel1.Controls.Add(Me.TVistaButton6)
        Me.TPanel1.EnableDoubleBuffering = True
        Me.TPanel1.Location = New System.Drawing.Point(525, 341)
        Me.TPanel1.Name = "TPanel1"
        Me.TPanel1.Size = New System.Drawing.Size(320, 300)
        '
        'TVistaButton3
        '
        Me.TVistaButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TVistaButton3.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton3.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton3.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton3.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton3.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton3.IconPosition = New System.Drawing.Point(2, 10)
        Me.TVistaButton3.ImageDesignerIcon = CType(resources.GetObject("TVistaButton3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton3.ImageResxIcon = "Send16.png"
        Me.TVistaButton3.Location = New System.Drawing.Point(3, 27)
        Me.TVistaButton3.Name = "TVistaButton3"
        Me.TVistaButton3.Size = New System.Drawing.Size(314, 38)
        Me.TVistaButton3.TabIndex = 102
        Me.TVistaButton3.Text = "Get Bin Audit Masterdata"
        Me.TVistaButton3.TextMarginRight = 0
        '
        'TVistaButton4
        '
        Me.TVistaButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TVistaButton4.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton4.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton4.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton4.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton4.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton4.IconPosition = New System.Drawing.Point(2, 10)
        Me.TVistaButton4.ImageDesignerIcon = CType(resources.GetObject("TVistaButton4.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton4.ImageResxIcon = "Send16.png"
        Me.TVistaButton4.Location = New System.Drawing.Point(3, 149)
        Me.TVistaButton4.Name = "TVistaButton4"
        Me.TVistaButton4.Size = New System.Drawing.Size(314, 38)
        Me.TVistaButton4.TabIndex = 101
        Me.TVistaButton4.Text = "Get Empty Bin Transfer Masterdata"
        Me.TVistaButton4.TextMarginRight = 0
        '
        'TLabel31
        '
        Me.TLabel31.Location = New System.Drawing.Point(7, 122)
        Me.TLabel31.MarginLeftRight = 0
        Me.TLabel31.MarginTopBottom = 0
        Me.TLabel31.Name = "TLabel31"
        Me.TLabel31.Size = New System.Drawing.Size(86, 22)
        Me.TLabel31.TabIndex = 99
        Me.TLabel31.Text = "Bin Type"
        '
        'TLabel32
        '
        Me.TLabel32.Location = New System.Drawing.Point(7, 94)
        Me.TLabel32.MarginLeftRight = 0
        Me.TLabel32.MarginTopBottom = 0
        Me.TLabel32.Name = "TLabel32"
        Me.TLabel32.Size = New System.Drawing.Size(86, 22)
        Me.TLabel32.TabIndex = 98
        Me.TLabel32.Text = "Truck Co.  "
        '
        'RoundComboBox1
        '
        Me.RoundComboBox1.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.RoundComboBox1.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.RoundComboBox1.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.RoundComboBox1.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.RoundComboBox1.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.RoundComboBox1.CursorRadius = 0
        Me.RoundComboBox1.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.RoundComboBox1.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.RoundComboBox1.Location = New System.Drawing.Point(99, 95)
        Me.RoundComboBox1.Name = "RoundComboBox1"
        Me.RoundComboBox1.RowHeight = 30
        Me.RoundComboBox1.SelectedItemIndex = 0
        Me.RoundComboBox1.Size = New System.Drawing.Size(138, 21)
        Me.RoundComboBox1.TabIndex = 96
        '
        'RoundComboBox2
        '
        Me.RoundComboBox2.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.Vertical
        Me.RoundComboBox2.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.RoundComboBox2.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.RoundComboBox2.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.RoundComboBox2.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.RoundComboBox2.CursorRadius = 0
        Me.RoundComboBox2.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.RoundComboBox2.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.RoundComboBox2.Location = New System.Drawing.Point(99, 122)
        Me.RoundComboBox2.Name = "RoundComboBox2"
        Me.RoundComboBox2.RowHeight = 30
        Me.RoundComboBox2.SelectedItemIndex = 0
        Me.RoundComboBox2.Size = New System.Drawing.Size(138, 21)
        Me.RoundComboBox2.TabIndex = 93
        '
        'TLabel37
        '
        Me.TLabel37.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel37.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel37.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel37.Location = New System.Drawing.Point(0, 68)
        Me.TLabel37.MarginLeftRight = 0
        Me.TLabel37.MarginTopBottom = 0
        Me.TLabel37.Name = "TLabel37"
        Me.TLabel37.Size = New System.Drawing.Size(320, 21)
        Me.TLabel37.TabIndex = 92
        Me.TLabel37.Text = "Empty Bin Transfer Defaults"
        Me.TLabel37.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel37.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel39
        '
        Me.TLabel39.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TLabel39.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel39.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel39.Location = New System.Drawing.Point(0, 0)
        Me.TLabel39.MarginLeftRight = 0
        Me.TLabel39.MarginTopBottom = 0
        Me.TLabel39.Name = "TLabel39"
        Me.TLabel39.Size = New System.Drawing.Size(320, 21)
        Me.TLabel39.TabIndex = 48
        Me.TLabel39.Text = "Bin Audit Masterdata"
        Me.TLabel39.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel39.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TVistaButton5
        '
        Me.TVistaButton5.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton5.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton5.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton5.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton5.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton5.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton5.ImageDesignerIcon = CType(resources.GetObject("TVistaButton5.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton5.ImageResxIcon = "Back16.png"
        Me.TVistaButton5.Location = New System.Drawing.Point(7, 203)
        Me.TVistaButton5.Name = "TVistaButton5"
        Me.TVistaButton5.Size = New System.Drawing.Size(116, 28)
        Me.TVistaButton5.TabIndex = 42
        Me.TVistaButton5.Text = "Back"
        '
        'TVistaButton6
        '
        Me.TVistaButton6.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton6.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton6.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton6.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton6.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundFocused.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundFocused.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundFocused.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundFocused.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundPressed.Color1 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundPressed.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundPressed.Color3 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundPressed.Color4 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TVistaButton6.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton6.ImageDesignerIcon = CType(resources.GetObject("TVistaButton6.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton6.ImageResxIcon = "Next16.png"
        Me.TVistaButton6.Location = New System.Drawing.Point(128, 203)
        Me.TVistaButton6.Name = "TVistaButton6"
        Me.TVistaButton6.Size = New System.Drawing.Size(109, 28)
        Me.TVistaButton6.TabIndex = 41
        Me.TVistaButton6.Text = "Next"
        '
        'ApplicationSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1400, 691)
        Me.Controls.Add(Me.TPanel1)
        Me.Controls.Add(Me.pnlSettings4)
        Me.Controls.Add(Me.pnlSettings3)
        Me.Controls.Add(Me.pnlSettings2)
        Me.Controls.Add(Me.pnlSettings5)
        Me.Controls.Add(Me.pnlSettings1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ApplicationSettings"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlSettings1.ResumeLayout(False)
        Me.pnlSettings5.ResumeLayout(False)
        Me.pnlSettings2.ResumeLayout(False)
        Me.pnlSettings3.ResumeLayout(False)
        Me.pnlSettings4.ResumeLayout(False)
        Me.TPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
