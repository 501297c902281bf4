Partial Class GarnevikBinReceipts
    Inherits EvreRex.TransparentControls.TForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GarnevikBinReceipts))
        Dim ItemStyleText1 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText2 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText3 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim RowStyle1 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim ItemStyleText4 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText5 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText6 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim RowStyle2 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextCylinder1 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim strings_cylinder1 As [String]() = New [String](11) {}
        Dim TextCylinder2 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim strings_cylinder2 As [String]() = New [String](30) {}
        Dim Margins1 As EvreRex.iWheel.Margins = New EvreRex.iWheel.Margins
        Dim Distance1 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance2 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance3 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance4 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim TextCylinder3 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim strings_cylinder3 As [String]() = New [String](11) {}
        Dim TextCylinder4 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim strings_cylinder4 As [String]() = New [String](30) {}
        Dim Margins2 As EvreRex.iWheel.Margins = New EvreRex.iWheel.Margins
        Dim Distance5 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance6 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance7 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance8 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim TImage1 As EvreRex.TImage = New EvreRex.TImage
        Dim TImage2 As EvreRex.TImage = New EvreRex.TImage
        Dim TImage3 As EvreRex.TImage = New EvreRex.TImage
        Dim TImage4 As EvreRex.TImage = New EvreRex.TImage
        Me.pnlEnvelope = New EvreRex.TransparentControls.TPanel
        Me.lblSite = New EvreRex.TransparentControls.TLabel
        Me.cmbSite = New EvreRex.ComboBox.RoundComboBox
        Me.chkLastLoad = New System.Windows.Forms.CheckBox
        Me.cmbTargetLocation = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel16 = New EvreRex.TransparentControls.TLabel
        Me.btnExpectedQuantityMinus = New EvreRex.TransparentControls.TVistaButton
        Me.btnExpectedQuantityPlus = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel13 = New EvreRex.TransparentControls.TLabel
        Me.btnNew = New EvreRex.TransparentControls.TVistaButton
        Me.btnClose = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext1 = New EvreRex.TransparentControls.TVistaButton
        Me.txtExpectedQuantity = New EvreRex.RoundTextBox.RoundTextBox
        Me.cmbTruckCompany = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel6 = New EvreRex.TransparentControls.TLabel
        Me.iwReceivedDate = New EvreRex.iWheel.iWheel
        Me.TLabel3 = New EvreRex.TransparentControls.TLabel
        Me.TLabel2 = New EvreRex.TransparentControls.TLabel
        Me.txtDocketNumber = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel1 = New EvreRex.TransparentControls.TLabel
        Me.pnlScanBins = New EvreRex.TransparentControls.TPanel
        Me.TLabel10 = New EvreRex.TransparentControls.TLabel
        Me.tlCurrentLots = New EvreRex.TouchList
        Me.TLabel14 = New EvreRex.TransparentControls.TLabel
        Me.prgCurrentBinCount = New EvreRex.ProgressBar.ProgressBar
        Me.cmbBinType = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel11 = New EvreRex.TransparentControls.TLabel
        Me.txtScannedBin = New EvreRex.RoundTextBox.RoundTextBox
        Me.cmbPickGang = New EvreRex.ComboBox.RoundComboBox
        Me.lblCurrentLoad = New EvreRex.TransparentControls.TLabel
        Me.btnBack2 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel7 = New EvreRex.TransparentControls.TLabel
        Me.btnNext2 = New EvreRex.TransparentControls.TVistaButton
        Me.iwHarvestDate = New EvreRex.iWheel.iWheel
        Me.TLabel4 = New EvreRex.TransparentControls.TLabel
        Me.pnlBatchedLoads = New EvreRex.TransparentControls.TPanel
        Me.btnViewBins = New EvreRex.TransparentControls.TVistaButton
        Me.btnSend = New EvreRex.TransparentControls.TVistaButton
        Me.btnDelete = New EvreRex.TransparentControls.TVistaButton
        Me.btnEdit = New EvreRex.TransparentControls.TVistaButton
        Me.tlBatchedLoads = New EvreRex.TouchListLite
        Me.TImageList1 = New EvreRex.TImageList
        Me.TLabel12 = New EvreRex.TransparentControls.TLabel
        Me.btnBack3 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNew3 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlSelectMasterdata = New EvreRex.TransparentControls.TPanel
        Me.TLabel15 = New EvreRex.TransparentControls.TLabel
        Me.datMasterdata = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.btnMasterdataSelect = New EvreRex.TransparentControls.TVistaButton
        Me.pnlViewBins = New EvreRex.TransparentControls.TPanel
        Me.TLabel8 = New EvreRex.TransparentControls.TLabel
        Me.TVistaButton2 = New EvreRex.TransparentControls.TVistaButton
        Me.btnDeleteBin = New EvreRex.TransparentControls.TVistaButton
        Me.grdLoadOfBins = New System.Windows.Forms.DataGrid
        Me.pnlErrorDisplay = New EvreRex.TransparentControls.TPanel
        Me.txtErrorDisplay = New System.Windows.Forms.TextBox
        Me.btnCloseErrors = New EvreRex.TransparentControls.TVistaButton
        Me.pnlEnvelope.SuspendLayout()
        Me.pnlScanBins.SuspendLayout()
        Me.pnlBatchedLoads.SuspendLayout()
        Me.pnlSelectMasterdata.SuspendLayout()
        Me.pnlViewBins.SuspendLayout()
        Me.pnlErrorDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlEnvelope
        '
        Me.pnlEnvelope.Controls.Add(Me.lblSite)
        Me.pnlEnvelope.Controls.Add(Me.cmbSite)
        Me.pnlEnvelope.Controls.Add(Me.chkLastLoad)
        Me.pnlEnvelope.Controls.Add(Me.cmbTargetLocation)
        Me.pnlEnvelope.Controls.Add(Me.TLabel16)
        Me.pnlEnvelope.Controls.Add(Me.btnExpectedQuantityMinus)
        Me.pnlEnvelope.Controls.Add(Me.btnExpectedQuantityPlus)
        Me.pnlEnvelope.Controls.Add(Me.TLabel13)
        Me.pnlEnvelope.Controls.Add(Me.btnNew)
        Me.pnlEnvelope.Controls.Add(Me.btnClose)
        Me.pnlEnvelope.Controls.Add(Me.btnNext1)
        Me.pnlEnvelope.Controls.Add(Me.txtExpectedQuantity)
        Me.pnlEnvelope.Controls.Add(Me.cmbTruckCompany)
        Me.pnlEnvelope.Controls.Add(Me.TLabel6)
        Me.pnlEnvelope.Controls.Add(Me.iwReceivedDate)
        Me.pnlEnvelope.Controls.Add(Me.TLabel3)
        Me.pnlEnvelope.Controls.Add(Me.TLabel2)
        Me.pnlEnvelope.Controls.Add(Me.txtDocketNumber)
        Me.pnlEnvelope.Controls.Add(Me.TLabel1)
        Me.pnlEnvelope.EnableDoubleBuffering = True
        Me.pnlEnvelope.Location = New System.Drawing.Point(0, 0)
        Me.pnlEnvelope.Name = "pnlEnvelope"
        Me.pnlEnvelope.Size = New System.Drawing.Size(240, 320)
        '
        'lblSite
        '
        Me.lblSite.BackColorOpacity = CType(0, Byte)
        Me.lblSite.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSite.Location = New System.Drawing.Point(3, 25)
        Me.lblSite.MarginLeftRight = 0
        Me.lblSite.MarginTopBottom = 0
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(98, 15)
        Me.lblSite.TabIndex = 49
        Me.lblSite.Text = "Receiving Site"
        '
        'cmbSite
        '
        Me.cmbSite.BackgroundFillDirection = CType(1, EvreRex.ComboBox.GradientFill.FillDirection)
        Me.cmbSite.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbSite.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbSite.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbSite.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbSite.CursorRadius = 0
        Me.cmbSite.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbSite.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbSite.Location = New System.Drawing.Point(114, 22)
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.SelectedItemIndex = 0
        Me.cmbSite.Size = New System.Drawing.Size(120, 21)
        Me.cmbSite.TabIndex = 48
        '
        'chkLastLoad
        '
        Me.chkLastLoad.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.chkLastLoad.Location = New System.Drawing.Point(3, 233)
        Me.chkLastLoad.Name = "chkLastLoad"
        Me.chkLastLoad.Size = New System.Drawing.Size(111, 19)
        Me.chkLastLoad.TabIndex = 47
        Me.chkLastLoad.Text = "Last Load"
        '
        'cmbTargetLocation
        '
        Me.cmbTargetLocation.BackgroundFillDirection = CType(1, EvreRex.ComboBox.GradientFill.FillDirection)
        Me.cmbTargetLocation.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbTargetLocation.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbTargetLocation.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbTargetLocation.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbTargetLocation.CursorRadius = 0
        Me.cmbTargetLocation.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbTargetLocation.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbTargetLocation.Location = New System.Drawing.Point(113, 97)
        Me.cmbTargetLocation.Name = "cmbTargetLocation"
        Me.cmbTargetLocation.SelectedItemIndex = 0
        Me.cmbTargetLocation.Size = New System.Drawing.Size(121, 21)
        Me.cmbTargetLocation.TabIndex = 46
        '
        'TLabel16
        '
        Me.TLabel16.BackColorOpacity = CType(0, Byte)
        Me.TLabel16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel16.Location = New System.Drawing.Point(2, 100)
        Me.TLabel16.MarginLeftRight = 0
        Me.TLabel16.MarginTopBottom = 0
        Me.TLabel16.Name = "TLabel16"
        Me.TLabel16.Size = New System.Drawing.Size(107, 19)
        Me.TLabel16.TabIndex = 45
        Me.TLabel16.Text = "Target Location"
        '
        'btnExpectedQuantityMinus
        '
        Me.btnExpectedQuantityMinus.BackColor = System.Drawing.Color.Transparent
        Me.btnExpectedQuantityMinus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExpectedQuantityMinus.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityMinus.GradientBackground.Color2 = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityMinus.GradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityMinus.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityMinus.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnExpectedQuantityMinus.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnExpectedQuantityMinus.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnExpectedQuantityMinus.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnExpectedQuantityMinus.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityMinus.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityMinus.GradientBackgroundPressed.Color2 = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityMinus.IconPosition = New System.Drawing.Point(16, 16)
        Me.btnExpectedQuantityMinus.ImageDesignerIcon = CType(resources.GetObject("btnExpectedQuantityMinus.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnExpectedQuantityMinus.ImageResxIcon = "Minus16.png"
        Me.btnExpectedQuantityMinus.Location = New System.Drawing.Point(184, 202)
        Me.btnExpectedQuantityMinus.Name = "btnExpectedQuantityMinus"
        Me.btnExpectedQuantityMinus.Opacity = CType(200, Byte)
        Me.btnExpectedQuantityMinus.Size = New System.Drawing.Size(50, 50)
        Me.btnExpectedQuantityMinus.TabIndex = 44
        Me.btnExpectedQuantityMinus.Text = ""
        '
        'btnExpectedQuantityPlus
        '
        Me.btnExpectedQuantityPlus.BackColor = System.Drawing.Color.Transparent
        Me.btnExpectedQuantityPlus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExpectedQuantityPlus.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityPlus.GradientBackground.Color2 = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityPlus.GradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityPlus.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityPlus.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnExpectedQuantityPlus.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnExpectedQuantityPlus.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnExpectedQuantityPlus.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnExpectedQuantityPlus.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityPlus.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityPlus.GradientBackgroundPressed.Color2 = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityPlus.IconPosition = New System.Drawing.Point(16, 16)
        Me.btnExpectedQuantityPlus.ImageDesignerIcon = CType(resources.GetObject("btnExpectedQuantityPlus.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnExpectedQuantityPlus.ImageResxIcon = "New16.png"
        Me.btnExpectedQuantityPlus.Location = New System.Drawing.Point(128, 202)
        Me.btnExpectedQuantityPlus.Name = "btnExpectedQuantityPlus"
        Me.btnExpectedQuantityPlus.Opacity = CType(200, Byte)
        Me.btnExpectedQuantityPlus.Size = New System.Drawing.Size(50, 50)
        Me.btnExpectedQuantityPlus.TabIndex = 43
        Me.btnExpectedQuantityPlus.Text = ""
        '
        'TLabel13
        '
        Me.TLabel13.BackColorOpacity = CType(0, Byte)
        Me.TLabel13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel13.Location = New System.Drawing.Point(3, 195)
        Me.TLabel13.MarginLeftRight = 0
        Me.TLabel13.MarginTopBottom = 0
        Me.TLabel13.Name = "TLabel13"
        Me.TLabel13.Size = New System.Drawing.Size(73, 39)
        Me.TLabel13.TabIndex = 42
        Me.TLabel13.Text = "Expected Quantity"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNew.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNew.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnNew.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNew.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNew.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNew.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnNew.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnNew.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnNew.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNew.ImageDesignerIcon = CType(resources.GetObject("btnNew.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNew.ImageResxIcon = "New16.png"
        Me.btnNew.Location = New System.Drawing.Point(82, 258)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Opacity = CType(150, Byte)
        Me.btnNew.Size = New System.Drawing.Size(73, 28)
        Me.btnNew.TabIndex = 40
        Me.btnNew.Text = "New"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClose.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnClose.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnClose.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnClose.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnClose.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnClose.ImageDesignerIcon = CType(resources.GetObject("btnClose.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnClose.ImageResxIcon = "Close16.png"
        Me.btnClose.Location = New System.Drawing.Point(3, 258)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Opacity = CType(150, Byte)
        Me.btnClose.Size = New System.Drawing.Size(73, 28)
        Me.btnClose.TabIndex = 39
        Me.btnClose.Text = "Close"
        '
        'btnNext1
        '
        Me.btnNext1.BackColor = System.Drawing.Color.Transparent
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
        Me.btnNext1.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnNext1.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnNext1.IconPosition = New System.Drawing.Point(55, 5)
        Me.btnNext1.ImageDesignerIcon = CType(resources.GetObject("btnNext1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext1.ImageResxIcon = "Next16.png"
        Me.btnNext1.Location = New System.Drawing.Point(161, 258)
        Me.btnNext1.Name = "btnNext1"
        Me.btnNext1.Opacity = CType(150, Byte)
        Me.btnNext1.Size = New System.Drawing.Size(73, 28)
        Me.btnNext1.TabIndex = 38
        Me.btnNext1.Text = "Next"
        '
        'txtExpectedQuantity
        '
        Me.txtExpectedQuantity.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtExpectedQuantity.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtExpectedQuantity.Location = New System.Drawing.Point(90, 202)
        Me.txtExpectedQuantity.Name = "txtExpectedQuantity"
        Me.txtExpectedQuantity.NumericInputOnly = True
        Me.txtExpectedQuantity.ShadowText = ""
        Me.txtExpectedQuantity.Size = New System.Drawing.Size(32, 28)
        Me.txtExpectedQuantity.TabIndex = 36
        Me.txtExpectedQuantity.Text = "72"
        '
        'cmbTruckCompany
        '
        Me.cmbTruckCompany.BackgroundFillDirection = CType(1, EvreRex.ComboBox.GradientFill.FillDirection)
        Me.cmbTruckCompany.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbTruckCompany.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbTruckCompany.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbTruckCompany.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbTruckCompany.CursorRadius = 0
        Me.cmbTruckCompany.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbTruckCompany.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbTruckCompany.Location = New System.Drawing.Point(113, 73)
        Me.cmbTruckCompany.Name = "cmbTruckCompany"
        Me.cmbTruckCompany.RowHeight = 30
        Me.cmbTruckCompany.SelectedItemIndex = 0
        Me.cmbTruckCompany.Size = New System.Drawing.Size(121, 21)
        Me.cmbTruckCompany.TabIndex = 32
        '
        'TLabel6
        '
        Me.TLabel6.BackColorOpacity = CType(0, Byte)
        Me.TLabel6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel6.Location = New System.Drawing.Point(3, 120)
        Me.TLabel6.MarginLeftRight = 0
        Me.TLabel6.MarginTopBottom = 0
        Me.TLabel6.Name = "TLabel6"
        Me.TLabel6.Size = New System.Drawing.Size(107, 15)
        Me.TLabel6.TabIndex = 28
        Me.TLabel6.Text = "Received Date"
        '
        'iwReceivedDate
        '
        Me.iwReceivedDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.iwReceivedDate.CursorOpacity = 60
        TextCylinder1.ContinuousList = True
        TextCylinder1.Name = "Month"
        TextCylinder1.SelectedIndex = 11
        strings_cylinder1(0) = "Jan"
        strings_cylinder1(1) = "Feb"
        strings_cylinder1(2) = "Mar"
        strings_cylinder1(3) = "Apr"
        strings_cylinder1(4) = "May"
        strings_cylinder1(5) = "Jun"
        strings_cylinder1(6) = "Jul"
        strings_cylinder1(7) = "Aug"
        strings_cylinder1(8) = "Sep"
        strings_cylinder1(9) = "Oct"
        strings_cylinder1(10) = "Nov"
        strings_cylinder1(11) = "Dec"
        TextCylinder1.Strings = strings_cylinder1
        TextCylinder2.ContinuousList = True
        TextCylinder2.Name = "Day"
        TextCylinder2.SelectedIndex = 30
        strings_cylinder2(0) = "1"
        strings_cylinder2(1) = "2"
        strings_cylinder2(2) = "3"
        strings_cylinder2(3) = "4"
        strings_cylinder2(4) = "5"
        strings_cylinder2(5) = "6"
        strings_cylinder2(6) = "7"
        strings_cylinder2(7) = "8"
        strings_cylinder2(8) = "9"
        strings_cylinder2(9) = "10"
        strings_cylinder2(10) = "11"
        strings_cylinder2(11) = "12"
        strings_cylinder2(12) = "13"
        strings_cylinder2(13) = "14"
        strings_cylinder2(14) = "15"
        strings_cylinder2(15) = "16"
        strings_cylinder2(16) = "17"
        strings_cylinder2(17) = "18"
        strings_cylinder2(18) = "19"
        strings_cylinder2(19) = "20"
        strings_cylinder2(20) = "21"
        strings_cylinder2(21) = "22"
        strings_cylinder2(22) = "23"
        strings_cylinder2(23) = "24"
        strings_cylinder2(24) = "25"
        strings_cylinder2(25) = "26"
        strings_cylinder2(26) = "27"
        strings_cylinder2(27) = "28"
        strings_cylinder2(28) = "29"
        strings_cylinder2(29) = "30"
        strings_cylinder2(30) = "31"
        TextCylinder2.Strings = strings_cylinder2
        Me.iwReceivedDate.Cylinders.Add(TextCylinder1)
        Me.iwReceivedDate.Cylinders.Add(TextCylinder2)
        Me.iwReceivedDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.iwReceivedDate.Location = New System.Drawing.Point(114, 121)
        Distance1.Quantity = 10
        Distance1.Unit = CType(0, EvreRex.iWheel.DistanceUnits)
        Margins1.Bottom = Distance1
        Distance2.Quantity = 10
        Distance2.Unit = CType(0, EvreRex.iWheel.DistanceUnits)
        Margins1.Left = Distance2
        Distance3.Quantity = 10
        Distance3.Unit = CType(0, EvreRex.iWheel.DistanceUnits)
        Margins1.Right = Distance3
        Distance4.Quantity = 10
        Distance4.Unit = CType(0, EvreRex.iWheel.DistanceUnits)
        Margins1.Top = Distance4
        Me.iwReceivedDate.Margins = Margins1
        Me.iwReceivedDate.Name = "iwReceivedDate"
        Me.iwReceivedDate.ShadowColor = System.Drawing.SystemColors.Control
        Me.iwReceivedDate.Size = New System.Drawing.Size(120, 77)
        Me.iwReceivedDate.TabIndex = 27
        Me.iwReceivedDate.VisibleItems = 3
        '
        'TLabel3
        '
        Me.TLabel3.BackColorOpacity = CType(0, Byte)
        Me.TLabel3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel3.Location = New System.Drawing.Point(3, 73)
        Me.TLabel3.MarginLeftRight = 0
        Me.TLabel3.MarginTopBottom = 0
        Me.TLabel3.Name = "TLabel3"
        Me.TLabel3.Size = New System.Drawing.Size(107, 19)
        Me.TLabel3.TabIndex = 24
        Me.TLabel3.Text = "Truck Company"
        '
        'TLabel2
        '
        Me.TLabel2.BackColorOpacity = CType(0, Byte)
        Me.TLabel2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel2.Location = New System.Drawing.Point(3, 46)
        Me.TLabel2.MarginLeftRight = 0
        Me.TLabel2.MarginTopBottom = 0
        Me.TLabel2.Name = "TLabel2"
        Me.TLabel2.Size = New System.Drawing.Size(108, 19)
        Me.TLabel2.TabIndex = 23
        Me.TLabel2.Text = "Envelope No."
        '
        'txtDocketNumber
        '
        Me.txtDocketNumber.Location = New System.Drawing.Point(114, 46)
        Me.txtDocketNumber.Name = "txtDocketNumber"
        Me.txtDocketNumber.Size = New System.Drawing.Size(120, 23)
        Me.txtDocketNumber.TabIndex = 22
        '
        'TLabel1
        '
        Me.TLabel1.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel1.Location = New System.Drawing.Point(0, -2)
        Me.TLabel1.MarginLeftRight = 0
        Me.TLabel1.MarginTopBottom = 0
        Me.TLabel1.Name = "TLabel1"
        Me.TLabel1.Size = New System.Drawing.Size(240, 21)
        Me.TLabel1.TabIndex = 21
        Me.TLabel1.Text = "Envelope Details "
        Me.TLabel1.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel1.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'pnlScanBins
        '
        Me.pnlScanBins.Controls.Add(Me.TLabel10)
        Me.pnlScanBins.Controls.Add(Me.tlCurrentLots)
        Me.pnlScanBins.Controls.Add(Me.TLabel14)
        Me.pnlScanBins.Controls.Add(Me.prgCurrentBinCount)
        Me.pnlScanBins.Controls.Add(Me.cmbBinType)
        Me.pnlScanBins.Controls.Add(Me.TLabel11)
        Me.pnlScanBins.Controls.Add(Me.txtScannedBin)
        Me.pnlScanBins.Controls.Add(Me.cmbPickGang)
        Me.pnlScanBins.Controls.Add(Me.lblCurrentLoad)
        Me.pnlScanBins.Controls.Add(Me.btnBack2)
        Me.pnlScanBins.Controls.Add(Me.TLabel7)
        Me.pnlScanBins.Controls.Add(Me.btnNext2)
        Me.pnlScanBins.Controls.Add(Me.iwHarvestDate)
        Me.pnlScanBins.Controls.Add(Me.TLabel4)
        Me.pnlScanBins.EnableDoubleBuffering = True
        Me.pnlScanBins.Location = New System.Drawing.Point(246, 0)
        Me.pnlScanBins.Name = "pnlScanBins"
        Me.pnlScanBins.Size = New System.Drawing.Size(240, 320)
        '
        'TLabel10
        '
        Me.TLabel10.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel10.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel10.Location = New System.Drawing.Point(0, 121)
        Me.TLabel10.MarginLeftRight = 0
        Me.TLabel10.MarginTopBottom = 0
        Me.TLabel10.Name = "TLabel10"
        Me.TLabel10.Size = New System.Drawing.Size(240, 22)
        Me.TLabel10.TabIndex = 59
        Me.TLabel10.Text = "Bin Details"
        Me.TLabel10.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel10.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'tlCurrentLots
        '
        Me.tlCurrentLots.AllRowsCount = 0
        Me.tlCurrentLots.BackgroundStartColor = System.Drawing.Color.Honeydew
        Me.tlCurrentLots.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlCurrentLots.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.tlCurrentLots.CursorGradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.tlCurrentLots.CursorGradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tlCurrentLots.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.tlCurrentLots.Location = New System.Drawing.Point(4, 46)
        Me.tlCurrentLots.MouseMoveTimeThresholdQVGA = 330
        Me.tlCurrentLots.MouseMoveTimeThresholdVGA = 280
        Me.tlCurrentLots.Name = "tlCurrentLots"
        ItemStyleText1.Alignment = EvreRex.Alignment.Left
        ItemStyleText1.DisplayMember = "Docket"
        ItemStyleText1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText1.Name = "Docket"
        ItemStyleText2.Alignment = EvreRex.Alignment.HCenter
        ItemStyleText2.DisplayMember = "Yard"
        ItemStyleText2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText2.Name = "Yard"
        ItemStyleText3.Alignment = EvreRex.Alignment.Right
        ItemStyleText3.DisplayMember = "Count"
        ItemStyleText3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText3.Name = "Count"
        RowStyle1.ItemStyles.Add(ItemStyleText1)
        RowStyle1.ItemStyles.Add(ItemStyleText2)
        RowStyle1.ItemStyles.Add(ItemStyleText3)
        RowStyle1.Name = "NormalRow"
        RowStyle1.RowHeight = 20
        RowStyle1.ShowCursorInDesigner = True
        ItemStyleText4.Alignment = EvreRex.Alignment.Left
        ItemStyleText4.DisplayMember = "Docket"
        ItemStyleText4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText4.Name = "Docket"
        ItemStyleText5.Alignment = EvreRex.Alignment.HCenter
        ItemStyleText5.DisplayMember = "Yard"
        ItemStyleText5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText5.Name = "Yard"
        ItemStyleText6.Alignment = EvreRex.Alignment.Right
        ItemStyleText6.DisplayMember = "Count"
        ItemStyleText6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText6.Name = "Count"
        RowStyle2.ItemStyles.Add(ItemStyleText4)
        RowStyle2.ItemStyles.Add(ItemStyleText5)
        RowStyle2.ItemStyles.Add(ItemStyleText6)
        RowStyle2.Name = "SelectedRow"
        RowStyle2.RowHeight = 20
        Me.tlCurrentLots.RowStyles.Add(RowStyle1)
        Me.tlCurrentLots.RowStyles.Add(RowStyle2)
        Me.tlCurrentLots.ScrollBarValue = 0
        Me.tlCurrentLots.SelectedIndex = 0
        Me.tlCurrentLots.Size = New System.Drawing.Size(232, 73)
        Me.tlCurrentLots.TabIndex = 57
        Me.tlCurrentLots.UseGradientCursor = False
        '
        'TLabel14
        '
        Me.TLabel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel14.BackColorOpacity = CType(255, Byte)
        Me.TLabel14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel14.ForeColor = System.Drawing.Color.White
        Me.TLabel14.Location = New System.Drawing.Point(4, 25)
        Me.TLabel14.MarginLeftRight = 0
        Me.TLabel14.MarginTopBottom = 0
        Me.TLabel14.Name = "TLabel14"
        Me.TLabel14.Size = New System.Drawing.Size(232, 21)
        Me.TLabel14.TabIndex = 56
        Me.TLabel14.Text = " Docket            Yard              Count"
        Me.TLabel14.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'prgCurrentBinCount
        '
        Me.prgCurrentBinCount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.prgCurrentBinCount.Location = New System.Drawing.Point(3, 146)
        Me.prgCurrentBinCount.Maximum = 32
        Me.prgCurrentBinCount.Name = "prgCurrentBinCount"
        Me.prgCurrentBinCount.Size = New System.Drawing.Size(233, 23)
        Me.prgCurrentBinCount.TabIndex = 48
        Me.prgCurrentBinCount.Title = "0 of 0"
        '
        'cmbBinType
        '
        Me.cmbBinType.BackgroundFillDirection = CType(1, EvreRex.ComboBox.GradientFill.FillDirection)
        Me.cmbBinType.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbBinType.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbBinType.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbBinType.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbBinType.CursorRadius = 0
        Me.cmbBinType.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbBinType.Location = New System.Drawing.Point(117, 231)
        Me.cmbBinType.Name = "cmbBinType"
        Me.cmbBinType.SelectedItemIndex = 0
        Me.cmbBinType.Size = New System.Drawing.Size(119, 21)
        Me.cmbBinType.TabIndex = 47
        '
        'TLabel11
        '
        Me.TLabel11.BackColorOpacity = CType(0, Byte)
        Me.TLabel11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel11.Location = New System.Drawing.Point(117, 215)
        Me.TLabel11.MarginLeftRight = 0
        Me.TLabel11.MarginTopBottom = 0
        Me.TLabel11.Name = "TLabel11"
        Me.TLabel11.Size = New System.Drawing.Size(85, 19)
        Me.TLabel11.TabIndex = 46
        Me.TLabel11.Text = "Bin Type"
        '
        'txtScannedBin
        '
        Me.txtScannedBin.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtScannedBin.Location = New System.Drawing.Point(5, 258)
        Me.txtScannedBin.Name = "txtScannedBin"
        Me.txtScannedBin.ShadowText = ""
        Me.txtScannedBin.Size = New System.Drawing.Size(232, 28)
        Me.txtScannedBin.TabIndex = 45
        '
        'cmbPickGang
        '
        Me.cmbPickGang.BackgroundFillDirection = CType(1, EvreRex.ComboBox.GradientFill.FillDirection)
        Me.cmbPickGang.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbPickGang.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.cmbPickGang.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.cmbPickGang.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbPickGang.CursorRadius = 0
        Me.cmbPickGang.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbPickGang.Location = New System.Drawing.Point(117, 188)
        Me.cmbPickGang.Name = "cmbPickGang"
        Me.cmbPickGang.SelectedItemIndex = 0
        Me.cmbPickGang.Size = New System.Drawing.Size(119, 21)
        Me.cmbPickGang.TabIndex = 33
        '
        'lblCurrentLoad
        '
        Me.lblCurrentLoad.BackColor = System.Drawing.Color.DarkGreen
        Me.lblCurrentLoad.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCurrentLoad.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCurrentLoad.Location = New System.Drawing.Point(0, 0)
        Me.lblCurrentLoad.MarginLeftRight = 0
        Me.lblCurrentLoad.MarginTopBottom = 0
        Me.lblCurrentLoad.Name = "lblCurrentLoad"
        Me.lblCurrentLoad.Size = New System.Drawing.Size(240, 21)
        Me.lblCurrentLoad.TabIndex = 43
        Me.lblCurrentLoad.Text = "Batched Load(s) Summary"
        Me.lblCurrentLoad.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblCurrentLoad.TextAlignVertical = System.Drawing.StringAlignment.Center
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
        Me.btnBack2.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnBack2.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnBack2.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack2.ImageDesignerIcon = CType(resources.GetObject("btnBack2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack2.ImageResxIcon = "Back16.png"
        Me.btnBack2.Location = New System.Drawing.Point(4, 289)
        Me.btnBack2.Name = "btnBack2"
        Me.btnBack2.Opacity = CType(150, Byte)
        Me.btnBack2.Size = New System.Drawing.Size(112, 28)
        Me.btnBack2.TabIndex = 42
        Me.btnBack2.Text = "Back"
        '
        'TLabel7
        '
        Me.TLabel7.BackColorOpacity = CType(0, Byte)
        Me.TLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel7.Location = New System.Drawing.Point(4, 171)
        Me.TLabel7.MarginLeftRight = 0
        Me.TLabel7.MarginTopBottom = 0
        Me.TLabel7.Name = "TLabel7"
        Me.TLabel7.Size = New System.Drawing.Size(107, 15)
        Me.TLabel7.TabIndex = 30
        Me.TLabel7.Text = "Pick Date"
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
        Me.btnNext2.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnNext2.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnNext2.IconPosition = New System.Drawing.Point(92, 5)
        Me.btnNext2.ImageDesignerIcon = CType(resources.GetObject("btnNext2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext2.ImageResxIcon = "Next16.png"
        Me.btnNext2.Location = New System.Drawing.Point(125, 289)
        Me.btnNext2.Name = "btnNext2"
        Me.btnNext2.Opacity = CType(150, Byte)
        Me.btnNext2.Size = New System.Drawing.Size(112, 28)
        Me.btnNext2.TabIndex = 41
        Me.btnNext2.Text = "Next"
        '
        'iwHarvestDate
        '
        Me.iwHarvestDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.iwHarvestDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iwHarvestDate.CursorOpacity = 60
        TextCylinder3.ContinuousList = True
        TextCylinder3.Name = "Month"
        TextCylinder3.SelectedIndex = 11
        strings_cylinder3(0) = "Jan"
        strings_cylinder3(1) = "Feb"
        strings_cylinder3(2) = "Mar"
        strings_cylinder3(3) = "Apr"
        strings_cylinder3(4) = "May"
        strings_cylinder3(5) = "Jun"
        strings_cylinder3(6) = "Jul"
        strings_cylinder3(7) = "Aug"
        strings_cylinder3(8) = "Sep"
        strings_cylinder3(9) = "Oct"
        strings_cylinder3(10) = "Nov"
        strings_cylinder3(11) = "Dec"
        TextCylinder3.Strings = strings_cylinder3
        TextCylinder3.Width = 40
        TextCylinder4.ContinuousList = True
        TextCylinder4.Name = "Day"
        TextCylinder4.SelectedIndex = 30
        strings_cylinder4(0) = "1"
        strings_cylinder4(1) = "2"
        strings_cylinder4(2) = "3"
        strings_cylinder4(3) = "4"
        strings_cylinder4(4) = "5"
        strings_cylinder4(5) = "6"
        strings_cylinder4(6) = "7"
        strings_cylinder4(7) = "8"
        strings_cylinder4(8) = "9"
        strings_cylinder4(9) = "10"
        strings_cylinder4(10) = "11"
        strings_cylinder4(11) = "12"
        strings_cylinder4(12) = "13"
        strings_cylinder4(13) = "14"
        strings_cylinder4(14) = "15"
        strings_cylinder4(15) = "16"
        strings_cylinder4(16) = "17"
        strings_cylinder4(17) = "18"
        strings_cylinder4(18) = "19"
        strings_cylinder4(19) = "20"
        strings_cylinder4(20) = "21"
        strings_cylinder4(21) = "22"
        strings_cylinder4(22) = "23"
        strings_cylinder4(23) = "24"
        strings_cylinder4(24) = "25"
        strings_cylinder4(25) = "26"
        strings_cylinder4(26) = "27"
        strings_cylinder4(27) = "28"
        strings_cylinder4(28) = "29"
        strings_cylinder4(29) = "30"
        strings_cylinder4(30) = "31"
        TextCylinder4.Strings = strings_cylinder4
        TextCylinder4.Width = 40
        Me.iwHarvestDate.Cylinders.Add(TextCylinder3)
        Me.iwHarvestDate.Cylinders.Add(TextCylinder4)
        Me.iwHarvestDate.Location = New System.Drawing.Point(4, 188)
        Distance5.Quantity = 10
        Distance5.Unit = CType(0, EvreRex.iWheel.DistanceUnits)
        Margins2.Bottom = Distance5
        Distance6.Quantity = 10
        Distance6.Unit = CType(0, EvreRex.iWheel.DistanceUnits)
        Margins2.Left = Distance6
        Distance7.Quantity = 10
        Distance7.Unit = CType(0, EvreRex.iWheel.DistanceUnits)
        Margins2.Right = Distance7
        Distance8.Quantity = 10
        Distance8.Unit = CType(0, EvreRex.iWheel.DistanceUnits)
        Margins2.Top = Distance8
        Me.iwHarvestDate.Margins = Margins2
        Me.iwHarvestDate.Name = "iwHarvestDate"
        Me.iwHarvestDate.Size = New System.Drawing.Size(107, 64)
        Me.iwHarvestDate.TabIndex = 29
        Me.iwHarvestDate.VisibleItems = 3
        '
        'TLabel4
        '
        Me.TLabel4.BackColorOpacity = CType(0, Byte)
        Me.TLabel4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel4.Location = New System.Drawing.Point(117, 171)
        Me.TLabel4.MarginLeftRight = 0
        Me.TLabel4.MarginTopBottom = 0
        Me.TLabel4.Name = "TLabel4"
        Me.TLabel4.Size = New System.Drawing.Size(85, 19)
        Me.TLabel4.TabIndex = 25
        Me.TLabel4.Text = "Pick Gang"
        '
        'pnlBatchedLoads
        '
        Me.pnlBatchedLoads.Controls.Add(Me.btnViewBins)
        Me.pnlBatchedLoads.Controls.Add(Me.btnSend)
        Me.pnlBatchedLoads.Controls.Add(Me.btnDelete)
        Me.pnlBatchedLoads.Controls.Add(Me.btnEdit)
        Me.pnlBatchedLoads.Controls.Add(Me.tlBatchedLoads)
        Me.pnlBatchedLoads.Controls.Add(Me.TLabel12)
        Me.pnlBatchedLoads.Controls.Add(Me.btnBack3)
        Me.pnlBatchedLoads.Controls.Add(Me.btnNew3)
        Me.pnlBatchedLoads.EnableDoubleBuffering = True
        Me.pnlBatchedLoads.Location = New System.Drawing.Point(492, 0)
        Me.pnlBatchedLoads.Name = "pnlBatchedLoads"
        Me.pnlBatchedLoads.Size = New System.Drawing.Size(240, 320)
        '
        'btnViewBins
        '
        Me.btnViewBins.BackColor = System.Drawing.Color.Transparent
        Me.btnViewBins.Enabled = False
        Me.btnViewBins.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnViewBins.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnViewBins.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnViewBins.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnViewBins.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnViewBins.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnViewBins.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnViewBins.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnViewBins.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnViewBins.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnViewBins.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnViewBins.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnViewBins.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnViewBins.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnViewBins.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnViewBins.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnViewBins.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnViewBins.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnViewBins.ImageDesignerIcon = CType(resources.GetObject("btnViewBins.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnViewBins.ImageResxIcon = "Edit16.png"
        Me.btnViewBins.Location = New System.Drawing.Point(83, 255)
        Me.btnViewBins.Name = "btnViewBins"
        Me.btnViewBins.Opacity = CType(150, Byte)
        Me.btnViewBins.Size = New System.Drawing.Size(73, 28)
        Me.btnViewBins.TabIndex = 53
        Me.btnViewBins.Text = "View"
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
        Me.btnSend.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnSend.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnSend.IconPosition = New System.Drawing.Point(5, 5)
        Me.btnSend.ImageDesignerIcon = CType(resources.GetObject("btnSend.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnSend.ImageResxIcon = "Send16.png"
        Me.btnSend.Location = New System.Drawing.Point(161, 289)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Opacity = CType(150, Byte)
        Me.btnSend.Size = New System.Drawing.Size(73, 28)
        Me.btnSend.TabIndex = 52
        Me.btnSend.Text = "Send"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.Enabled = False
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnDelete.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnDelete.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDelete.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDelete.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnDelete.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDelete.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnDelete.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnDelete.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnDelete.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnDelete.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnDelete.ImageDesignerIcon = CType(resources.GetObject("btnDelete.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnDelete.ImageResxIcon = "Delete16.png"
        Me.btnDelete.Location = New System.Drawing.Point(161, 255)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Opacity = CType(150, Byte)
        Me.btnDelete.Size = New System.Drawing.Size(73, 28)
        Me.btnDelete.TabIndex = 51
        Me.btnDelete.Text = "Delete"
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.Enabled = False
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnEdit.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnEdit.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnEdit.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnEdit.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnEdit.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnEdit.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnEdit.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnEdit.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnEdit.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnEdit.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnEdit.ImageDesignerIcon = CType(resources.GetObject("btnEdit.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnEdit.ImageResxIcon = "Edit16.png"
        Me.btnEdit.Location = New System.Drawing.Point(4, 255)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Opacity = CType(150, Byte)
        Me.btnEdit.Size = New System.Drawing.Size(73, 28)
        Me.btnEdit.TabIndex = 50
        Me.btnEdit.Text = "Edit"
        '
        'tlBatchedLoads
        '
        Me.tlBatchedLoads.BackgroundStartColor = System.Drawing.Color.Honeydew
        Me.tlBatchedLoads.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlBatchedLoads.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.tlBatchedLoads.CursorGradientBackground.Color2 = System.Drawing.Color.Empty
        Me.tlBatchedLoads.CursorGradientBackground.Color3 = System.Drawing.Color.Empty
        Me.tlBatchedLoads.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.tlBatchedLoads.ImageList = Me.TImageList1
        Me.tlBatchedLoads.Items = New String(-1) {}
        Me.tlBatchedLoads.LeftImageAlignment = EvreRex.Alignment.Left
        Me.tlBatchedLoads.Location = New System.Drawing.Point(3, 27)
        Me.tlBatchedLoads.Name = "tlBatchedLoads"
        Me.tlBatchedLoads.RightImageAlignment = EvreRex.Alignment.Right
        Me.tlBatchedLoads.RightImageMarginLeft = 250
        Me.tlBatchedLoads.SelectedItemIndex = -1
        Me.tlBatchedLoads.Size = New System.Drawing.Size(231, 222)
        Me.tlBatchedLoads.TabIndex = 49
        Me.tlBatchedLoads.Tags = New Object(-1) {}
        Me.tlBatchedLoads.Text1Alignment = EvreRex.Alignment.Top
        Me.tlBatchedLoads.Text1Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.tlBatchedLoads.Text1ForeColor = System.Drawing.Color.DimGray
        Me.tlBatchedLoads.Text1MarginBottom = 2
        Me.tlBatchedLoads.Text2Alignment = EvreRex.Alignment.Left
        Me.tlBatchedLoads.Text2Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.tlBatchedLoads.Text2ForeColor = System.Drawing.Color.DimGray
        '
        'TImageList1
        '
        TImage1.ImageFromResx = "Pallet16.png"
        TImage1.ImageInDesigner = CType(resources.GetObject("TImage1.ImageInDesigner"), System.Drawing.Bitmap)
        TImage2.ImageInDesigner = CType(resources.GetObject("TImage2.ImageInDesigner"), System.Drawing.Bitmap)
        TImage3.ImageInDesigner = CType(resources.GetObject("TImage3.ImageInDesigner"), System.Drawing.Bitmap)
        TImage4.ImageInDesigner = CType(resources.GetObject("TImage4.ImageInDesigner"), System.Drawing.Bitmap)
        Me.TImageList1.Images.Add(TImage1)
        Me.TImageList1.Images.Add(TImage2)
        Me.TImageList1.Images.Add(TImage3)
        Me.TImageList1.Images.Add(TImage4)
        '
        'TLabel12
        '
        Me.TLabel12.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel12.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel12.Location = New System.Drawing.Point(0, 0)
        Me.TLabel12.MarginLeftRight = 0
        Me.TLabel12.MarginTopBottom = 0
        Me.TLabel12.Name = "TLabel12"
        Me.TLabel12.Size = New System.Drawing.Size(240, 21)
        Me.TLabel12.TabIndex = 44
        Me.TLabel12.Text = "Batched Loads"
        Me.TLabel12.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel12.TextAlignVertical = System.Drawing.StringAlignment.Center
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
        Me.btnBack3.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnBack3.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnBack3.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack3.ImageDesignerIcon = CType(resources.GetObject("btnBack3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack3.ImageResxIcon = "Back16.png"
        Me.btnBack3.Location = New System.Drawing.Point(4, 289)
        Me.btnBack3.Name = "btnBack3"
        Me.btnBack3.Opacity = CType(150, Byte)
        Me.btnBack3.Size = New System.Drawing.Size(73, 28)
        Me.btnBack3.TabIndex = 42
        Me.btnBack3.Text = "Back"
        '
        'btnNew3
        '
        Me.btnNew3.BackColor = System.Drawing.Color.Transparent
        Me.btnNew3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNew3.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNew3.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnNew3.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNew3.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew3.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNew3.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew3.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNew3.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnNew3.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnNew3.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnNew3.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNew3.ImageDesignerIcon = CType(resources.GetObject("btnNew3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNew3.ImageResxIcon = "New16.png"
        Me.btnNew3.Location = New System.Drawing.Point(83, 289)
        Me.btnNew3.Name = "btnNew3"
        Me.btnNew3.Opacity = CType(150, Byte)
        Me.btnNew3.Size = New System.Drawing.Size(73, 28)
        Me.btnNew3.TabIndex = 41
        Me.btnNew3.Text = "New"
        '
        'pnlSelectMasterdata
        '
        Me.pnlSelectMasterdata.BackgroundImage = CType(resources.GetObject("pnlSelectMasterdata.BackgroundImage"), System.Drawing.Bitmap)
        Me.pnlSelectMasterdata.Controls.Add(Me.TLabel15)
        Me.pnlSelectMasterdata.Controls.Add(Me.datMasterdata)
        Me.pnlSelectMasterdata.Controls.Add(Me.btnMasterdataSelect)
        Me.pnlSelectMasterdata.EnableDoubleBuffering = True
        Me.pnlSelectMasterdata.Location = New System.Drawing.Point(738, 0)
        Me.pnlSelectMasterdata.Name = "pnlSelectMasterdata"
        Me.pnlSelectMasterdata.Size = New System.Drawing.Size(240, 320)
        '
        'TLabel15
        '
        Me.TLabel15.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel15.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel15.Location = New System.Drawing.Point(0, 0)
        Me.TLabel15.MarginLeftRight = 0
        Me.TLabel15.MarginTopBottom = 0
        Me.TLabel15.Name = "TLabel15"
        Me.TLabel15.Size = New System.Drawing.Size(240, 21)
        Me.TLabel15.TabIndex = 58
        Me.TLabel15.Text = "Select Masterdata"
        Me.TLabel15.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel15.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'datMasterdata
        '
        Me.datMasterdata.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.datMasterdata.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.datMasterdata.Location = New System.Drawing.Point(5, 27)
        Me.datMasterdata.Name = "datMasterdata"
        Me.datMasterdata.Size = New System.Drawing.Size(228, 239)
        Me.datMasterdata.TabIndex = 54
        Me.datMasterdata.TableStyles.Add(Me.DataGridTableStyle1)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.MappingName = "Masterdata"
        '
        'btnMasterdataSelect
        '
        Me.btnMasterdataSelect.BackColor = System.Drawing.Color.Transparent
        Me.btnMasterdataSelect.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnMasterdataSelect.GradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.btnMasterdataSelect.GradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.btnMasterdataSelect.GradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.btnMasterdataSelect.GradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.btnMasterdataSelect.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnMasterdataSelect.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnMasterdataSelect.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnMasterdataSelect.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnMasterdataSelect.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnMasterdataSelect.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnMasterdataSelect.GradientBackgroundFocused.Color3 = System.Drawing.Color.LightGreen
        Me.btnMasterdataSelect.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnMasterdataSelect.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnMasterdataSelect.GradientBackgroundPressed.Color2 = System.Drawing.Color.LightGreen
        Me.btnMasterdataSelect.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnMasterdataSelect.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnMasterdataSelect.IconPosition = New System.Drawing.Point(5, 5)
        Me.btnMasterdataSelect.ImageDesignerIcon = CType(resources.GetObject("btnMasterdataSelect.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnMasterdataSelect.ImageResxIcon = "Send16.png"
        Me.btnMasterdataSelect.Location = New System.Drawing.Point(5, 271)
        Me.btnMasterdataSelect.Name = "btnMasterdataSelect"
        Me.btnMasterdataSelect.Opacity = CType(200, Byte)
        Me.btnMasterdataSelect.Size = New System.Drawing.Size(228, 43)
        Me.btnMasterdataSelect.TabIndex = 53
        Me.btnMasterdataSelect.Text = "Select"
        '
        'pnlViewBins
        '
        Me.pnlViewBins.BackgroundImage = CType(resources.GetObject("pnlViewBins.BackgroundImage"), System.Drawing.Bitmap)
        Me.pnlViewBins.Controls.Add(Me.TLabel8)
        Me.pnlViewBins.Controls.Add(Me.TVistaButton2)
        Me.pnlViewBins.Controls.Add(Me.btnDeleteBin)
        Me.pnlViewBins.Controls.Add(Me.grdLoadOfBins)
        Me.pnlViewBins.EnableDoubleBuffering = True
        Me.pnlViewBins.Location = New System.Drawing.Point(984, 0)
        Me.pnlViewBins.Name = "pnlViewBins"
        Me.pnlViewBins.Size = New System.Drawing.Size(240, 320)
        '
        'TLabel8
        '
        Me.TLabel8.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel8.Location = New System.Drawing.Point(0, 0)
        Me.TLabel8.MarginLeftRight = 0
        Me.TLabel8.MarginTopBottom = 0
        Me.TLabel8.Name = "TLabel8"
        Me.TLabel8.Size = New System.Drawing.Size(240, 21)
        Me.TLabel8.TabIndex = 57
        Me.TLabel8.Text = "View Bins"
        Me.TLabel8.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel8.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TVistaButton2
        '
        Me.TVistaButton2.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton2.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton2.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton2.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton2.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton2.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton2.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton2.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton2.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton2.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.TVistaButton2.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.TVistaButton2.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton2.ImageDesignerIcon = CType(resources.GetObject("TVistaButton2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton2.ImageResxIcon = "Close16.png"
        Me.TVistaButton2.Location = New System.Drawing.Point(121, 286)
        Me.TVistaButton2.Name = "TVistaButton2"
        Me.TVistaButton2.Opacity = CType(150, Byte)
        Me.TVistaButton2.Size = New System.Drawing.Size(112, 28)
        Me.TVistaButton2.TabIndex = 56
        Me.TVistaButton2.Text = "Close"
        '
        'btnDeleteBin
        '
        Me.btnDeleteBin.BackColor = System.Drawing.Color.Transparent
        Me.btnDeleteBin.Enabled = False
        Me.btnDeleteBin.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteBin.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnDeleteBin.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnDeleteBin.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDeleteBin.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDeleteBin.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnDeleteBin.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDeleteBin.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnDeleteBin.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnDeleteBin.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnDeleteBin.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnDeleteBin.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnDeleteBin.ImageDesignerIcon = CType(resources.GetObject("btnDeleteBin.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnDeleteBin.ImageResxIcon = "Delete16.png"
        Me.btnDeleteBin.Location = New System.Drawing.Point(5, 286)
        Me.btnDeleteBin.Name = "btnDeleteBin"
        Me.btnDeleteBin.Opacity = CType(150, Byte)
        Me.btnDeleteBin.Size = New System.Drawing.Size(112, 28)
        Me.btnDeleteBin.TabIndex = 55
        Me.btnDeleteBin.Text = "Delete Bin"
        '
        'grdLoadOfBins
        '
        Me.grdLoadOfBins.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdLoadOfBins.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.grdLoadOfBins.Location = New System.Drawing.Point(5, 27)
        Me.grdLoadOfBins.Name = "grdLoadOfBins"
        Me.grdLoadOfBins.Size = New System.Drawing.Size(228, 253)
        Me.grdLoadOfBins.TabIndex = 54
        '
        'pnlErrorDisplay
        '
        Me.pnlErrorDisplay.BackgroundImage = CType(resources.GetObject("pnlErrorDisplay.BackgroundImage"), System.Drawing.Bitmap)
        Me.pnlErrorDisplay.Controls.Add(Me.txtErrorDisplay)
        Me.pnlErrorDisplay.Controls.Add(Me.btnCloseErrors)
        Me.pnlErrorDisplay.EnableDoubleBuffering = True
        Me.pnlErrorDisplay.Location = New System.Drawing.Point(1230, 0)
        Me.pnlErrorDisplay.Name = "pnlErrorDisplay"
        Me.pnlErrorDisplay.Size = New System.Drawing.Size(240, 320)
        '
        'txtErrorDisplay
        '
        Me.txtErrorDisplay.Location = New System.Drawing.Point(3, 6)
        Me.txtErrorDisplay.Multiline = True
        Me.txtErrorDisplay.Name = "txtErrorDisplay"
        Me.txtErrorDisplay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrorDisplay.Size = New System.Drawing.Size(232, 280)
        Me.txtErrorDisplay.TabIndex = 61
        '
        'btnCloseErrors
        '
        Me.btnCloseErrors.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseErrors.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCloseErrors.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnCloseErrors.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnCloseErrors.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnCloseErrors.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnCloseErrors.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnCloseErrors.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnCloseErrors.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnCloseErrors.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnCloseErrors.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnCloseErrors.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnCloseErrors.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnCloseErrors.ImageDesignerIcon = CType(resources.GetObject("btnCloseErrors.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnCloseErrors.ImageResxIcon = "Close16.png"
        Me.btnCloseErrors.Location = New System.Drawing.Point(4, 289)
        Me.btnCloseErrors.Name = "btnCloseErrors"
        Me.btnCloseErrors.Opacity = CType(150, Byte)
        Me.btnCloseErrors.Size = New System.Drawing.Size(233, 28)
        Me.btnCloseErrors.TabIndex = 60
        Me.btnCloseErrors.Text = "Close"
        '
        'GarnevikBinReceipts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1500, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlErrorDisplay)
        Me.Controls.Add(Me.pnlViewBins)
        Me.Controls.Add(Me.pnlSelectMasterdata)
        Me.Controls.Add(Me.pnlBatchedLoads)
        Me.Controls.Add(Me.pnlScanBins)
        Me.Controls.Add(Me.pnlEnvelope)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "GarnevikBinReceipts"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlEnvelope.ResumeLayout(False)
        Me.pnlScanBins.ResumeLayout(False)
        Me.pnlBatchedLoads.ResumeLayout(False)
        Me.pnlSelectMasterdata.ResumeLayout(False)
        Me.pnlViewBins.ResumeLayout(False)
        Me.pnlErrorDisplay.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
