Partial Class BinReceipt
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TImage1 As EvreRex.TImage = New EvreRex.TImage
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BinReceipt))
        Dim TImage2 As EvreRex.TImage = New EvreRex.TImage
        Dim TImage3 As EvreRex.TImage = New EvreRex.TImage
        Dim TImage4 As EvreRex.TImage = New EvreRex.TImage
        Dim TextCylinder1 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim TextCylinder2 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim Margins1 As EvreRex.iWheel.Margins = New EvreRex.iWheel.Margins
        Dim Distance1 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance5 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance6 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance7 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim TextCylinder3 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim TextCylinder4 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim Margins2 As EvreRex.iWheel.Margins = New EvreRex.iWheel.Margins
        Dim Distance8 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance9 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance10 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance11 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Row_ As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextItemStyle7 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle8 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim Row_1 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextItemStyle9 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle10 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim Row_2 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextItemStyle11 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle12 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle13 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim Row1_1 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextItemStyle14 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle15 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle16 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim Row1_2 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextItemStyle17 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle18 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim CheckBoxItemStyle1 As EvreRex.ItemStyleCheckBox = New EvreRex.ItemStyleCheckBox
        Dim Row1_3 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextItemStyle19 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle20 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim CheckBoxItemStyle2 As EvreRex.ItemStyleCheckBox = New EvreRex.ItemStyleCheckBox
        Dim TextCylinder5 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim TextCylinder6 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim Margins3 As EvreRex.iWheel.Margins = New EvreRex.iWheel.Margins
        Dim Distance2 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance12 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance15 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance16 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim TextCylinder7 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim TextCylinder8 As EvreRex.iWheel.TextCylinder = New EvreRex.iWheel.TextCylinder
        Dim Margins4 As EvreRex.iWheel.Margins = New EvreRex.iWheel.Margins
        Dim Distance18 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance19 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance20 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Distance21 As EvreRex.iWheel.Distance = New EvreRex.iWheel.Distance
        Dim Row_3 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextItemStyle21 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle22 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim Row_4 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim TextItemStyle23 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim TextItemStyle24 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Me.TImageList1 = New EvreRex.TImageList
        Me.pnlEnvelope = New EvreRex.TransparentControls.TPanel
        Me.txtTempAvg = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel39 = New EvreRex.TransparentControls.TLabel
        Me.TLabel37 = New EvreRex.TransparentControls.TLabel
        Me.txtTempMax = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel36 = New EvreRex.TransparentControls.TLabel
        Me.txtTempMin = New EvreRex.RoundTextBox.RoundTextBox
        Me.lblSite = New EvreRex.TransparentControls.TLabel
        Me.cmbSite = New EvreRex.ComboBox.RoundComboBox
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
        Me.cmbPickGang = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel7 = New EvreRex.TransparentControls.TLabel
        Me.iwHarvestDate = New EvreRex.iWheel.iWheel
        Me.TLabel4 = New EvreRex.TransparentControls.TLabel
        Me.pnlScanBins = New EvreRex.TransparentControls.TPanel
        Me.txtBinLot = New EvreRex.RoundTextBox.RoundTextBox
        Me.cmbPickBlock = New EvreRex.ComboBox.RoundComboBox
        Me.cmbRoom = New EvreRex.ComboBox.RoundComboBox
        Me.cmbRow = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel8 = New EvreRex.TransparentControls.TLabel
        Me.TLabel5 = New EvreRex.TransparentControls.TLabel
        Me.TLabel10 = New EvreRex.TransparentControls.TLabel
        Me.tlCurrentLots = New EvreRex.TouchList
        Me.TLabel14 = New EvreRex.TransparentControls.TLabel
        Me.prgCurrentBinCount = New EvreRex.ProgressBar.ProgressBar
        Me.cmbBinType = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel11 = New EvreRex.TransparentControls.TLabel
        Me.txtScannedBin = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel9 = New EvreRex.TransparentControls.TLabel
        Me.btnBack2 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext2 = New EvreRex.TransparentControls.TVistaButton
        Me.btnDeleteBin = New EvreRex.TransparentControls.TVistaButton
        Me.tlCurerentBins = New EvreRex.TouchList
        Me.TLabel15 = New EvreRex.TransparentControls.TLabel
        Me.pnlBatchedLoads = New EvreRex.TransparentControls.TPanel
        Me.btnSend = New EvreRex.TransparentControls.TVistaButton
        Me.btnDelete = New EvreRex.TransparentControls.TVistaButton
        Me.btnEdit = New EvreRex.TransparentControls.TVistaButton
        Me.tlBatchedLoads = New EvreRex.TouchListLite
        Me.TLabel12 = New EvreRex.TransparentControls.TLabel
        Me.btnBack3 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNew3 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlErrorDisplay = New EvreRex.TransparentControls.TPanel
        Me.txtErrorDisplay = New System.Windows.Forms.TextBox
        Me.btnCloseErrors = New EvreRex.TransparentControls.TVistaButton
        Me.pnlBinDetails = New EvreRex.TransparentControls.TPanel
        Me.lblBinCount = New EvreRex.TransparentControls.TLabel
        Me.btnBack4 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext4 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel20 = New EvreRex.TransparentControls.TLabel
        Me.pnlComments = New EvreRex.TransparentControls.TPanel
        Me.TLabel35 = New EvreRex.TransparentControls.TLabel
        Me.txtTemperature = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel34 = New EvreRex.TransparentControls.TLabel
        Me.cmbBinLot = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel19 = New EvreRex.TransparentControls.TLabel
        Me.chkProblemLoad = New System.Windows.Forms.CheckBox
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.TLabel18 = New EvreRex.TransparentControls.TLabel
        Me.btnBack5 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext5 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel16 = New EvreRex.TransparentControls.TLabel
        Me.tlEndOfMA = New EvreRex.TouchList
        Me.TLabel17 = New EvreRex.TransparentControls.TLabel
        Me.TPanel1 = New EvreRex.TransparentControls.TPanel
        Me.TVistaButton3 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton4 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton5 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton1 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton2 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel25 = New EvreRex.TransparentControls.TLabel
        Me.RoundTextBox2 = New EvreRex.RoundTextBox.RoundTextBox
        Me.RoundComboBox1 = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel21 = New EvreRex.TransparentControls.TLabel
        Me.IWheel1 = New EvreRex.iWheel.iWheel
        Me.TLabel22 = New EvreRex.TransparentControls.TLabel
        Me.TLabel24 = New EvreRex.TransparentControls.TLabel
        Me.RoundTextBox1 = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel23 = New EvreRex.TransparentControls.TLabel
        Me.TPanel2 = New EvreRex.TransparentControls.TPanel
        Me.TLabel33 = New EvreRex.TransparentControls.TLabel
        Me.RoundComboBox4 = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel29 = New EvreRex.TransparentControls.TLabel
        Me.RoundComboBox5 = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel32 = New EvreRex.TransparentControls.TLabel
        Me.TLabel31 = New EvreRex.TransparentControls.TLabel
        Me.IWheel2 = New EvreRex.iWheel.iWheel
        Me.RoundTextBox3 = New EvreRex.RoundTextBox.RoundTextBox
        Me.TVistaButton6 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton7 = New EvreRex.TransparentControls.TVistaButton
        Me.RoundComboBox2 = New EvreRex.ComboBox.RoundComboBox
        Me.RoundComboBox3 = New EvreRex.ComboBox.RoundComboBox
        Me.TLabel26 = New EvreRex.TransparentControls.TLabel
        Me.TLabel27 = New EvreRex.TransparentControls.TLabel
        Me.TouchList1 = New EvreRex.TouchList
        Me.TLabel28 = New EvreRex.TransparentControls.TLabel
        Me.ProgressBar1 = New EvreRex.ProgressBar.ProgressBar
        Me.TLabel30 = New EvreRex.TransparentControls.TLabel
        Me.TPanel3 = New EvreRex.TransparentControls.TPanel
        Me.TVistaButton8 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton9 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton10 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton13 = New EvreRex.TransparentControls.TVistaButton
        Me.TVistaButton14 = New EvreRex.TransparentControls.TVistaButton
        Me.TouchListLite1 = New EvreRex.TouchListLite
        Me.TLabel41 = New EvreRex.TransparentControls.TLabel
        Me.TPanel4 = New EvreRex.TransparentControls.TPanel
        Me.TVistaButton11 = New EvreRex.TransparentControls.TVistaButton
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TLabel38 = New EvreRex.TransparentControls.TLabel
        Me.pnlEnvelope.SuspendLayout()
        Me.pnlScanBins.SuspendLayout()
        Me.pnlBatchedLoads.SuspendLayout()
        Me.pnlErrorDisplay.SuspendLayout()
        Me.pnlBinDetails.SuspendLayout()
        Me.pnlComments.SuspendLayout()
        Me.TPanel1.SuspendLayout()
        Me.TPanel2.SuspendLayout()
        Me.TPanel3.SuspendLayout()
        Me.TPanel4.SuspendLayout()
        Me.SuspendLayout()
        'TImage1
        TImage1.ImageFromResx = "Pallet16.png"
        TImage1.ImageInDesigner = CType(resources.GetObject("TImage1.ImageInDesigner"), System.Drawing.Bitmap)
        'TImage2
        TImage2.ImageInDesigner = CType(resources.GetObject("TImage2.ImageInDesigner"), System.Drawing.Bitmap)
        'TImage3
        TImage3.ImageInDesigner = CType(resources.GetObject("TImage3.ImageInDesigner"), System.Drawing.Bitmap)
        'TImage4
        TImage4.ImageInDesigner = CType(resources.GetObject("TImage4.ImageInDesigner"), System.Drawing.Bitmap)
        'TImageList1
        Me.TImageList1.Images.Add(TImage1)
        Me.TImageList1.Images.Add(TImage2)
        Me.TImageList1.Images.Add(TImage3)
        Me.TImageList1.Images.Add(TImage4)
        'pnlEnvelope
        Me.pnlEnvelope.Controls.Add(Me.txtTempAvg)
        Me.pnlEnvelope.Controls.Add(Me.TLabel39)
        Me.pnlEnvelope.Controls.Add(Me.TLabel37)
        Me.pnlEnvelope.Controls.Add(Me.txtTempMax)
        Me.pnlEnvelope.Controls.Add(Me.TLabel36)
        Me.pnlEnvelope.Controls.Add(Me.txtTempMin)
        Me.pnlEnvelope.Controls.Add(Me.lblSite)
        Me.pnlEnvelope.Controls.Add(Me.cmbSite)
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
        'txtTempAvg
        Me.txtTempAvg.Location = New System.Drawing.Point(83, 226)
        Me.txtTempAvg.Name = "txtTempAvg"
        Me.txtTempAvg.ShadowText = ""
        Me.txtTempAvg.Size = New System.Drawing.Size(73, 23)
        Me.txtTempAvg.TabIndex = 53
        'TLabel39
        Me.TLabel39.BackColorOpacity = CType(0, Byte)
        Me.TLabel39.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel39.Location = New System.Drawing.Point(83, 204)
        Me.TLabel39.MarginLeftRight = 0
        Me.TLabel39.MarginTopBottom = 0
        Me.TLabel39.Name = "TLabel39"
        Me.TLabel39.Size = New System.Drawing.Size(74, 19)
        Me.TLabel39.TabIndex = 52
        Me.TLabel39.Text = "Temp. Avg"
        'TLabel37
        Me.TLabel37.BackColorOpacity = CType(0, Byte)
        Me.TLabel37.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel37.Location = New System.Drawing.Point(162, 204)
        Me.TLabel37.MarginLeftRight = 0
        Me.TLabel37.MarginTopBottom = 0
        Me.TLabel37.Name = "TLabel37"
        Me.TLabel37.Size = New System.Drawing.Size(74, 19)
        Me.TLabel37.TabIndex = 51
        Me.TLabel37.Text = "Temp. Max"
        'txtTempMax
        Me.txtTempMax.Location = New System.Drawing.Point(162, 226)
        Me.txtTempMax.Name = "txtTempMax"
        Me.txtTempMax.ShadowText = ""
        Me.txtTempMax.Size = New System.Drawing.Size(72, 23)
        Me.txtTempMax.TabIndex = 50
        'TLabel36
        Me.TLabel36.BackColorOpacity = CType(0, Byte)
        Me.TLabel36.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel36.Location = New System.Drawing.Point(4, 204)
        Me.TLabel36.MarginLeftRight = 0
        Me.TLabel36.MarginTopBottom = 0
        Me.TLabel36.Name = "TLabel36"
        Me.TLabel36.Size = New System.Drawing.Size(74, 19)
        Me.TLabel36.TabIndex = 49
        Me.TLabel36.Text = "Temp. Min"
        'txtTempMin
        Me.txtTempMin.Location = New System.Drawing.Point(4, 226)
        Me.txtTempMin.Name = "txtTempMin"
        Me.txtTempMin.ShadowText = ""
        Me.txtTempMin.Size = New System.Drawing.Size(73, 23)
        Me.txtTempMin.TabIndex = 48
        'lblSite
        Me.lblSite.BackColorOpacity = CType(0, Byte)
        Me.lblSite.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSite.Location = New System.Drawing.Point(3, 25)
        Me.lblSite.MarginLeftRight = 0
        Me.lblSite.MarginTopBottom = 0
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(98, 15)
        Me.lblSite.TabIndex = 47
        Me.lblSite.Text = "Receiving Site"
        'cmbSite
        Me.cmbSite.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbSite.CursorGradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.cmbSite.CursorGradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.cmbSite.CursorGradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.cmbSite.CursorGradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.cmbSite.CursorRadius = 0
        Me.cmbSite.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbSite.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbSite.Location = New System.Drawing.Point(104, 23)
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.SelectedItemIndex = 0
        Me.cmbSite.Size = New System.Drawing.Size(133, 21)
        Me.cmbSite.TabIndex = 46
        'btnExpectedQuantityMinus
        Me.btnExpectedQuantityMinus.BackColor = System.Drawing.Color.Transparent
        Me.btnExpectedQuantityMinus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExpectedQuantityMinus.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityMinus.GradientBackground.[Color2] = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityMinus.GradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityMinus.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityMinus.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnExpectedQuantityMinus.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnExpectedQuantityMinus.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnExpectedQuantityMinus.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnExpectedQuantityMinus.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityMinus.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityMinus.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityMinus.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityMinus.IconPosition = New System.Drawing.Point(16, 16)
        Me.btnExpectedQuantityMinus.ImageDesignerIcon = CType(resources.GetObject("btnExpectedQuantityMinus.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnExpectedQuantityMinus.ImageResxIcon = "Minus16.png"
        Me.btnExpectedQuantityMinus.Location = New System.Drawing.Point(186, 95)
        Me.btnExpectedQuantityMinus.Name = "btnExpectedQuantityMinus"
        Me.btnExpectedQuantityMinus.Opacity = CType(200, Byte)
        Me.btnExpectedQuantityMinus.Size = New System.Drawing.Size(50, 50)
        Me.btnExpectedQuantityMinus.TabIndex = 44
        Me.btnExpectedQuantityMinus.Text = ""
        Me.btnExpectedQuantityMinus.Visible = False
        'btnExpectedQuantityPlus
        Me.btnExpectedQuantityPlus.BackColor = System.Drawing.Color.Transparent
        Me.btnExpectedQuantityPlus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExpectedQuantityPlus.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityPlus.GradientBackground.[Color2] = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityPlus.GradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityPlus.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityPlus.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnExpectedQuantityPlus.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnExpectedQuantityPlus.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnExpectedQuantityPlus.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnExpectedQuantityPlus.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityPlus.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnExpectedQuantityPlus.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LightGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnExpectedQuantityPlus.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnExpectedQuantityPlus.IconPosition = New System.Drawing.Point(16, 16)
        Me.btnExpectedQuantityPlus.ImageDesignerIcon = CType(resources.GetObject("btnExpectedQuantityPlus.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnExpectedQuantityPlus.ImageResxIcon = "New16.png"
        Me.btnExpectedQuantityPlus.Location = New System.Drawing.Point(187, 95)
        Me.btnExpectedQuantityPlus.Name = "btnExpectedQuantityPlus"
        Me.btnExpectedQuantityPlus.Opacity = CType(200, Byte)
        Me.btnExpectedQuantityPlus.Size = New System.Drawing.Size(50, 50)
        Me.btnExpectedQuantityPlus.TabIndex = 43
        Me.btnExpectedQuantityPlus.Text = ""
        Me.btnExpectedQuantityPlus.Visible = False
        'TLabel13
        Me.TLabel13.BackColor = System.Drawing.Color.White
        Me.TLabel13.BackColorOpacity = CType(0, Byte)
        Me.TLabel13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel13.Location = New System.Drawing.Point(23, 120)
        Me.TLabel13.MarginLeftRight = 0
        Me.TLabel13.MarginTopBottom = 0
        Me.TLabel13.Name = "TLabel13"
        Me.TLabel13.Size = New System.Drawing.Size(73, 35)
        Me.TLabel13.TabIndex = 42
        Me.TLabel13.Text = "Expected Quantity"
        'btnNew
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNew.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNew.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNew.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNew.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNew.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNew.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNew.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnNew.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNew.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnNew.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNew.ImageDesignerIcon = CType(resources.GetObject("btnNew.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNew.ImageResxIcon = "New16.png"
        Me.btnNew.Location = New System.Drawing.Point(83, 255)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Opacity = CType(150, Byte)
        Me.btnNew.Size = New System.Drawing.Size(73, 28)
        Me.btnNew.TabIndex = 40
        Me.btnNew.Text = "New"
        'btnClose
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClose.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnClose.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnClose.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnClose.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnClose.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnClose.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnClose.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnClose.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnClose.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnClose.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnClose.ImageDesignerIcon = CType(resources.GetObject("btnClose.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnClose.ImageResxIcon = "Close16.png"
        Me.btnClose.Location = New System.Drawing.Point(4, 255)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Opacity = CType(150, Byte)
        Me.btnClose.Size = New System.Drawing.Size(73, 28)
        Me.btnClose.TabIndex = 39
        Me.btnClose.Text = "Close"
        'btnNext1
        Me.btnNext1.BackColor = System.Drawing.Color.Transparent
        Me.btnNext1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext1.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNext1.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNext1.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext1.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext1.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNext1.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNext1.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnNext1.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnNext1.IconPosition = New System.Drawing.Point(55, 5)
        Me.btnNext1.ImageDesignerIcon = CType(resources.GetObject("btnNext1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext1.ImageResxIcon = "Next16.png"
        Me.btnNext1.Location = New System.Drawing.Point(162, 255)
        Me.btnNext1.Name = "btnNext1"
        Me.btnNext1.Opacity = CType(150, Byte)
        Me.btnNext1.Size = New System.Drawing.Size(73, 28)
        Me.btnNext1.TabIndex = 38
        Me.btnNext1.Text = "Next"
        'txtExpectedQuantity
        Me.txtExpectedQuantity.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtExpectedQuantity.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtExpectedQuantity.Location = New System.Drawing.Point(34, 158)
        Me.txtExpectedQuantity.Name = "txtExpectedQuantity"
        Me.txtExpectedQuantity.NumericInputOnly = True
        Me.txtExpectedQuantity.ShadowText = ""
        Me.txtExpectedQuantity.Size = New System.Drawing.Size(32, 28)
        Me.txtExpectedQuantity.TabIndex = 36
        Me.txtExpectedQuantity.Text = "32"
        'cmbTruckCompany
        Me.cmbTruckCompany.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbTruckCompany.CursorGradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.cmbTruckCompany.CursorGradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.cmbTruckCompany.CursorGradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.cmbTruckCompany.CursorGradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.cmbTruckCompany.CursorRadius = 0
        Me.cmbTruckCompany.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbTruckCompany.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbTruckCompany.Location = New System.Drawing.Point(104, 71)
        Me.cmbTruckCompany.Name = "cmbTruckCompany"
        Me.cmbTruckCompany.RowHeight = 20
        Me.cmbTruckCompany.SelectedItemIndex = 0
        Me.cmbTruckCompany.Size = New System.Drawing.Size(132, 21)
        Me.cmbTruckCompany.TabIndex = 32
        'TLabel6
        Me.TLabel6.BackColorOpacity = CType(0, Byte)
        Me.TLabel6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel6.Location = New System.Drawing.Point(3, 95)
        Me.TLabel6.MarginLeftRight = 0
        Me.TLabel6.MarginTopBottom = 0
        Me.TLabel6.Name = "TLabel6"
        Me.TLabel6.Size = New System.Drawing.Size(95, 15)
        Me.TLabel6.TabIndex = 28
        Me.TLabel6.Text = "Received Date"
        'iwReceivedDate
        Me.iwReceivedDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.iwReceivedDate.CursorOpacity = 60
        TextCylinder1.ContinuousList = True
        TextCylinder1.Name = "Month"
        TextCylinder1.SelectedIndex = 11
        TextCylinder1.Strings = New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
        TextCylinder2.ContinuousList = True
        TextCylinder2.Name = "Day"
        TextCylinder2.SelectedIndex = 30
        TextCylinder2.Strings = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"}
        Me.iwReceivedDate.Cylinders.Add(TextCylinder1)
        Me.iwReceivedDate.Cylinders.Add(TextCylinder2)
        Me.iwReceivedDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.iwReceivedDate.Location = New System.Drawing.Point(104, 95)
        Distance1.Quantity = 10
        Distance1.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins1.Bottom = Distance1
        Distance5.Quantity = 10
        Distance5.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins1.Left = Distance5
        Distance6.Quantity = 10
        Distance6.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins1.Right = Distance6
        Distance7.Quantity = 10
        Distance7.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins1.Top = Distance7
        Me.iwReceivedDate.Margins = Margins1
        Me.iwReceivedDate.Name = "iwReceivedDate"
        Me.iwReceivedDate.ShadowColor = System.Drawing.SystemColors.Control
        Me.iwReceivedDate.Size = New System.Drawing.Size(132, 100)
        Me.iwReceivedDate.TabIndex = 27
        Me.iwReceivedDate.VisibleItems = 3
        'TLabel3
        Me.TLabel3.BackColorOpacity = CType(0, Byte)
        Me.TLabel3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel3.Location = New System.Drawing.Point(3, 70)
        Me.TLabel3.MarginLeftRight = 0
        Me.TLabel3.MarginTopBottom = 0
        Me.TLabel3.Name = "TLabel3"
        Me.TLabel3.Size = New System.Drawing.Size(107, 19)
        Me.TLabel3.TabIndex = 24
        Me.TLabel3.Text = "Truck Company"
        'TLabel2
        Me.TLabel2.BackColorOpacity = CType(0, Byte)
        Me.TLabel2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel2.Location = New System.Drawing.Point(3, 46)
        Me.TLabel2.MarginLeftRight = 0
        Me.TLabel2.MarginTopBottom = 0
        Me.TLabel2.Name = "TLabel2"
        Me.TLabel2.Size = New System.Drawing.Size(101, 19)
        Me.TLabel2.TabIndex = 23
        Me.TLabel2.Text = "Docket Number"
        'txtDocketNumber
        Me.txtDocketNumber.Location = New System.Drawing.Point(104, 46)
        Me.txtDocketNumber.Name = "txtDocketNumber"
        Me.txtDocketNumber.Size = New System.Drawing.Size(133, 23)
        Me.txtDocketNumber.TabIndex = 22
        'TLabel1
        Me.TLabel1.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel1.Location = New System.Drawing.Point(0, -2)
        Me.TLabel1.MarginLeftRight = 0
        Me.TLabel1.MarginTopBottom = 0
        Me.TLabel1.Name = "TLabel1"
        Me.TLabel1.Size = New System.Drawing.Size(240, 21)
        Me.TLabel1.TabIndex = 21
        Me.TLabel1.Text = "Truck Docket Details "
        Me.TLabel1.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel1.TextAlignVertical = System.Drawing.StringAlignment.Center
        'cmbPickGang
        Me.cmbPickGang.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbPickGang.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbPickGang.CursorGradientBackground.[Color2] = System.Drawing.Color.Empty
        Me.cmbPickGang.CursorGradientBackground.[Color3] = System.Drawing.Color.Empty
        Me.cmbPickGang.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbPickGang.CursorRadius = 0
        Me.cmbPickGang.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbPickGang.Location = New System.Drawing.Point(117, 188)
        Me.cmbPickGang.Name = "cmbPickGang"
        Me.cmbPickGang.SelectedItemIndex = 0
        Me.cmbPickGang.Size = New System.Drawing.Size(119, 21)
        Me.cmbPickGang.TabIndex = 33
        'TLabel7
        Me.TLabel7.BackColorOpacity = CType(0, Byte)
        Me.TLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel7.Location = New System.Drawing.Point(4, 171)
        Me.TLabel7.MarginLeftRight = 0
        Me.TLabel7.MarginTopBottom = 0
        Me.TLabel7.Name = "TLabel7"
        Me.TLabel7.Size = New System.Drawing.Size(93, 15)
        Me.TLabel7.TabIndex = 30
        Me.TLabel7.Text = "Harvest Date"
        'iwHarvestDate
        Me.iwHarvestDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iwHarvestDate.CursorOpacity = 60
        TextCylinder3.ContinuousList = True
        TextCylinder3.Name = "Month"
        TextCylinder3.SelectedIndex = 11
        TextCylinder3.Strings = New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
        TextCylinder3.Width = 40
        TextCylinder4.ContinuousList = True
        TextCylinder4.Name = "Day"
        TextCylinder4.SelectedIndex = 30
        TextCylinder4.Strings = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"}
        TextCylinder4.Width = 40
        Me.iwHarvestDate.Cylinders.Add(TextCylinder3)
        Me.iwHarvestDate.Cylinders.Add(TextCylinder4)
        Me.iwHarvestDate.Location = New System.Drawing.Point(4, 188)
        Distance8.Quantity = 10
        Distance8.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins2.Bottom = Distance8
        Distance9.Quantity = 10
        Distance9.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins2.Left = Distance9
        Distance10.Quantity = 10
        Distance10.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins2.Right = Distance10
        Distance11.Quantity = 10
        Distance11.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins2.Top = Distance11
        Me.iwHarvestDate.Margins = Margins2
        Me.iwHarvestDate.Name = "iwHarvestDate"
        Me.iwHarvestDate.Size = New System.Drawing.Size(107, 64)
        Me.iwHarvestDate.TabIndex = 29
        Me.iwHarvestDate.VisibleItems = 3
        'TLabel4
        Me.TLabel4.BackColorOpacity = CType(0, Byte)
        Me.TLabel4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel4.Location = New System.Drawing.Point(117, 171)
        Me.TLabel4.MarginLeftRight = 0
        Me.TLabel4.MarginTopBottom = 0
        Me.TLabel4.Name = "TLabel4"
        Me.TLabel4.Size = New System.Drawing.Size(126, 19)
        Me.TLabel4.TabIndex = 25
        Me.TLabel4.Text = "Harvest Contractor"
        'pnlScanBins
        Me.pnlScanBins.Controls.Add(Me.txtBinLot)
        Me.pnlScanBins.Controls.Add(Me.cmbPickBlock)
        Me.pnlScanBins.Controls.Add(Me.cmbRoom)
        Me.pnlScanBins.Controls.Add(Me.cmbRow)
        Me.pnlScanBins.Controls.Add(Me.TLabel8)
        Me.pnlScanBins.Controls.Add(Me.TLabel5)
        Me.pnlScanBins.Controls.Add(Me.TLabel10)
        Me.pnlScanBins.Controls.Add(Me.tlCurrentLots)
        Me.pnlScanBins.Controls.Add(Me.TLabel14)
        Me.pnlScanBins.Controls.Add(Me.prgCurrentBinCount)
        Me.pnlScanBins.Controls.Add(Me.cmbBinType)
        Me.pnlScanBins.Controls.Add(Me.TLabel11)
        Me.pnlScanBins.Controls.Add(Me.txtScannedBin)
        Me.pnlScanBins.Controls.Add(Me.cmbPickGang)
        Me.pnlScanBins.Controls.Add(Me.TLabel9)
        Me.pnlScanBins.Controls.Add(Me.btnBack2)
        Me.pnlScanBins.Controls.Add(Me.TLabel7)
        Me.pnlScanBins.Controls.Add(Me.btnNext2)
        Me.pnlScanBins.Controls.Add(Me.iwHarvestDate)
        Me.pnlScanBins.Controls.Add(Me.TLabel4)
        Me.pnlScanBins.EnableDoubleBuffering = True
        Me.pnlScanBins.Location = New System.Drawing.Point(246, 0)
        Me.pnlScanBins.Name = "pnlScanBins"
        Me.pnlScanBins.Size = New System.Drawing.Size(240, 320)
        'txtBinLot
        Me.txtBinLot.Location = New System.Drawing.Point(84, 148)
        Me.txtBinLot.Name = "txtBinLot"
        Me.txtBinLot.ShadowText = ""
        Me.txtBinLot.Size = New System.Drawing.Size(43, 23)
        Me.txtBinLot.TabIndex = 67
        Me.txtBinLot.Visible = False
        'cmbPickBlock
        Me.cmbPickBlock.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbPickBlock.CursorGradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.cmbPickBlock.CursorGradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.cmbPickBlock.CursorGradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.cmbPickBlock.CursorGradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.cmbPickBlock.CursorRadius = 0
        Me.cmbPickBlock.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbPickBlock.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbPickBlock.Location = New System.Drawing.Point(188, 148)
        Me.cmbPickBlock.Name = "cmbPickBlock"
        Me.cmbPickBlock.RowHeight = 30
        Me.cmbPickBlock.SelectedItemIndex = 0
        Me.cmbPickBlock.Size = New System.Drawing.Size(48, 21)
        Me.cmbPickBlock.TabIndex = 66
        Me.cmbPickBlock.Visible = False
        'cmbRoom
        Me.cmbRoom.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbRoom.CursorGradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.cmbRoom.CursorGradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.cmbRoom.CursorGradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.cmbRoom.CursorGradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.cmbRoom.CursorRadius = 0
        Me.cmbRoom.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbRoom.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbRoom.Location = New System.Drawing.Point(5, 43)
        Me.cmbRoom.Name = "cmbRoom"
        Me.cmbRoom.RowHeight = 30
        Me.cmbRoom.SelectedItemIndex = 0
        Me.cmbRoom.Size = New System.Drawing.Size(140, 21)
        Me.cmbRoom.TabIndex = 64
        'cmbRow
        Me.cmbRow.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbRow.CursorGradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.cmbRow.CursorGradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.cmbRow.CursorGradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.cmbRow.CursorGradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.cmbRow.CursorRadius = 0
        Me.cmbRow.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.cmbRow.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbRow.Location = New System.Drawing.Point(5, 88)
        Me.cmbRow.Name = "cmbRow"
        Me.cmbRow.RowHeight = 30
        Me.cmbRow.SelectedItemIndex = 0
        Me.cmbRow.Size = New System.Drawing.Size(140, 21)
        Me.cmbRow.TabIndex = 63
        'TLabel8
        Me.TLabel8.BackColorOpacity = CType(0, Byte)
        Me.TLabel8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel8.Location = New System.Drawing.Point(5, 70)
        Me.TLabel8.MarginLeftRight = 0
        Me.TLabel8.MarginTopBottom = 0
        Me.TLabel8.Name = "TLabel8"
        Me.TLabel8.Size = New System.Drawing.Size(107, 19)
        Me.TLabel8.TabIndex = 62
        Me.TLabel8.Text = "Row  "
        'TLabel5
        Me.TLabel5.BackColorOpacity = CType(0, Byte)
        Me.TLabel5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel5.Location = New System.Drawing.Point(5, 26)
        Me.TLabel5.MarginLeftRight = 0
        Me.TLabel5.MarginTopBottom = 0
        Me.TLabel5.Name = "TLabel5"
        Me.TLabel5.Size = New System.Drawing.Size(107, 19)
        Me.TLabel5.TabIndex = 60
        Me.TLabel5.Text = "Room  "
        'TLabel10
        Me.TLabel10.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel10.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel10.Location = New System.Drawing.Point(0, 147)
        Me.TLabel10.MarginLeftRight = 0
        Me.TLabel10.MarginTopBottom = 0
        Me.TLabel10.Name = "TLabel10"
        Me.TLabel10.Size = New System.Drawing.Size(240, 23)
        Me.TLabel10.TabIndex = 59
        Me.TLabel10.Text = "Bin Details"
        Me.TLabel10.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel10.TextAlignVertical = System.Drawing.StringAlignment.Center
        'tlCurrentLots
        Me.tlCurrentLots.AllRowsCount = 0
        Me.tlCurrentLots.BackgroundStartColor = System.Drawing.Color.Honeydew
        Me.tlCurrentLots.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlCurrentLots.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.tlCurrentLots.CursorGradientBackground.[Color2] = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.tlCurrentLots.CursorGradientBackground.[Color3] = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tlCurrentLots.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.tlCurrentLots.Location = New System.Drawing.Point(151, 46)
        Me.tlCurrentLots.MouseMoveTimeThresholdQVGA = 330
        Me.tlCurrentLots.MouseMoveTimeThresholdVGA = 280
        Me.tlCurrentLots.Name = "tlCurrentLots"
        TextItemStyle7.Alignment = EvreRex.Alignment.MiddleLeft
        TextItemStyle7.DisplayMember = "LotNumber"
        TextItemStyle7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle7.Name = "LotNumber"
        TextItemStyle8.Alignment = EvreRex.Alignment.MiddleRight
        TextItemStyle8.DisplayMember = "Count"
        TextItemStyle8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle8.Name = "Count"
        Row_.ItemStyles.Add(TextItemStyle7)
        Row_.ItemStyles.Add(TextItemStyle8)
        Row_.Name = "NormalRow"
        Row_.RowHeight = 20
        Row_.ShowCursorInDesigner = True
        TextItemStyle9.Alignment = EvreRex.Alignment.MiddleLeft
        TextItemStyle9.DisplayMember = "LotNumber"
        TextItemStyle9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle9.Name = "LotNumber"
        TextItemStyle10.Alignment = EvreRex.Alignment.MiddleRight
        TextItemStyle10.DisplayMember = "Count"
        TextItemStyle10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle10.Name = "Count"
        Row_1.ItemStyles.Add(TextItemStyle9)
        Row_1.ItemStyles.Add(TextItemStyle10)
        Row_1.Name = "SelectedRow"
        Row_1.RowHeight = 20
        Me.tlCurrentLots.RowStyles.Add(Row_)
        Me.tlCurrentLots.RowStyles.Add(Row_1)
        Me.tlCurrentLots.ScrollBarValue = 0
        Me.tlCurrentLots.SelectedIndex = 0
        Me.tlCurrentLots.Size = New System.Drawing.Size(85, 73)
        Me.tlCurrentLots.TabIndex = 57
        Me.tlCurrentLots.UseGradientCursor = False
        'TLabel14
        Me.TLabel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel14.BackColorOpacity = CType(255, Byte)
        Me.TLabel14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel14.ForeColor = System.Drawing.Color.White
        Me.TLabel14.Location = New System.Drawing.Point(151, 25)
        Me.TLabel14.MarginLeftRight = 0
        Me.TLabel14.MarginTopBottom = 0
        Me.TLabel14.Name = "TLabel14"
        Me.TLabel14.Size = New System.Drawing.Size(85, 21)
        Me.TLabel14.TabIndex = 56
        Me.TLabel14.Text = " Lot     Count"
        Me.TLabel14.TextAlignVertical = System.Drawing.StringAlignment.Center
        'prgCurrentBinCount
        Me.prgCurrentBinCount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.prgCurrentBinCount.Location = New System.Drawing.Point(5, 122)
        Me.prgCurrentBinCount.Maximum = 32
        Me.prgCurrentBinCount.Name = "prgCurrentBinCount"
        Me.prgCurrentBinCount.Size = New System.Drawing.Size(231, 23)
        Me.prgCurrentBinCount.TabIndex = 48
        Me.prgCurrentBinCount.Title = "0 of 0"
        'cmbBinType
        Me.cmbBinType.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbBinType.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbBinType.CursorGradientBackground.[Color2] = System.Drawing.Color.Empty
        Me.cmbBinType.CursorGradientBackground.[Color3] = System.Drawing.Color.Empty
        Me.cmbBinType.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbBinType.CursorRadius = 0
        Me.cmbBinType.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbBinType.Location = New System.Drawing.Point(117, 231)
        Me.cmbBinType.Name = "cmbBinType"
        Me.cmbBinType.SelectedItemIndex = 0
        Me.cmbBinType.Size = New System.Drawing.Size(119, 21)
        Me.cmbBinType.TabIndex = 47
        'TLabel11
        Me.TLabel11.BackColorOpacity = CType(0, Byte)
        Me.TLabel11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel11.Location = New System.Drawing.Point(117, 215)
        Me.TLabel11.MarginLeftRight = 0
        Me.TLabel11.MarginTopBottom = 0
        Me.TLabel11.Name = "TLabel11"
        Me.TLabel11.Size = New System.Drawing.Size(85, 19)
        Me.TLabel11.TabIndex = 46
        Me.TLabel11.Text = "Bin Type"
        'txtScannedBin
        Me.txtScannedBin.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtScannedBin.Location = New System.Drawing.Point(5, 255)
        Me.txtScannedBin.Name = "txtScannedBin"
        Me.txtScannedBin.ShadowText = ""
        Me.txtScannedBin.Size = New System.Drawing.Size(232, 28)
        Me.txtScannedBin.TabIndex = 45
        'TLabel9
        Me.TLabel9.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel9.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel9.Location = New System.Drawing.Point(0, 0)
        Me.TLabel9.MarginLeftRight = 0
        Me.TLabel9.MarginTopBottom = 0
        Me.TLabel9.Name = "TLabel9"
        Me.TLabel9.Size = New System.Drawing.Size(240, 21)
        Me.TLabel9.TabIndex = 43
        Me.TLabel9.Text = " Location                        Summary"
        Me.TLabel9.TextAlignVertical = System.Drawing.StringAlignment.Center
        'btnBack2
        Me.btnBack2.BackColor = System.Drawing.Color.Transparent
        Me.btnBack2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack2.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnBack2.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnBack2.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack2.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack2.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnBack2.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnBack2.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnBack2.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack2.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnBack2.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack2.ImageDesignerIcon = CType(resources.GetObject("btnBack2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack2.ImageResxIcon = "Back16.png"
        Me.btnBack2.Location = New System.Drawing.Point(4, 289)
        Me.btnBack2.Name = "btnBack2"
        Me.btnBack2.Opacity = CType(150, Byte)
        Me.btnBack2.Size = New System.Drawing.Size(112, 28)
        Me.btnBack2.TabIndex = 42
        Me.btnBack2.Text = "Back"
        'btnNext2
        Me.btnNext2.BackColor = System.Drawing.Color.Transparent
        Me.btnNext2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext2.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNext2.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNext2.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext2.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext2.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNext2.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNext2.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnNext2.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext2.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnNext2.IconPosition = New System.Drawing.Point(92, 5)
        Me.btnNext2.ImageDesignerIcon = CType(resources.GetObject("btnNext2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext2.ImageResxIcon = "Next16.png"
        Me.btnNext2.Location = New System.Drawing.Point(125, 289)
        Me.btnNext2.Name = "btnNext2"
        Me.btnNext2.Opacity = CType(150, Byte)
        Me.btnNext2.Size = New System.Drawing.Size(112, 28)
        Me.btnNext2.TabIndex = 41
        Me.btnNext2.Text = "Next"
        'btnDeleteBin
        Me.btnDeleteBin.BackColor = System.Drawing.Color.Transparent
        Me.btnDeleteBin.Enabled = False
        Me.btnDeleteBin.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteBin.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnDeleteBin.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnDeleteBin.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDeleteBin.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDeleteBin.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnDeleteBin.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDeleteBin.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnDeleteBin.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnDeleteBin.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnDeleteBin.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnDeleteBin.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnDeleteBin.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnDeleteBin.ImageDesignerIcon = CType(resources.GetObject("btnDeleteBin.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnDeleteBin.ImageResxIcon = "Delete16.png"
        Me.btnDeleteBin.Location = New System.Drawing.Point(3, 255)
        Me.btnDeleteBin.Name = "btnDeleteBin"
        Me.btnDeleteBin.Opacity = CType(150, Byte)
        Me.btnDeleteBin.Size = New System.Drawing.Size(113, 28)
        Me.btnDeleteBin.TabIndex = 60
        Me.btnDeleteBin.Text = "Delete Bin"
        'tlCurerentBins
        Me.tlCurerentBins.AllRowsCount = 0
        Me.tlCurerentBins.BackgroundStartColor = System.Drawing.Color.Honeydew
        Me.tlCurerentBins.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlCurerentBins.CursorGradientBackground.[Color1] = System.Drawing.Color.Honeydew
        Me.tlCurerentBins.CursorGradientBackground.[Color2] = System.Drawing.Color.LightGreen
        Me.tlCurerentBins.CursorGradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.tlCurerentBins.CursorGradientBackground.[Color4] = System.Drawing.Color.DarkGreen
        Me.tlCurerentBins.Location = New System.Drawing.Point(3, 43)
        Me.tlCurerentBins.MouseMoveTimeThresholdQVGA = 330
        Me.tlCurerentBins.MouseMoveTimeThresholdVGA = 280
        Me.tlCurerentBins.Name = "tlCurerentBins"
        TextItemStyle11.Alignment = EvreRex.Alignment.MiddleLeft
        TextItemStyle11.DisplayMember = "Bin"
        TextItemStyle11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle11.Name = "Bin"
        TextItemStyle12.Alignment = EvreRex.Alignment.MiddleCenter
        TextItemStyle12.DisplayMember = "PickDate"
        TextItemStyle12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle12.MarginLeft = 30
        TextItemStyle12.Name = "PickDate"
        TextItemStyle13.Alignment = EvreRex.Alignment.MiddleRight
        TextItemStyle13.DisplayMember = "Lot"
        TextItemStyle13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle13.Name = "Lot"
        Row_2.ItemStyles.Add(TextItemStyle11)
        Row_2.ItemStyles.Add(TextItemStyle12)
        Row_2.ItemStyles.Add(TextItemStyle13)
        Row_2.Name = "NormalRow"
        Row_2.RowHeight = 20
        Row_2.ShowCursorInDesigner = True
        TextItemStyle14.Alignment = EvreRex.Alignment.MiddleLeft
        TextItemStyle14.DisplayMember = "Bin"
        TextItemStyle14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle14.Name = "Bin"
        TextItemStyle15.Alignment = EvreRex.Alignment.MiddleCenter
        TextItemStyle15.DisplayMember = "PickDate"
        TextItemStyle15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle15.MarginLeft = 30
        TextItemStyle15.Name = "PickDate"
        TextItemStyle16.Alignment = EvreRex.Alignment.MiddleRight
        TextItemStyle16.DisplayMember = "Lot"
        TextItemStyle16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle16.Name = "Lot"
        Row1_1.ItemStyles.Add(TextItemStyle14)
        Row1_1.ItemStyles.Add(TextItemStyle15)
        Row1_1.ItemStyles.Add(TextItemStyle16)
        Row1_1.Name = "SelectedRow"
        Row1_1.RowHeight = 20
        Me.tlCurerentBins.RowStyles.Add(Row_2)
        Me.tlCurerentBins.RowStyles.Add(Row1_1)
        Me.tlCurerentBins.ScrollBarValue = 0
        Me.tlCurerentBins.SelectedIndex = 0
        Me.tlCurerentBins.Size = New System.Drawing.Size(234, 206)
        Me.tlCurerentBins.TabIndex = 58
        Me.tlCurerentBins.UseGradientCursor = False
        'TLabel15
        Me.TLabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel15.BackColorOpacity = CType(255, Byte)
        Me.TLabel15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel15.ForeColor = System.Drawing.Color.White
        Me.TLabel15.Location = New System.Drawing.Point(3, 23)
        Me.TLabel15.MarginLeftRight = 0
        Me.TLabel15.MarginTopBottom = 0
        Me.TLabel15.Name = "TLabel15"
        Me.TLabel15.Size = New System.Drawing.Size(233, 21)
        Me.TLabel15.TabIndex = 54
        Me.TLabel15.Text = " Bin                    Pick Date           Lot"
        Me.TLabel15.TextAlignVertical = System.Drawing.StringAlignment.Center
        'pnlBatchedLoads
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
        'btnSend
        Me.btnSend.BackColor = System.Drawing.Color.Transparent
        Me.btnSend.Enabled = False
        Me.btnSend.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSend.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnSend.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnSend.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSend.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSend.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnSend.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSend.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnSend.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnSend.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnSend.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnSend.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnSend.IconPosition = New System.Drawing.Point(5, 5)
        Me.btnSend.ImageDesignerIcon = CType(resources.GetObject("btnSend.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnSend.ImageResxIcon = "Send16.png"
        Me.btnSend.Location = New System.Drawing.Point(161, 289)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Opacity = CType(150, Byte)
        Me.btnSend.Size = New System.Drawing.Size(73, 28)
        Me.btnSend.TabIndex = 52
        Me.btnSend.Text = "Send"
        'btnDelete
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.Enabled = False
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnDelete.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnDelete.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDelete.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDelete.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnDelete.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnDelete.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnDelete.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnDelete.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnDelete.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnDelete.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnDelete.ImageDesignerIcon = CType(resources.GetObject("btnDelete.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnDelete.ImageResxIcon = "Delete16.png"
        Me.btnDelete.Location = New System.Drawing.Point(122, 255)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Opacity = CType(150, Byte)
        Me.btnDelete.Size = New System.Drawing.Size(112, 28)
        Me.btnDelete.TabIndex = 51
        Me.btnDelete.Text = "Delete Load"
        'btnEdit
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.Enabled = False
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnEdit.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnEdit.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnEdit.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnEdit.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnEdit.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnEdit.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnEdit.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnEdit.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnEdit.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnEdit.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnEdit.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnEdit.ImageDesignerIcon = CType(resources.GetObject("btnEdit.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnEdit.ImageResxIcon = "Edit16.png"
        Me.btnEdit.Location = New System.Drawing.Point(4, 255)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Opacity = CType(150, Byte)
        Me.btnEdit.Size = New System.Drawing.Size(112, 28)
        Me.btnEdit.TabIndex = 50
        Me.btnEdit.Text = "Edit Load"
        'tlBatchedLoads
        Me.tlBatchedLoads.BackgroundStartColor = System.Drawing.Color.Honeydew
        Me.tlBatchedLoads.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlBatchedLoads.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.tlBatchedLoads.CursorGradientBackground.[Color2] = System.Drawing.Color.Empty
        Me.tlBatchedLoads.CursorGradientBackground.[Color3] = System.Drawing.Color.Empty
        Me.tlBatchedLoads.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.tlBatchedLoads.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.tlBatchedLoads.ImageList = Me.TImageList1
        Me.tlBatchedLoads.Items = New String(-1) {}
        Me.tlBatchedLoads.LeftImageAlignment = EvreRex.Alignment.MiddleLeft
        Me.tlBatchedLoads.Location = New System.Drawing.Point(3, 27)
        Me.tlBatchedLoads.Name = "tlBatchedLoads"
        Me.tlBatchedLoads.RightImageAlignment = EvreRex.Alignment.MiddleRight
        Me.tlBatchedLoads.RightImageMarginLeft = 250
        Me.tlBatchedLoads.SelectedItemIndex = -1
        Me.tlBatchedLoads.Size = New System.Drawing.Size(231, 222)
        Me.tlBatchedLoads.TabIndex = 49
        Me.tlBatchedLoads.Tags = New Object(-1) {}
        Me.tlBatchedLoads.Text1Alignment = EvreRex.Alignment.TopLeft
        Me.tlBatchedLoads.Text1Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.tlBatchedLoads.Text1ForeColor = System.Drawing.Color.DimGray
        Me.tlBatchedLoads.Text1MarginBottom = 2
        Me.tlBatchedLoads.Text1MarginLeft = 20
        Me.tlBatchedLoads.Text1MarginRight = 20
        Me.tlBatchedLoads.Text2Alignment = EvreRex.Alignment.MiddleLeft
        Me.tlBatchedLoads.Text2Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.tlBatchedLoads.Text2ForeColor = System.Drawing.Color.DimGray
        Me.tlBatchedLoads.Text2MarginLeft = 20
        Me.tlBatchedLoads.Text2MarginRight = 20
        'TLabel12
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
        'btnBack3
        Me.btnBack3.BackColor = System.Drawing.Color.Transparent
        Me.btnBack3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack3.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnBack3.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnBack3.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack3.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack3.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnBack3.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnBack3.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnBack3.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack3.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnBack3.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack3.ImageDesignerIcon = CType(resources.GetObject("btnBack3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack3.ImageResxIcon = "Back16.png"
        Me.btnBack3.Location = New System.Drawing.Point(4, 289)
        Me.btnBack3.Name = "btnBack3"
        Me.btnBack3.Opacity = CType(150, Byte)
        Me.btnBack3.Size = New System.Drawing.Size(73, 28)
        Me.btnBack3.TabIndex = 42
        Me.btnBack3.Text = "Back"
        'btnNew3
        Me.btnNew3.BackColor = System.Drawing.Color.Transparent
        Me.btnNew3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNew3.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNew3.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNew3.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNew3.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew3.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNew3.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNew3.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNew3.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNew3.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnNew3.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNew3.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnNew3.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnNew3.ImageDesignerIcon = CType(resources.GetObject("btnNew3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNew3.ImageResxIcon = "New16.png"
        Me.btnNew3.Location = New System.Drawing.Point(83, 289)
        Me.btnNew3.Name = "btnNew3"
        Me.btnNew3.Opacity = CType(150, Byte)
        Me.btnNew3.Size = New System.Drawing.Size(73, 28)
        Me.btnNew3.TabIndex = 41
        Me.btnNew3.Text = "New"
        'pnlErrorDisplay
        Me.pnlErrorDisplay.BackgroundImage = CType(resources.GetObject("pnlErrorDisplay.BackgroundImage"), System.Drawing.Bitmap)
        Me.pnlErrorDisplay.Controls.Add(Me.txtErrorDisplay)
        Me.pnlErrorDisplay.Controls.Add(Me.btnCloseErrors)
        Me.pnlErrorDisplay.EnableDoubleBuffering = True
        Me.pnlErrorDisplay.Location = New System.Drawing.Point(738, 0)
        Me.pnlErrorDisplay.Name = "pnlErrorDisplay"
        Me.pnlErrorDisplay.Size = New System.Drawing.Size(240, 320)
        'txtErrorDisplay
        Me.txtErrorDisplay.Location = New System.Drawing.Point(4, 3)
        Me.txtErrorDisplay.Multiline = True
        Me.txtErrorDisplay.Name = "txtErrorDisplay"
        Me.txtErrorDisplay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrorDisplay.Size = New System.Drawing.Size(232, 280)
        Me.txtErrorDisplay.TabIndex = 61
        'btnCloseErrors
        Me.btnCloseErrors.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseErrors.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCloseErrors.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnCloseErrors.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnCloseErrors.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnCloseErrors.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnCloseErrors.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnCloseErrors.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnCloseErrors.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnCloseErrors.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnCloseErrors.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnCloseErrors.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnCloseErrors.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnCloseErrors.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnCloseErrors.ImageDesignerIcon = CType(resources.GetObject("btnCloseErrors.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnCloseErrors.ImageResxIcon = "Close16.png"
        Me.btnCloseErrors.Location = New System.Drawing.Point(4, 289)
        Me.btnCloseErrors.Name = "btnCloseErrors"
        Me.btnCloseErrors.Opacity = CType(150, Byte)
        Me.btnCloseErrors.Size = New System.Drawing.Size(233, 28)
        Me.btnCloseErrors.TabIndex = 60
        Me.btnCloseErrors.Text = "Close"
        'pnlBinDetails
        Me.pnlBinDetails.Controls.Add(Me.lblBinCount)
        Me.pnlBinDetails.Controls.Add(Me.btnBack4)
        Me.pnlBinDetails.Controls.Add(Me.btnNext4)
        Me.pnlBinDetails.Controls.Add(Me.btnDeleteBin)
        Me.pnlBinDetails.Controls.Add(Me.TLabel20)
        Me.pnlBinDetails.Controls.Add(Me.tlCurerentBins)
        Me.pnlBinDetails.Controls.Add(Me.TLabel15)
        Me.pnlBinDetails.EnableDoubleBuffering = True
        Me.pnlBinDetails.Location = New System.Drawing.Point(984, 0)
        Me.pnlBinDetails.Name = "pnlBinDetails"
        Me.pnlBinDetails.Size = New System.Drawing.Size(240, 320)
        'lblBinCount
        Me.lblBinCount.BackColorOpacity = CType(0, Byte)
        Me.lblBinCount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBinCount.Location = New System.Drawing.Point(127, 255)
        Me.lblBinCount.MarginLeftRight = 0
        Me.lblBinCount.MarginTopBottom = 0
        Me.lblBinCount.Name = "lblBinCount"
        Me.lblBinCount.Size = New System.Drawing.Size(107, 19)
        Me.lblBinCount.TabIndex = 63
        Me.lblBinCount.Text = ""
        'btnBack4
        Me.btnBack4.BackColor = System.Drawing.Color.Transparent
        Me.btnBack4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack4.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnBack4.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnBack4.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack4.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack4.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnBack4.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnBack4.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnBack4.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack4.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnBack4.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack4.ImageDesignerIcon = CType(resources.GetObject("btnBack4.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack4.ImageResxIcon = "Back16.png"
        Me.btnBack4.Location = New System.Drawing.Point(4, 289)
        Me.btnBack4.Name = "btnBack4"
        Me.btnBack4.Opacity = CType(150, Byte)
        Me.btnBack4.Size = New System.Drawing.Size(112, 28)
        Me.btnBack4.TabIndex = 62
        Me.btnBack4.Text = "Back"
        'btnNext4
        Me.btnNext4.BackColor = System.Drawing.Color.Transparent
        Me.btnNext4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext4.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNext4.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext4.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext4.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNext4.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext4.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext4.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext4.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext4.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNext4.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext4.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext4.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNext4.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnNext4.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext4.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext4.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnNext4.IconPosition = New System.Drawing.Point(92, 5)
        Me.btnNext4.ImageDesignerIcon = CType(resources.GetObject("btnNext4.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext4.ImageResxIcon = "Next16.png"
        Me.btnNext4.Location = New System.Drawing.Point(122, 289)
        Me.btnNext4.Name = "btnNext4"
        Me.btnNext4.Opacity = CType(150, Byte)
        Me.btnNext4.Size = New System.Drawing.Size(112, 28)
        Me.btnNext4.TabIndex = 61
        Me.btnNext4.Text = "Next"
        'TLabel20
        Me.TLabel20.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel20.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel20.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel20.Location = New System.Drawing.Point(0, -2)
        Me.TLabel20.MarginLeftRight = 0
        Me.TLabel20.MarginTopBottom = 0
        Me.TLabel20.Name = "TLabel20"
        Me.TLabel20.Size = New System.Drawing.Size(240, 21)
        Me.TLabel20.TabIndex = 21
        Me.TLabel20.Text = "Bin Details"
        Me.TLabel20.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel20.TextAlignVertical = System.Drawing.StringAlignment.Center
        'pnlComments
        Me.pnlComments.Controls.Add(Me.TLabel35)
        Me.pnlComments.Controls.Add(Me.txtTemperature)
        Me.pnlComments.Controls.Add(Me.TLabel34)
        Me.pnlComments.Controls.Add(Me.cmbBinLot)
        Me.pnlComments.Controls.Add(Me.TLabel19)
        Me.pnlComments.Controls.Add(Me.chkProblemLoad)
        Me.pnlComments.Controls.Add(Me.txtComment)
        Me.pnlComments.Controls.Add(Me.TLabel18)
        Me.pnlComments.Controls.Add(Me.btnBack5)
        Me.pnlComments.Controls.Add(Me.btnNext5)
        Me.pnlComments.Controls.Add(Me.TLabel16)
        Me.pnlComments.Controls.Add(Me.tlEndOfMA)
        Me.pnlComments.Controls.Add(Me.TLabel17)
        Me.pnlComments.EnableDoubleBuffering = True
        Me.pnlComments.Location = New System.Drawing.Point(1230, 0)
        Me.pnlComments.Name = "pnlComments"
        Me.pnlComments.Size = New System.Drawing.Size(240, 320)
        'TLabel35
        Me.TLabel35.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel35.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel35.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel35.Location = New System.Drawing.Point(0, 165)
        Me.TLabel35.MarginLeftRight = 0
        Me.TLabel35.MarginTopBottom = 0
        Me.TLabel35.Name = "TLabel35"
        Me.TLabel35.Size = New System.Drawing.Size(240, 21)
        Me.TLabel35.TabIndex = 70
        Me.TLabel35.Text = "Problem Load"
        Me.TLabel35.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel35.TextAlignVertical = System.Drawing.StringAlignment.Center
        'txtTemperature
        Me.txtTemperature.Location = New System.Drawing.Point(192, 138)
        Me.txtTemperature.Name = "txtTemperature"
        Me.txtTemperature.ShadowText = ""
        Me.txtTemperature.Size = New System.Drawing.Size(42, 23)
        Me.txtTemperature.TabIndex = 69
        'TLabel34
        Me.TLabel34.BackColorOpacity = CType(0, Byte)
        Me.TLabel34.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel34.Location = New System.Drawing.Point(144, 142)
        Me.TLabel34.MarginLeftRight = 0
        Me.TLabel34.MarginTopBottom = 0
        Me.TLabel34.Name = "TLabel34"
        Me.TLabel34.Size = New System.Drawing.Size(42, 19)
        Me.TLabel34.TabIndex = 68
        Me.TLabel34.Text = "Temp."
        'cmbBinLot
        Me.cmbBinLot.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbBinLot.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmbBinLot.CursorGradientBackground.[Color2] = System.Drawing.Color.Empty
        Me.cmbBinLot.CursorGradientBackground.[Color3] = System.Drawing.Color.Empty
        Me.cmbBinLot.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmbBinLot.CursorRadius = 0
        Me.cmbBinLot.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbBinLot.Location = New System.Drawing.Point(66, 140)
        Me.cmbBinLot.Name = "cmbBinLot"
        Me.cmbBinLot.SelectedItemIndex = 0
        Me.cmbBinLot.Size = New System.Drawing.Size(72, 21)
        Me.cmbBinLot.TabIndex = 67
        'TLabel19
        Me.TLabel19.BackColorOpacity = CType(0, Byte)
        Me.TLabel19.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel19.Location = New System.Drawing.Point(4, 142)
        Me.TLabel19.MarginLeftRight = 0
        Me.TLabel19.MarginTopBottom = 0
        Me.TLabel19.Name = "TLabel19"
        Me.TLabel19.Size = New System.Drawing.Size(119, 19)
        Me.TLabel19.TabIndex = 66
        Me.TLabel19.Text = "Bin Lot"
        'chkProblemLoad
        Me.chkProblemLoad.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.chkProblemLoad.Location = New System.Drawing.Point(3, 188)
        Me.chkProblemLoad.Name = "chkProblemLoad"
        Me.chkProblemLoad.Size = New System.Drawing.Size(230, 19)
        Me.chkProblemLoad.TabIndex = 65
        Me.chkProblemLoad.Text = "Load Needs Fixing At Server"
        'txtComment
        Me.txtComment.Location = New System.Drawing.Point(4, 213)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(232, 39)
        Me.txtComment.TabIndex = 64
        'TLabel18
        Me.TLabel18.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel18.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel18.Location = New System.Drawing.Point(0, 115)
        Me.TLabel18.MarginLeftRight = 0
        Me.TLabel18.MarginTopBottom = 0
        Me.TLabel18.Name = "TLabel18"
        Me.TLabel18.Size = New System.Drawing.Size(240, 21)
        Me.TLabel18.TabIndex = 63
        Me.TLabel18.Text = "Bin Lot Temperatures"
        Me.TLabel18.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel18.TextAlignVertical = System.Drawing.StringAlignment.Center
        'btnBack5
        Me.btnBack5.BackColor = System.Drawing.Color.Transparent
        Me.btnBack5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBack5.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnBack5.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack5.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack5.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnBack5.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnBack5.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack5.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnBack5.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnBack5.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnBack5.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack5.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack5.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnBack5.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnBack5.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnBack5.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnBack5.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnBack5.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBack5.ImageDesignerIcon = CType(resources.GetObject("btnBack5.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBack5.ImageResxIcon = "Back16.png"
        Me.btnBack5.Location = New System.Drawing.Point(4, 255)
        Me.btnBack5.Name = "btnBack5"
        Me.btnBack5.Opacity = CType(150, Byte)
        Me.btnBack5.Size = New System.Drawing.Size(112, 28)
        Me.btnBack5.TabIndex = 62
        Me.btnBack5.Text = "Back"
        'btnNext5
        Me.btnNext5.BackColor = System.Drawing.Color.Transparent
        Me.btnNext5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNext5.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNext5.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext5.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext5.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNext5.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnNext5.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext5.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnNext5.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnNext5.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.btnNext5.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext5.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext5.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.btnNext5.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.btnNext5.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.btnNext5.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.btnNext5.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.btnNext5.IconPosition = New System.Drawing.Point(92, 5)
        Me.btnNext5.ImageDesignerIcon = CType(resources.GetObject("btnNext5.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext5.ImageResxIcon = "Next16.png"
        Me.btnNext5.Location = New System.Drawing.Point(122, 255)
        Me.btnNext5.Name = "btnNext5"
        Me.btnNext5.Opacity = CType(150, Byte)
        Me.btnNext5.Size = New System.Drawing.Size(112, 28)
        Me.btnNext5.TabIndex = 61
        Me.btnNext5.Text = "Next"
        'TLabel16
        Me.TLabel16.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel16.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel16.Location = New System.Drawing.Point(0, -2)
        Me.TLabel16.MarginLeftRight = 0
        Me.TLabel16.MarginTopBottom = 0
        Me.TLabel16.Name = "TLabel16"
        Me.TLabel16.Size = New System.Drawing.Size(240, 21)
        Me.TLabel16.TabIndex = 21
        Me.TLabel16.Text = "End Of Maturity Area"
        Me.TLabel16.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel16.TextAlignVertical = System.Drawing.StringAlignment.Center
        'tlEndOfMA
        Me.tlEndOfMA.AllRowsCount = 0
        Me.tlEndOfMA.BackgroundStartColor = System.Drawing.Color.Honeydew
        Me.tlEndOfMA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlEndOfMA.CursorGradientBackground.[Color1] = System.Drawing.Color.Honeydew
        Me.tlEndOfMA.CursorGradientBackground.[Color2] = System.Drawing.Color.LightGreen
        Me.tlEndOfMA.CursorGradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.tlEndOfMA.CursorGradientBackground.[Color4] = System.Drawing.Color.DarkGreen
        Me.tlEndOfMA.Location = New System.Drawing.Point(3, 43)
        Me.tlEndOfMA.MouseMoveTimeThresholdQVGA = 330
        Me.tlEndOfMA.MouseMoveTimeThresholdVGA = 280
        Me.tlEndOfMA.Name = "tlEndOfMA"
        TextItemStyle17.Alignment = EvreRex.Alignment.MiddleLeft
        TextItemStyle17.DisplayMember = "BinLot"
        TextItemStyle17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle17.Name = "Bin Lot"
        TextItemStyle18.Alignment = EvreRex.Alignment.MiddleCenter
        TextItemStyle18.DisplayMember = "BinTemperature"
        TextItemStyle18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle18.Name = "Temperature"
        CheckBoxItemStyle1.Alignment = EvreRex.Alignment.MiddleRight
        CheckBoxItemStyle1.DisplayMember = "EndOfMA"
        CheckBoxItemStyle1.ImageIndexUnChecked = CType(2, Short)
        CheckBoxItemStyle1.Name = "EndOFMaturityArea"
        CheckBoxItemStyle1.TImageList = Me.TImageList1
        Row1_2.ItemStyles.Add(TextItemStyle17)
        Row1_2.ItemStyles.Add(TextItemStyle18)
        Row1_2.ItemStyles.Add(CheckBoxItemStyle1)
        Row1_2.Name = "NormalRow"
        Row1_2.RowHeight = 20
        Row1_2.ShowCursorInDesigner = True
        TextItemStyle19.Alignment = EvreRex.Alignment.MiddleLeft
        TextItemStyle19.DisplayMember = "BinLot"
        TextItemStyle19.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle19.Name = "Bin Lot"
        TextItemStyle20.Alignment = EvreRex.Alignment.MiddleCenter
        TextItemStyle20.DisplayMember = "BinTemperature"
        TextItemStyle20.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle20.Name = "Temperature"
        CheckBoxItemStyle2.Alignment = EvreRex.Alignment.MiddleRight
        CheckBoxItemStyle2.DisplayMember = "EndOfMA"
        CheckBoxItemStyle2.ImageIndexUnChecked = CType(2, Short)
        CheckBoxItemStyle2.Name = "EndOFMaturityArea"
        CheckBoxItemStyle2.TImageList = Me.TImageList1
        Row1_3.ItemStyles.Add(TextItemStyle19)
        Row1_3.ItemStyles.Add(TextItemStyle20)
        Row1_3.ItemStyles.Add(CheckBoxItemStyle2)
        Row1_3.Name = "SelectedRow"
        Row1_3.RowHeight = 20
        Me.tlEndOfMA.RowStyles.Add(Row1_2)
        Me.tlEndOfMA.RowStyles.Add(Row1_3)
        Me.tlEndOfMA.ScrollBarValue = 0
        Me.tlEndOfMA.SelectedIndex = 0
        Me.tlEndOfMA.Size = New System.Drawing.Size(234, 66)
        Me.tlEndOfMA.TabIndex = 58
        Me.tlEndOfMA.UseGradientCursor = False
        'TLabel17
        Me.TLabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel17.BackColorOpacity = CType(255, Byte)
        Me.TLabel17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel17.ForeColor = System.Drawing.Color.White
        Me.TLabel17.Location = New System.Drawing.Point(3, 23)
        Me.TLabel17.MarginLeftRight = 0
        Me.TLabel17.MarginTopBottom = 0
        Me.TLabel17.Name = "TLabel17"
        Me.TLabel17.Size = New System.Drawing.Size(233, 21)
        Me.TLabel17.TabIndex = 54
        Me.TLabel17.Text = " Bin Lot       Temperature   End Of MA  "
        Me.TLabel17.TextAlignVertical = System.Drawing.StringAlignment.Center
        'TPanel1
        Me.TPanel1.Controls.Add(Me.TVistaButton3)
        Me.TPanel1.Controls.Add(Me.TVistaButton4)
        Me.TPanel1.Controls.Add(Me.TVistaButton5)
        Me.TPanel1.Controls.Add(Me.TVistaButton1)
        Me.TPanel1.Controls.Add(Me.TVistaButton2)
        Me.TPanel1.Controls.Add(Me.TLabel25)
        Me.TPanel1.Controls.Add(Me.RoundTextBox2)
        Me.TPanel1.Controls.Add(Me.RoundComboBox1)
        Me.TPanel1.Controls.Add(Me.TLabel21)
        Me.TPanel1.Controls.Add(Me.IWheel1)
        Me.TPanel1.Controls.Add(Me.TLabel22)
        Me.TPanel1.Controls.Add(Me.TLabel24)
        Me.TPanel1.Controls.Add(Me.RoundTextBox1)
        Me.TPanel1.Controls.Add(Me.TLabel23)
        Me.TPanel1.EnableDoubleBuffering = True
        Me.TPanel1.Location = New System.Drawing.Point(0, 325)
        Me.TPanel1.Name = "TPanel1"
        Me.TPanel1.Size = New System.Drawing.Size(321, 238)
        'TVistaButton3
        Me.TVistaButton3.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton3.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton3.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton3.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton3.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton3.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton3.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton3.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton3.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton3.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton3.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton3.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton3.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton3.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton3.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton3.ImageDesignerIcon = CType(resources.GetObject("TVistaButton3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton3.ImageResxIcon = "New16.png"
        Me.TVistaButton3.Location = New System.Drawing.Point(110, 179)
        Me.TVistaButton3.Name = "TVistaButton3"
        Me.TVistaButton3.Opacity = CType(150, Byte)
        Me.TVistaButton3.Size = New System.Drawing.Size(100, 28)
        Me.TVistaButton3.TabIndex = 51
        Me.TVistaButton3.Text = "New"
        'TVistaButton4
        Me.TVistaButton4.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton4.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton4.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton4.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton4.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton4.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton4.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton4.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton4.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton4.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton4.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton4.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton4.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton4.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton4.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton4.ImageDesignerIcon = CType(resources.GetObject("TVistaButton4.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton4.ImageResxIcon = "Close16.png"
        Me.TVistaButton4.Location = New System.Drawing.Point(4, 179)
        Me.TVistaButton4.Name = "TVistaButton4"
        Me.TVistaButton4.Opacity = CType(150, Byte)
        Me.TVistaButton4.Size = New System.Drawing.Size(100, 28)
        Me.TVistaButton4.TabIndex = 50
        Me.TVistaButton4.Text = "Close"
        'TVistaButton5
        Me.TVistaButton5.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton5.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton5.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton5.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton5.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton5.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton5.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton5.IconPosition = New System.Drawing.Point(80, 5)
        Me.TVistaButton5.ImageDesignerIcon = CType(resources.GetObject("TVistaButton5.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton5.ImageResxIcon = "Next16.png"
        Me.TVistaButton5.Location = New System.Drawing.Point(214, 179)
        Me.TVistaButton5.Name = "TVistaButton5"
        Me.TVistaButton5.Opacity = CType(150, Byte)
        Me.TVistaButton5.Size = New System.Drawing.Size(100, 28)
        Me.TVistaButton5.TabIndex = 49
        Me.TVistaButton5.Text = "Next"
        'TVistaButton1
        Me.TVistaButton1.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton1.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton1.GradientBackground.[Color2] = System.Drawing.Color.LightGreen
        Me.TVistaButton1.GradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.TVistaButton1.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton1.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton1.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton1.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton1.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton1.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton1.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton1.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton1.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LightGreen
        Me.TVistaButton1.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton1.IconPosition = New System.Drawing.Point(10, 10)
        Me.TVistaButton1.ImageDesignerIcon = CType(resources.GetObject("TVistaButton1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton1.ImageResxIcon = "Minus16.png"
        Me.TVistaButton1.Location = New System.Drawing.Point(278, 102)
        Me.TVistaButton1.Name = "TVistaButton1"
        Me.TVistaButton1.Opacity = CType(200, Byte)
        Me.TVistaButton1.Size = New System.Drawing.Size(36, 36)
        Me.TVistaButton1.TabIndex = 48
        Me.TVistaButton1.Text = ""
        'TVistaButton2
        Me.TVistaButton2.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton2.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton2.GradientBackground.[Color2] = System.Drawing.Color.LightGreen
        Me.TVistaButton2.GradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.TVistaButton2.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton2.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton2.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton2.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton2.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton2.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton2.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton2.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton2.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LightGreen
        Me.TVistaButton2.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton2.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton2.IconPosition = New System.Drawing.Point(10, 10)
        Me.TVistaButton2.ImageDesignerIcon = CType(resources.GetObject("TVistaButton2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton2.ImageResxIcon = "New16.png"
        Me.TVistaButton2.Location = New System.Drawing.Point(240, 102)
        Me.TVistaButton2.Name = "TVistaButton2"
        Me.TVistaButton2.Opacity = CType(200, Byte)
        Me.TVistaButton2.Size = New System.Drawing.Size(36, 36)
        Me.TVistaButton2.TabIndex = 47
        Me.TVistaButton2.Text = ""
        'TLabel25
        Me.TLabel25.BackColorOpacity = CType(0, Byte)
        Me.TLabel25.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel25.Location = New System.Drawing.Point(250, 25)
        Me.TLabel25.MarginLeftRight = 0
        Me.TLabel25.MarginTopBottom = 0
        Me.TLabel25.Name = "TLabel25"
        Me.TLabel25.Size = New System.Drawing.Size(68, 39)
        Me.TLabel25.TabIndex = 46
        Me.TLabel25.Text = "Expected Quantity"
        'RoundTextBox2
        Me.RoundTextBox2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RoundTextBox2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.RoundTextBox2.Location = New System.Drawing.Point(265, 68)
        Me.RoundTextBox2.Name = "RoundTextBox2"
        Me.RoundTextBox2.NumericInputOnly = True
        Me.RoundTextBox2.ShadowText = ""
        Me.RoundTextBox2.Size = New System.Drawing.Size(32, 28)
        Me.RoundTextBox2.TabIndex = 45
        Me.RoundTextBox2.Text = "32"
        'RoundComboBox1
        Me.RoundComboBox1.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.RoundComboBox1.CursorGradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.RoundComboBox1.CursorGradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.RoundComboBox1.CursorGradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.RoundComboBox1.CursorGradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.RoundComboBox1.CursorRadius = 0
        Me.RoundComboBox1.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.RoundComboBox1.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.RoundComboBox1.Location = New System.Drawing.Point(113, 54)
        Me.RoundComboBox1.Name = "RoundComboBox1"
        Me.RoundComboBox1.RowHeight = 30
        Me.RoundComboBox1.SelectedItemIndex = 0
        Me.RoundComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.RoundComboBox1.TabIndex = 38
        'TLabel21
        Me.TLabel21.BackColorOpacity = CType(0, Byte)
        Me.TLabel21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel21.Location = New System.Drawing.Point(3, 81)
        Me.TLabel21.MarginLeftRight = 0
        Me.TLabel21.MarginTopBottom = 0
        Me.TLabel21.Name = "TLabel21"
        Me.TLabel21.Size = New System.Drawing.Size(107, 15)
        Me.TLabel21.TabIndex = 37
        Me.TLabel21.Text = "Received Date"
        'IWheel1
        Me.IWheel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.IWheel1.CursorOpacity = 60
        TextCylinder5.ContinuousList = True
        TextCylinder5.Name = "Month"
        TextCylinder5.SelectedIndex = 11
        TextCylinder5.Strings = New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
        TextCylinder6.ContinuousList = True
        TextCylinder6.Name = "Day"
        TextCylinder6.SelectedIndex = 30
        TextCylinder6.Strings = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"}
        Me.IWheel1.Cylinders.Add(TextCylinder5)
        Me.IWheel1.Cylinders.Add(TextCylinder6)
        Me.IWheel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IWheel1.Location = New System.Drawing.Point(113, 81)
        Distance2.Quantity = 10
        Distance2.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins3.Bottom = Distance2
        Distance12.Quantity = 10
        Distance12.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins3.Left = Distance12
        Distance15.Quantity = 10
        Distance15.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins3.Right = Distance15
        Distance16.Quantity = 10
        Distance16.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins3.Top = Distance16
        Me.IWheel1.Margins = Margins3
        Me.IWheel1.Name = "IWheel1"
        Me.IWheel1.ShadowColor = System.Drawing.SystemColors.Control
        Me.IWheel1.Size = New System.Drawing.Size(121, 92)
        Me.IWheel1.TabIndex = 36
        Me.IWheel1.VisibleItems = 3
        'TLabel22
        Me.TLabel22.BackColorOpacity = CType(0, Byte)
        Me.TLabel22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel22.Location = New System.Drawing.Point(3, 54)
        Me.TLabel22.MarginLeftRight = 0
        Me.TLabel22.MarginTopBottom = 0
        Me.TLabel22.Name = "TLabel22"
        Me.TLabel22.Size = New System.Drawing.Size(107, 19)
        Me.TLabel22.TabIndex = 35
        Me.TLabel22.Text = "Truck Company"
        'TLabel24
        Me.TLabel24.BackColorOpacity = CType(0, Byte)
        Me.TLabel24.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel24.Location = New System.Drawing.Point(4, 25)
        Me.TLabel24.MarginLeftRight = 0
        Me.TLabel24.MarginTopBottom = 0
        Me.TLabel24.Name = "TLabel24"
        Me.TLabel24.Size = New System.Drawing.Size(108, 19)
        Me.TLabel24.TabIndex = 34
        Me.TLabel24.Text = "Docket Number"
        'RoundTextBox1
        Me.RoundTextBox1.Location = New System.Drawing.Point(115, 25)
        Me.RoundTextBox1.Name = "RoundTextBox1"
        Me.RoundTextBox1.Size = New System.Drawing.Size(120, 23)
        Me.RoundTextBox1.TabIndex = 33
        'TLabel23
        Me.TLabel23.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel23.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel23.Location = New System.Drawing.Point(0, -2)
        Me.TLabel23.MarginLeftRight = 0
        Me.TLabel23.MarginTopBottom = 0
        Me.TLabel23.Name = "TLabel23"
        Me.TLabel23.Size = New System.Drawing.Size(321, 21)
        Me.TLabel23.TabIndex = 21
        Me.TLabel23.Text = "End Of Maturity Area"
        Me.TLabel23.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel23.TextAlignVertical = System.Drawing.StringAlignment.Center
        'TPanel2
        Me.TPanel2.Controls.Add(Me.TLabel33)
        Me.TPanel2.Controls.Add(Me.RoundComboBox4)
        Me.TPanel2.Controls.Add(Me.TLabel29)
        Me.TPanel2.Controls.Add(Me.RoundComboBox5)
        Me.TPanel2.Controls.Add(Me.TLabel32)
        Me.TPanel2.Controls.Add(Me.TLabel31)
        Me.TPanel2.Controls.Add(Me.IWheel2)
        Me.TPanel2.Controls.Add(Me.RoundTextBox3)
        Me.TPanel2.Controls.Add(Me.TVistaButton6)
        Me.TPanel2.Controls.Add(Me.TVistaButton7)
        Me.TPanel2.Controls.Add(Me.RoundComboBox2)
        Me.TPanel2.Controls.Add(Me.RoundComboBox3)
        Me.TPanel2.Controls.Add(Me.TLabel26)
        Me.TPanel2.Controls.Add(Me.TLabel27)
        Me.TPanel2.Controls.Add(Me.TouchList1)
        Me.TPanel2.Controls.Add(Me.TLabel28)
        Me.TPanel2.Controls.Add(Me.ProgressBar1)
        Me.TPanel2.Controls.Add(Me.TLabel30)
        Me.TPanel2.EnableDoubleBuffering = True
        Me.TPanel2.Location = New System.Drawing.Point(327, 326)
        Me.TPanel2.Name = "TPanel2"
        Me.TPanel2.Size = New System.Drawing.Size(321, 238)
        'TLabel33
        Me.TLabel33.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel33.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel33.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel33.Location = New System.Drawing.Point(3, 98)
        Me.TLabel33.MarginLeftRight = 0
        Me.TLabel33.MarginTopBottom = 0
        Me.TLabel33.Name = "TLabel33"
        Me.TLabel33.Size = New System.Drawing.Size(202, 23)
        Me.TLabel33.TabIndex = 82
        Me.TLabel33.Text = "Bin Details"
        Me.TLabel33.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel33.TextAlignVertical = System.Drawing.StringAlignment.Center
        'RoundComboBox4
        Me.RoundComboBox4.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.RoundComboBox4.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.RoundComboBox4.CursorGradientBackground.[Color2] = System.Drawing.Color.Empty
        Me.RoundComboBox4.CursorGradientBackground.[Color3] = System.Drawing.Color.Empty
        Me.RoundComboBox4.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.RoundComboBox4.CursorRadius = 0
        Me.RoundComboBox4.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.RoundComboBox4.Location = New System.Drawing.Point(128, 146)
        Me.RoundComboBox4.Name = "RoundComboBox4"
        Me.RoundComboBox4.SelectedItemIndex = 0
        Me.RoundComboBox4.Size = New System.Drawing.Size(77, 21)
        Me.RoundComboBox4.TabIndex = 81
        'TLabel29
        Me.TLabel29.BackColorOpacity = CType(0, Byte)
        Me.TLabel29.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel29.Location = New System.Drawing.Point(128, 127)
        Me.TLabel29.MarginLeftRight = 0
        Me.TLabel29.MarginTopBottom = 0
        Me.TLabel29.Name = "TLabel29"
        Me.TLabel29.Size = New System.Drawing.Size(60, 19)
        Me.TLabel29.TabIndex = 80
        Me.TLabel29.Text = "Bin Type"
        'RoundComboBox5
        Me.RoundComboBox5.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.RoundComboBox5.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.RoundComboBox5.CursorGradientBackground.[Color2] = System.Drawing.Color.Empty
        Me.RoundComboBox5.CursorGradientBackground.[Color3] = System.Drawing.Color.Empty
        Me.RoundComboBox5.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.RoundComboBox5.CursorRadius = 0
        Me.RoundComboBox5.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.RoundComboBox5.Location = New System.Drawing.Point(3, 146)
        Me.RoundComboBox5.Name = "RoundComboBox5"
        Me.RoundComboBox5.SelectedItemIndex = 0
        Me.RoundComboBox5.Size = New System.Drawing.Size(119, 21)
        Me.RoundComboBox5.TabIndex = 79
        'TLabel32
        Me.TLabel32.BackColorOpacity = CType(0, Byte)
        Me.TLabel32.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel32.Location = New System.Drawing.Point(3, 127)
        Me.TLabel32.MarginLeftRight = 0
        Me.TLabel32.MarginTopBottom = 0
        Me.TLabel32.Name = "TLabel32"
        Me.TLabel32.Size = New System.Drawing.Size(126, 19)
        Me.TLabel32.TabIndex = 78
        Me.TLabel32.Text = "Harvest Contractor"
        'TLabel31
        Me.TLabel31.BackColorOpacity = CType(0, Byte)
        Me.TLabel31.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel31.Location = New System.Drawing.Point(211, 101)
        Me.TLabel31.MarginLeftRight = 0
        Me.TLabel31.MarginTopBottom = 0
        Me.TLabel31.Name = "TLabel31"
        Me.TLabel31.Size = New System.Drawing.Size(93, 15)
        Me.TLabel31.TabIndex = 77
        Me.TLabel31.Text = "Harvest Date"
        'IWheel2
        Me.IWheel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IWheel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IWheel2.CursorOpacity = 60
        TextCylinder7.ContinuousList = True
        TextCylinder7.Name = "Month"
        TextCylinder7.SelectedIndex = 11
        TextCylinder7.Strings = New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
        TextCylinder7.Width = 40
        TextCylinder8.ContinuousList = True
        TextCylinder8.Name = "Day"
        TextCylinder8.SelectedIndex = 30
        TextCylinder8.Strings = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"}
        TextCylinder8.Width = 40
        Me.IWheel2.Cylinders.Add(TextCylinder7)
        Me.IWheel2.Cylinders.Add(TextCylinder8)
        Me.IWheel2.Location = New System.Drawing.Point(211, 122)
        Distance18.Quantity = 10
        Distance18.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins4.Bottom = Distance18
        Distance19.Quantity = 10
        Distance19.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins4.Left = Distance19
        Distance20.Quantity = 10
        Distance20.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins4.Right = Distance20
        Distance21.Quantity = 10
        Distance21.Unit = EvreRex.iWheel.DistanceUnits.DistancePixel
        Margins4.Top = Distance21
        Me.IWheel2.Margins = Margins4
        Me.IWheel2.Name = "IWheel2"
        Me.IWheel2.Size = New System.Drawing.Size(107, 79)
        Me.IWheel2.TabIndex = 76
        Me.IWheel2.VisibleItems = 3
        'RoundTextBox3
        Me.RoundTextBox3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.RoundTextBox3.Location = New System.Drawing.Point(3, 173)
        Me.RoundTextBox3.Name = "RoundTextBox3"
        Me.RoundTextBox3.ShadowText = ""
        Me.RoundTextBox3.Size = New System.Drawing.Size(202, 28)
        Me.RoundTextBox3.TabIndex = 74
        'TVistaButton6
        Me.TVistaButton6.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton6.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton6.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton6.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton6.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton6.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton6.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton6.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton6.ImageDesignerIcon = CType(resources.GetObject("TVistaButton6.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton6.ImageResxIcon = "Back16.png"
        Me.TVistaButton6.Location = New System.Drawing.Point(3, 205)
        Me.TVistaButton6.Name = "TVistaButton6"
        Me.TVistaButton6.Opacity = CType(150, Byte)
        Me.TVistaButton6.Size = New System.Drawing.Size(156, 28)
        Me.TVistaButton6.TabIndex = 73
        Me.TVistaButton6.Text = "Back"
        'TVistaButton7
        Me.TVistaButton7.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton7.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton7.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton7.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton7.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton7.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton7.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton7.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton7.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton7.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton7.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton7.IconPosition = New System.Drawing.Point(92, 5)
        Me.TVistaButton7.ImageDesignerIcon = CType(resources.GetObject("TVistaButton7.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton7.ImageResxIcon = "Next16.png"
        Me.TVistaButton7.Location = New System.Drawing.Point(165, 205)
        Me.TVistaButton7.Name = "TVistaButton7"
        Me.TVistaButton7.Opacity = CType(150, Byte)
        Me.TVistaButton7.Size = New System.Drawing.Size(153, 28)
        Me.TVistaButton7.TabIndex = 72
        Me.TVistaButton7.Text = "Next"
        'RoundComboBox2
        Me.RoundComboBox2.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.RoundComboBox2.CursorGradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.RoundComboBox2.CursorGradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.RoundComboBox2.CursorGradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.RoundComboBox2.CursorGradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.RoundComboBox2.CursorRadius = 0
        Me.RoundComboBox2.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.RoundComboBox2.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.RoundComboBox2.Location = New System.Drawing.Point(5, 43)
        Me.RoundComboBox2.Name = "RoundComboBox2"
        Me.RoundComboBox2.RowHeight = 30
        Me.RoundComboBox2.SelectedItemIndex = 0
        Me.RoundComboBox2.Size = New System.Drawing.Size(132, 21)
        Me.RoundComboBox2.TabIndex = 71
        'RoundComboBox3
        Me.RoundComboBox3.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.RoundComboBox3.CursorGradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.RoundComboBox3.CursorGradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.RoundComboBox3.CursorGradientBackground.[Color3] = System.Drawing.Color.LightGreen
        Me.RoundComboBox3.CursorGradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.RoundComboBox3.CursorRadius = 0
        Me.RoundComboBox3.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.RoundComboBox3.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.RoundComboBox3.Location = New System.Drawing.Point(143, 43)
        Me.RoundComboBox3.Name = "RoundComboBox3"
        Me.RoundComboBox3.RowHeight = 30
        Me.RoundComboBox3.SelectedItemIndex = 0
        Me.RoundComboBox3.Size = New System.Drawing.Size(84, 21)
        Me.RoundComboBox3.TabIndex = 70
        'TLabel26
        Me.TLabel26.BackColorOpacity = CType(0, Byte)
        Me.TLabel26.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel26.Location = New System.Drawing.Point(143, 25)
        Me.TLabel26.MarginLeftRight = 0
        Me.TLabel26.MarginTopBottom = 0
        Me.TLabel26.Name = "TLabel26"
        Me.TLabel26.Size = New System.Drawing.Size(73, 19)
        Me.TLabel26.TabIndex = 69
        Me.TLabel26.Text = "Row  "
        'TLabel27
        Me.TLabel27.BackColorOpacity = CType(0, Byte)
        Me.TLabel27.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel27.Location = New System.Drawing.Point(3, 25)
        Me.TLabel27.MarginLeftRight = 0
        Me.TLabel27.MarginTopBottom = 0
        Me.TLabel27.Name = "TLabel27"
        Me.TLabel27.Size = New System.Drawing.Size(107, 19)
        Me.TLabel27.TabIndex = 68
        Me.TLabel27.Text = "Room  "
        'TouchList1
        Me.TouchList1.AllRowsCount = 0
        Me.TouchList1.BackgroundStartColor = System.Drawing.Color.Honeydew
        Me.TouchList1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TouchList1.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.TouchList1.CursorGradientBackground.[Color2] = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TouchList1.CursorGradientBackground.[Color3] = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TouchList1.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.TouchList1.Location = New System.Drawing.Point(233, 36)
        Me.TouchList1.MouseMoveTimeThresholdQVGA = 330
        Me.TouchList1.MouseMoveTimeThresholdVGA = 280
        Me.TouchList1.Name = "TouchList1"
        TextItemStyle21.Alignment = EvreRex.Alignment.MiddleLeft
        TextItemStyle21.DisplayMember = "LotNumber"
        TextItemStyle21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle21.Name = "LotNumber"
        TextItemStyle22.Alignment = EvreRex.Alignment.MiddleRight
        TextItemStyle22.DisplayMember = "Count"
        TextItemStyle22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle22.Name = "Count"
        Row_3.ItemStyles.Add(TextItemStyle21)
        Row_3.ItemStyles.Add(TextItemStyle22)
        Row_3.Name = "NormalRow"
        Row_3.RowHeight = 20
        Row_3.ShowCursorInDesigner = True
        TextItemStyle23.Alignment = EvreRex.Alignment.MiddleLeft
        TextItemStyle23.DisplayMember = "LotNumber"
        TextItemStyle23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle23.Name = "LotNumber"
        TextItemStyle24.Alignment = EvreRex.Alignment.MiddleRight
        TextItemStyle24.DisplayMember = "Count"
        TextItemStyle24.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextItemStyle24.Name = "Count"
        Row_4.ItemStyles.Add(TextItemStyle23)
        Row_4.ItemStyles.Add(TextItemStyle24)
        Row_4.Name = "SelectedRow"
        Row_4.RowHeight = 20
        Me.TouchList1.RowStyles.Add(Row_3)
        Me.TouchList1.RowStyles.Add(Row_4)
        Me.TouchList1.ScrollBarValue = 0
        Me.TouchList1.SelectedIndex = 0
        Me.TouchList1.Size = New System.Drawing.Size(85, 59)
        Me.TouchList1.TabIndex = 67
        Me.TouchList1.UseGradientCursor = False
        'TLabel28
        Me.TLabel28.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel28.BackColorOpacity = CType(255, Byte)
        Me.TLabel28.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel28.ForeColor = System.Drawing.Color.White
        Me.TLabel28.Location = New System.Drawing.Point(233, 20)
        Me.TLabel28.MarginLeftRight = 0
        Me.TLabel28.MarginTopBottom = 0
        Me.TLabel28.Name = "TLabel28"
        Me.TLabel28.Size = New System.Drawing.Size(85, 21)
        Me.TLabel28.TabIndex = 66
        Me.TLabel28.Text = " Lot     Count"
        Me.TLabel28.TextAlignVertical = System.Drawing.StringAlignment.Center
        'ProgressBar1
        Me.ProgressBar1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 72)
        Me.ProgressBar1.Maximum = 32
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(224, 23)
        Me.ProgressBar1.TabIndex = 65
        Me.ProgressBar1.Title = "0 of 0"
        'TLabel30
        Me.TLabel30.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel30.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel30.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel30.Location = New System.Drawing.Point(0, -2)
        Me.TLabel30.MarginLeftRight = 0
        Me.TLabel30.MarginTopBottom = 0
        Me.TLabel30.Name = "TLabel30"
        Me.TLabel30.Size = New System.Drawing.Size(321, 21)
        Me.TLabel30.TabIndex = 21
        Me.TLabel30.Text = "End Of Maturity Area"
        Me.TLabel30.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel30.TextAlignVertical = System.Drawing.StringAlignment.Center
        'TPanel3
        Me.TPanel3.Controls.Add(Me.TVistaButton8)
        Me.TPanel3.Controls.Add(Me.TVistaButton9)
        Me.TPanel3.Controls.Add(Me.TVistaButton10)
        Me.TPanel3.Controls.Add(Me.TVistaButton13)
        Me.TPanel3.Controls.Add(Me.TVistaButton14)
        Me.TPanel3.Controls.Add(Me.TouchListLite1)
        Me.TPanel3.Controls.Add(Me.TLabel41)
        Me.TPanel3.EnableDoubleBuffering = True
        Me.TPanel3.Location = New System.Drawing.Point(651, 326)
        Me.TPanel3.Name = "TPanel3"
        Me.TPanel3.Size = New System.Drawing.Size(321, 238)
        'TVistaButton8
        Me.TVistaButton8.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton8.Enabled = False
        Me.TVistaButton8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton8.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton8.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton8.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton8.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton8.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton8.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton8.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton8.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton8.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton8.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton8.IconPosition = New System.Drawing.Point(5, 5)
        Me.TVistaButton8.ImageDesignerIcon = CType(resources.GetObject("TVistaButton8.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton8.ImageResxIcon = "Send16.png"
        Me.TVistaButton8.Location = New System.Drawing.Point(216, 205)
        Me.TVistaButton8.Name = "TVistaButton8"
        Me.TVistaButton8.Opacity = CType(150, Byte)
        Me.TVistaButton8.Size = New System.Drawing.Size(102, 28)
        Me.TVistaButton8.TabIndex = 57
        Me.TVistaButton8.Text = "Send"
        'TVistaButton9
        Me.TVistaButton9.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton9.Enabled = False
        Me.TVistaButton9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton9.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton9.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton9.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton9.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton9.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton9.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton9.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton9.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton9.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton9.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton9.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton9.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton9.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton9.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton9.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton9.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton9.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton9.ImageDesignerIcon = CType(resources.GetObject("TVistaButton9.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton9.ImageResxIcon = "Delete16.png"
        Me.TVistaButton9.Location = New System.Drawing.Point(162, 173)
        Me.TVistaButton9.Name = "TVistaButton9"
        Me.TVistaButton9.Opacity = CType(150, Byte)
        Me.TVistaButton9.Size = New System.Drawing.Size(156, 28)
        Me.TVistaButton9.TabIndex = 56
        Me.TVistaButton9.Text = "Delete Load"
        'TVistaButton10
        Me.TVistaButton10.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton10.Enabled = False
        Me.TVistaButton10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton10.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton10.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton10.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton10.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton10.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton10.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton10.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton10.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton10.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton10.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton10.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton10.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton10.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton10.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton10.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton10.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton10.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton10.ImageDesignerIcon = CType(resources.GetObject("TVistaButton10.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton10.ImageResxIcon = "Edit16.png"
        Me.TVistaButton10.Location = New System.Drawing.Point(3, 173)
        Me.TVistaButton10.Name = "TVistaButton10"
        Me.TVistaButton10.Opacity = CType(150, Byte)
        Me.TVistaButton10.Size = New System.Drawing.Size(156, 28)
        Me.TVistaButton10.TabIndex = 55
        Me.TVistaButton10.Text = "Edit Load"
        'TVistaButton13
        Me.TVistaButton13.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton13.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton13.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton13.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton13.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton13.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton13.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton13.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton13.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton13.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton13.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton13.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton13.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton13.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton13.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton13.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton13.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton13.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton13.ImageDesignerIcon = CType(resources.GetObject("TVistaButton13.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton13.ImageResxIcon = "Back16.png"
        Me.TVistaButton13.Location = New System.Drawing.Point(3, 205)
        Me.TVistaButton13.Name = "TVistaButton13"
        Me.TVistaButton13.Opacity = CType(150, Byte)
        Me.TVistaButton13.Size = New System.Drawing.Size(102, 28)
        Me.TVistaButton13.TabIndex = 54
        Me.TVistaButton13.Text = "Back"
        'TVistaButton14
        Me.TVistaButton14.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton14.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton14.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton14.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton14.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton14.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton14.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton14.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton14.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton14.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton14.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton14.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton14.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton14.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton14.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton14.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton14.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton14.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton14.ImageDesignerIcon = CType(resources.GetObject("TVistaButton14.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton14.ImageResxIcon = "New16.png"
        Me.TVistaButton14.Location = New System.Drawing.Point(109, 205)
        Me.TVistaButton14.Name = "TVistaButton14"
        Me.TVistaButton14.Opacity = CType(150, Byte)
        Me.TVistaButton14.Size = New System.Drawing.Size(102, 28)
        Me.TVistaButton14.TabIndex = 53
        Me.TVistaButton14.Text = "New"
        'TouchListLite1
        Me.TouchListLite1.BackgroundStartColor = System.Drawing.Color.Honeydew
        Me.TouchListLite1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TouchListLite1.CursorGradientBackground.[Color1] = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.TouchListLite1.CursorGradientBackground.[Color2] = System.Drawing.Color.Empty
        Me.TouchListLite1.CursorGradientBackground.[Color3] = System.Drawing.Color.Empty
        Me.TouchListLite1.CursorGradientBackground.[Color4] = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.TouchListLite1.ImageList = Me.TImageList1
        Me.TouchListLite1.Items = New String(-1) {}
        Me.TouchListLite1.LeftImageAlignment = EvreRex.Alignment.MiddleLeft
        Me.TouchListLite1.Location = New System.Drawing.Point(3, 24)
        Me.TouchListLite1.Name = "TouchListLite1"
        Me.TouchListLite1.RightImageAlignment = EvreRex.Alignment.MiddleRight
        Me.TouchListLite1.SelectedItemIndex = -1
        Me.TouchListLite1.Size = New System.Drawing.Size(315, 143)
        Me.TouchListLite1.TabIndex = 50
        Me.TouchListLite1.Tags = New Object(-1) {}
        Me.TouchListLite1.Text1Alignment = EvreRex.Alignment.TopLeft
        Me.TouchListLite1.Text1Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TouchListLite1.Text1ForeColor = System.Drawing.Color.DimGray
        Me.TouchListLite1.Text1MarginBottom = 2
        Me.TouchListLite1.Text2Alignment = EvreRex.Alignment.MiddleLeft
        Me.TouchListLite1.Text2Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TouchListLite1.Text2ForeColor = System.Drawing.Color.DimGray
        'TLabel41
        Me.TLabel41.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel41.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel41.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel41.Location = New System.Drawing.Point(0, -2)
        Me.TLabel41.MarginLeftRight = 0
        Me.TLabel41.MarginTopBottom = 0
        Me.TLabel41.Name = "TLabel41"
        Me.TLabel41.Size = New System.Drawing.Size(321, 21)
        Me.TLabel41.TabIndex = 21
        Me.TLabel41.Text = "End Of Maturity Area"
        Me.TLabel41.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel41.TextAlignVertical = System.Drawing.StringAlignment.Center
        'TPanel4
        Me.TPanel4.Controls.Add(Me.TVistaButton11)
        Me.TPanel4.Controls.Add(Me.TextBox1)
        Me.TPanel4.Controls.Add(Me.TLabel38)
        Me.TPanel4.EnableDoubleBuffering = True
        Me.TPanel4.Location = New System.Drawing.Point(978, 326)
        Me.TPanel4.Name = "TPanel4"
        Me.TPanel4.Size = New System.Drawing.Size(321, 238)
        'TVistaButton11
        Me.TVistaButton11.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton11.GradientBackground.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton11.GradientBackground.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton11.GradientBackground.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton11.GradientBackground.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton11.GradientBackgroundDisabled.[Color1] = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton11.GradientBackgroundDisabled.[Color2] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton11.GradientBackgroundDisabled.[Color3] = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton11.GradientBackgroundDisabled.[Color4] = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton11.GradientBackgroundFocused.[Color1] = System.Drawing.Color.DarkGreen
        Me.TVistaButton11.GradientBackgroundFocused.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton11.GradientBackgroundFocused.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton11.GradientBackgroundFocused.[Color4] = System.Drawing.Color.Honeydew
        Me.TVistaButton11.GradientBackgroundPressed.[Color1] = System.Drawing.Color.Honeydew
        Me.TVistaButton11.GradientBackgroundPressed.[Color2] = System.Drawing.Color.LimeGreen
        Me.TVistaButton11.GradientBackgroundPressed.[Color3] = System.Drawing.Color.LimeGreen
        Me.TVistaButton11.GradientBackgroundPressed.[Color4] = System.Drawing.Color.DarkGreen
        Me.TVistaButton11.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton11.ImageDesignerIcon = CType(resources.GetObject("TVistaButton11.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton11.ImageResxIcon = "Close16.png"
        Me.TVistaButton11.Location = New System.Drawing.Point(3, 205)
        Me.TVistaButton11.Name = "TVistaButton11"
        Me.TVistaButton11.Opacity = CType(150, Byte)
        Me.TVistaButton11.Size = New System.Drawing.Size(315, 28)
        Me.TVistaButton11.TabIndex = 63
        Me.TVistaButton11.Text = "Close"
        'TextBox1
        Me.TextBox1.Location = New System.Drawing.Point(3, 24)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(315, 175)
        Me.TextBox1.TabIndex = 62
        'TLabel38
        Me.TLabel38.BackColor = System.Drawing.Color.DarkGreen
        Me.TLabel38.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel38.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel38.Location = New System.Drawing.Point(0, -2)
        Me.TLabel38.MarginLeftRight = 0
        Me.TLabel38.MarginTopBottom = 0
        Me.TLabel38.Name = "TLabel38"
        Me.TLabel38.Size = New System.Drawing.Size(321, 21)
        Me.TLabel38.TabIndex = 21
        Me.TLabel38.Text = "End Of Maturity Area"
        Me.TLabel38.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel38.TextAlignVertical = System.Drawing.StringAlignment.Center
        'BinReceipt
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1492, 645)
        Me.ControlBox = False
        Me.Controls.Add(Me.TPanel4)
        Me.Controls.Add(Me.TPanel3)
        Me.Controls.Add(Me.TPanel2)
        Me.Controls.Add(Me.TPanel1)
        Me.Controls.Add(Me.pnlComments)
        Me.Controls.Add(Me.pnlBinDetails)
        Me.Controls.Add(Me.pnlErrorDisplay)
        Me.Controls.Add(Me.pnlBatchedLoads)
        Me.Controls.Add(Me.pnlScanBins)
        Me.Controls.Add(Me.pnlEnvelope)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "BinReceipt"
        Me.Text = "BinReceipt"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlEnvelope.ResumeLayout(False)
        Me.pnlScanBins.ResumeLayout(False)
        Me.pnlBatchedLoads.ResumeLayout(False)
        Me.pnlErrorDisplay.ResumeLayout(False)
        Me.pnlBinDetails.ResumeLayout(False)
        Me.pnlComments.ResumeLayout(False)
        Me.TPanel1.ResumeLayout(False)
        Me.TPanel2.ResumeLayout(False)
        Me.TPanel3.ResumeLayout(False)
        Me.TPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
