Partial Class Enquiry
    Inherits EvreRex.TransparentControls.TForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Enquiry))
        Me.pnlItemData = New EvreRex.TransparentControls.TPanel()
        Me.TPanelVista2 = New EvreRex.TransparentControls.TPanelVista()
        Me.lblPreloadStatus = New EvreRex.TransparentControls.TLabel()
        Me.TLabel61 = New EvreRex.TransparentControls.TLabel()
        Me.lblOrderNumber = New EvreRex.TransparentControls.TLabel()
        Me.TLabel59 = New EvreRex.TransparentControls.TLabel()
        Me.lblLocation = New EvreRex.TransparentControls.TLabel()
        Me.TLabel26 = New EvreRex.TransparentControls.TLabel()
        Me.lblGrowMethod = New EvreRex.TransparentControls.TLabel()
        Me.TLabel21 = New EvreRex.TransparentControls.TLabel()
        Me.lblVariety = New EvreRex.TransparentControls.TLabel()
        Me.TLabel19 = New EvreRex.TransparentControls.TLabel()
        Me.lblBrand = New EvreRex.TransparentControls.TLabel()
        Me.TLabel17 = New EvreRex.TransparentControls.TLabel()
        Me.lblClass = New EvreRex.TransparentControls.TLabel()
        Me.TLabel16 = New EvreRex.TransparentControls.TLabel()
        Me.lblProtocol = New EvreRex.TransparentControls.TLabel()
        Me.TLabel15 = New EvreRex.TransparentControls.TLabel()
        Me.lblPackInd = New EvreRex.TransparentControls.TLabel()
        Me.TLabel14 = New EvreRex.TransparentControls.TLabel()
        Me.lblPackLabel = New EvreRex.TransparentControls.TLabel()
        Me.TLabel13 = New EvreRex.TransparentControls.TLabel()
        Me.lblPackType = New EvreRex.TransparentControls.TLabel()
        Me.lblSiteFrom = New EvreRex.TransparentControls.TLabel()
        Me.lblFruitSize = New EvreRex.TransparentControls.TLabel()
        Me.TLabel6 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel7 = New EvreRex.TransparentControls.TLabel()
        Me.lblPackCount = New EvreRex.TransparentControls.TLabel()
        Me.lblPalletHeader = New EvreRex.TransparentControls.TLabel()
        Me.txtScannedBin = New EvreRex.RoundTextBox.RoundTextBox()
        Me.btnClose1 = New EvreRex.TransparentControls.TVistaButton()
        Me.btnNext1 = New EvreRex.TransparentControls.TVistaButton()
        Me.pnlLineData = New EvreRex.TransparentControls.TPanel()
        Me.TLabel11 = New EvreRex.TransparentControls.TLabel()
        Me.TPanelVista1 = New EvreRex.TransparentControls.TPanelVista()
        Me.lblStoreSource = New EvreRex.TransparentControls.TLabel()
        Me.TLabel23 = New EvreRex.TransparentControls.TLabel()
        Me.lblMaterial = New EvreRex.TransparentControls.TLabel()
        Me.TLabel22 = New EvreRex.TransparentControls.TLabel()
        Me.lblDryMatter = New EvreRex.TransparentControls.TLabel()
        Me.lblMaturityArea = New EvreRex.TransparentControls.TLabel()
        Me.TLabel5 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel9 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel8 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel1 = New EvreRex.TransparentControls.TLabel()
        Me.grdLines = New System.Windows.Forms.DataGrid()
        Me.btnBack2 = New EvreRex.TransparentControls.TVistaButton()
        Me.btnNext2 = New EvreRex.TransparentControls.TVistaButton()
        Me.TPanel2 = New EvreRex.TransparentControls.TPanel()
        Me.TLabel52 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel53 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel54 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel55 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel56 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel57 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel50 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel51 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel46 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel47 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel48 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel49 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel37 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel39 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel40 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel41 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel42 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel43 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel44 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel45 = New EvreRex.TransparentControls.TLabel()
        Me.RoundTextBox2 = New EvreRex.RoundTextBox.RoundTextBox()
        Me.TLabel2 = New EvreRex.TransparentControls.TLabel()
        Me.TVistaButton5 = New EvreRex.TransparentControls.TVistaButton()
        Me.TVistaButton6 = New EvreRex.TransparentControls.TVistaButton()
        Me.TPanel1 = New EvreRex.TransparentControls.TPanel()
        Me.TLabel29 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel30 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel31 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel32 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel33 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel34 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel35 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel36 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel28 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel3 = New EvreRex.TransparentControls.TLabel()
        Me.DataGrid2 = New System.Windows.Forms.DataGrid()
        Me.TLabel4 = New EvreRex.TransparentControls.TLabel()
        Me.TVistaButton7 = New EvreRex.TransparentControls.TVistaButton()
        Me.TVistaButton8 = New EvreRex.TransparentControls.TVistaButton()
        Me.pnlHolds = New EvreRex.TransparentControls.TPanel()
        Me.btnBack3 = New EvreRex.TransparentControls.TVistaButton()
        Me.TPanelVista5 = New EvreRex.TransparentControls.TPanelVista()
        Me.lblInternalHolds = New EvreRex.TransparentControls.TLabel()
        Me.TLabel12 = New EvreRex.TransparentControls.TLabel()
        Me.TPanelVista4 = New EvreRex.TransparentControls.TPanelVista()
        Me.lblBlockedHolds = New EvreRex.TransparentControls.TLabel()
        Me.TLabel10 = New EvreRex.TransparentControls.TLabel()
        Me.TPanelVista3 = New EvreRex.TransparentControls.TPanelVista()
        Me.lblMarketHolds = New EvreRex.TransparentControls.TLabel()
        Me.TLabel18 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel38 = New EvreRex.TransparentControls.TLabel()
        Me.btnClose3 = New EvreRex.TransparentControls.TVistaButton()
        Me.TPanel3 = New EvreRex.TransparentControls.TPanel()
        Me.TLabel25 = New EvreRex.TransparentControls.TLabel()
        Me.TVistaButton1 = New EvreRex.TransparentControls.TVistaButton()
        Me.TLabel20 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel24 = New EvreRex.TransparentControls.TLabel()
        Me.TLabel27 = New EvreRex.TransparentControls.TLabel()
        Me.TVistaButton2 = New EvreRex.TransparentControls.TVistaButton()
        Me.pnlItemData.SuspendLayout()
        Me.TPanelVista2.SuspendLayout()
        Me.pnlLineData.SuspendLayout()
        Me.TPanelVista1.SuspendLayout()
        Me.TPanel2.SuspendLayout()
        Me.TPanel1.SuspendLayout()
        Me.pnlHolds.SuspendLayout()
        Me.TPanelVista5.SuspendLayout()
        Me.TPanelVista4.SuspendLayout()
        Me.TPanelVista3.SuspendLayout()
        Me.TPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlItemData
        '
        Me.pnlItemData.Controls.Add(Me.TPanelVista2)
        Me.pnlItemData.Controls.Add(Me.lblPalletHeader)
        Me.pnlItemData.Controls.Add(Me.txtScannedBin)
        Me.pnlItemData.Controls.Add(Me.btnClose1)
        Me.pnlItemData.Controls.Add(Me.btnNext1)
        Me.pnlItemData.EnableDoubleBuffering = true
        Me.pnlItemData.Location = New System.Drawing.Point(0, 0)
        Me.pnlItemData.Name = "pnlItemData"
        Me.pnlItemData.Size = New System.Drawing.Size(240, 320)
        '
        'TPanelVista2
        '
        Me.TPanelVista2.Controls.Add(Me.lblPreloadStatus)
        Me.TPanelVista2.Controls.Add(Me.TLabel61)
        Me.TPanelVista2.Controls.Add(Me.lblOrderNumber)
        Me.TPanelVista2.Controls.Add(Me.TLabel59)
        Me.TPanelVista2.Controls.Add(Me.lblLocation)
        Me.TPanelVista2.Controls.Add(Me.TLabel26)
        Me.TPanelVista2.Controls.Add(Me.lblGrowMethod)
        Me.TPanelVista2.Controls.Add(Me.TLabel21)
        Me.TPanelVista2.Controls.Add(Me.lblVariety)
        Me.TPanelVista2.Controls.Add(Me.TLabel19)
        Me.TPanelVista2.Controls.Add(Me.lblBrand)
        Me.TPanelVista2.Controls.Add(Me.TLabel17)
        Me.TPanelVista2.Controls.Add(Me.lblClass)
        Me.TPanelVista2.Controls.Add(Me.TLabel16)
        Me.TPanelVista2.Controls.Add(Me.lblProtocol)
        Me.TPanelVista2.Controls.Add(Me.TLabel15)
        Me.TPanelVista2.Controls.Add(Me.lblPackInd)
        Me.TPanelVista2.Controls.Add(Me.TLabel14)
        Me.TPanelVista2.Controls.Add(Me.lblPackLabel)
        Me.TPanelVista2.Controls.Add(Me.TLabel13)
        Me.TPanelVista2.Controls.Add(Me.lblPackType)
        Me.TPanelVista2.Controls.Add(Me.lblSiteFrom)
        Me.TPanelVista2.Controls.Add(Me.lblFruitSize)
        Me.TPanelVista2.Controls.Add(Me.TLabel6)
        Me.TPanelVista2.Controls.Add(Me.TLabel7)
        Me.TPanelVista2.Controls.Add(Me.lblPackCount)
        Me.TPanelVista2.GradientBackground.Color1 = System.Drawing.Color.WhiteSmoke
        Me.TPanelVista2.GradientBackground.Color2 = System.Drawing.Color.Empty
        Me.TPanelVista2.GradientBackground.Color3 = System.Drawing.Color.Empty
        Me.TPanelVista2.GradientBackground.Color4 = System.Drawing.Color.LightGray
        Me.TPanelVista2.Location = New System.Drawing.Point(3, 27)
        Me.TPanelVista2.Name = "TPanelVista2"
        Me.TPanelVista2.Size = New System.Drawing.Size(234, 198)
        '
        'lblPreloadStatus
        '
        Me.lblPreloadStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblPreloadStatus.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblPreloadStatus.Location = New System.Drawing.Point(207, 145)
        Me.lblPreloadStatus.MarginLeftRight = 0
        Me.lblPreloadStatus.MarginTopBottom = 0
        Me.lblPreloadStatus.Name = "lblPreloadStatus"
        Me.lblPreloadStatus.Size = New System.Drawing.Size(24, 15)
        Me.lblPreloadStatus.TabIndex = 100
        Me.lblPreloadStatus.Text = ""
        '
        'TLabel61
        '
        Me.TLabel61.BackColorOpacity = CType(0, Byte)
        Me.TLabel61.Location = New System.Drawing.Point(147, 145)
        Me.TLabel61.MarginLeftRight = 0
        Me.TLabel61.MarginTopBottom = 0
        Me.TLabel61.Name = "TLabel61"
        Me.TLabel61.Size = New System.Drawing.Size(65, 19)
        Me.TLabel61.TabIndex = 99
        Me.TLabel61.Text = "PL Status"
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderNumber.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblOrderNumber.Location = New System.Drawing.Point(72, 145)
        Me.lblOrderNumber.MarginLeftRight = 0
        Me.lblOrderNumber.MarginTopBottom = 0
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(69, 15)
        Me.lblOrderNumber.TabIndex = 98
        Me.lblOrderNumber.Text = ""
        '
        'TLabel59
        '
        Me.TLabel59.BackColorOpacity = CType(0, Byte)
        Me.TLabel59.Location = New System.Drawing.Point(4, 147)
        Me.TLabel59.MarginLeftRight = 0
        Me.TLabel59.MarginTopBottom = 0
        Me.TLabel59.Name = "TLabel59"
        Me.TLabel59.Size = New System.Drawing.Size(70, 19)
        Me.TLabel59.TabIndex = 97
        Me.TLabel59.Text = "Order No."
        '
        'lblLocation
        '
        Me.lblLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblLocation.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblLocation.Location = New System.Drawing.Point(80, 171)
        Me.lblLocation.MarginLeftRight = 0
        Me.lblLocation.MarginTopBottom = 0
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(151, 15)
        Me.lblLocation.TabIndex = 96
        Me.lblLocation.Text = ""
        '
        'TLabel26
        '
        Me.TLabel26.BackColorOpacity = CType(0, Byte)
        Me.TLabel26.Location = New System.Drawing.Point(4, 171)
        Me.TLabel26.MarginLeftRight = 0
        Me.TLabel26.MarginTopBottom = 0
        Me.TLabel26.Name = "TLabel26"
        Me.TLabel26.Size = New System.Drawing.Size(60, 19)
        Me.TLabel26.TabIndex = 95
        Me.TLabel26.Text = "Location"
        '
        'lblGrowMethod
        '
        Me.lblGrowMethod.BackColor = System.Drawing.Color.Transparent
        Me.lblGrowMethod.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblGrowMethod.Location = New System.Drawing.Point(207, 41)
        Me.lblGrowMethod.MarginLeftRight = 0
        Me.lblGrowMethod.MarginTopBottom = 0
        Me.lblGrowMethod.Name = "lblGrowMethod"
        Me.lblGrowMethod.Size = New System.Drawing.Size(24, 15)
        Me.lblGrowMethod.TabIndex = 94
        Me.lblGrowMethod.Text = ""
        '
        'TLabel21
        '
        Me.TLabel21.BackColorOpacity = CType(0, Byte)
        Me.TLabel21.Location = New System.Drawing.Point(147, 41)
        Me.TLabel21.MarginLeftRight = 0
        Me.TLabel21.MarginTopBottom = 0
        Me.TLabel21.Name = "TLabel21"
        Me.TLabel21.Size = New System.Drawing.Size(54, 19)
        Me.TLabel21.TabIndex = 93
        Me.TLabel21.Text = "GM"
        '
        'lblVariety
        '
        Me.lblVariety.BackColor = System.Drawing.Color.Transparent
        Me.lblVariety.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblVariety.Location = New System.Drawing.Point(207, 20)
        Me.lblVariety.MarginLeftRight = 0
        Me.lblVariety.MarginTopBottom = 0
        Me.lblVariety.Name = "lblVariety"
        Me.lblVariety.Size = New System.Drawing.Size(24, 15)
        Me.lblVariety.TabIndex = 92
        Me.lblVariety.Text = ""
        '
        'TLabel19
        '
        Me.TLabel19.BackColorOpacity = CType(0, Byte)
        Me.TLabel19.Location = New System.Drawing.Point(147, 20)
        Me.TLabel19.MarginLeftRight = 0
        Me.TLabel19.MarginTopBottom = 0
        Me.TLabel19.Name = "TLabel19"
        Me.TLabel19.Size = New System.Drawing.Size(42, 19)
        Me.TLabel19.TabIndex = 91
        Me.TLabel19.Text = "Variety"
        '
        'lblBrand
        '
        Me.lblBrand.BackColor = System.Drawing.Color.Transparent
        Me.lblBrand.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblBrand.Location = New System.Drawing.Point(207, 3)
        Me.lblBrand.MarginLeftRight = 0
        Me.lblBrand.MarginTopBottom = 0
        Me.lblBrand.Name = "lblBrand"
        Me.lblBrand.Size = New System.Drawing.Size(24, 15)
        Me.lblBrand.TabIndex = 90
        Me.lblBrand.Text = ""
        '
        'TLabel17
        '
        Me.TLabel17.BackColorOpacity = CType(0, Byte)
        Me.TLabel17.Location = New System.Drawing.Point(147, 3)
        Me.TLabel17.MarginLeftRight = 0
        Me.TLabel17.MarginTopBottom = 0
        Me.TLabel17.Name = "TLabel17"
        Me.TLabel17.Size = New System.Drawing.Size(42, 19)
        Me.TLabel17.TabIndex = 89
        Me.TLabel17.Text = "Brand"
        '
        'lblClass
        '
        Me.lblClass.BackColor = System.Drawing.Color.Transparent
        Me.lblClass.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblClass.Location = New System.Drawing.Point(80, 124)
        Me.lblClass.MarginLeftRight = 0
        Me.lblClass.MarginTopBottom = 0
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.Size(61, 15)
        Me.lblClass.TabIndex = 88
        Me.lblClass.Text = ""
        '
        'TLabel16
        '
        Me.TLabel16.BackColorOpacity = CType(0, Byte)
        Me.TLabel16.Location = New System.Drawing.Point(3, 124)
        Me.TLabel16.MarginLeftRight = 0
        Me.TLabel16.MarginTopBottom = 0
        Me.TLabel16.Name = "TLabel16"
        Me.TLabel16.Size = New System.Drawing.Size(71, 19)
        Me.TLabel16.TabIndex = 87
        Me.TLabel16.Text = "Class"
        '
        'lblProtocol
        '
        Me.lblProtocol.BackColor = System.Drawing.Color.Transparent
        Me.lblProtocol.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblProtocol.Location = New System.Drawing.Point(80, 105)
        Me.lblProtocol.MarginLeftRight = 0
        Me.lblProtocol.MarginTopBottom = 0
        Me.lblProtocol.Name = "lblProtocol"
        Me.lblProtocol.Size = New System.Drawing.Size(61, 15)
        Me.lblProtocol.TabIndex = 86
        Me.lblProtocol.Text = ""
        '
        'TLabel15
        '
        Me.TLabel15.BackColorOpacity = CType(0, Byte)
        Me.TLabel15.Location = New System.Drawing.Point(3, 105)
        Me.TLabel15.MarginLeftRight = 0
        Me.TLabel15.MarginTopBottom = 0
        Me.TLabel15.Name = "TLabel15"
        Me.TLabel15.Size = New System.Drawing.Size(71, 19)
        Me.TLabel15.TabIndex = 85
        Me.TLabel15.Text = "Protocol"
        '
        'lblPackInd
        '
        Me.lblPackInd.BackColor = System.Drawing.Color.Transparent
        Me.lblPackInd.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblPackInd.Location = New System.Drawing.Point(80, 85)
        Me.lblPackInd.MarginLeftRight = 0
        Me.lblPackInd.MarginTopBottom = 0
        Me.lblPackInd.Name = "lblPackInd"
        Me.lblPackInd.Size = New System.Drawing.Size(61, 15)
        Me.lblPackInd.TabIndex = 84
        Me.lblPackInd.Text = ""
        '
        'TLabel14
        '
        Me.TLabel14.BackColorOpacity = CType(0, Byte)
        Me.TLabel14.Location = New System.Drawing.Point(3, 85)
        Me.TLabel14.MarginLeftRight = 0
        Me.TLabel14.MarginTopBottom = 0
        Me.TLabel14.Name = "TLabel14"
        Me.TLabel14.Size = New System.Drawing.Size(71, 19)
        Me.TLabel14.TabIndex = 83
        Me.TLabel14.Text = "Pack Ind."
        '
        'lblPackLabel
        '
        Me.lblPackLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblPackLabel.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblPackLabel.Location = New System.Drawing.Point(80, 66)
        Me.lblPackLabel.MarginLeftRight = 0
        Me.lblPackLabel.MarginTopBottom = 0
        Me.lblPackLabel.Name = "lblPackLabel"
        Me.lblPackLabel.Size = New System.Drawing.Size(61, 15)
        Me.lblPackLabel.TabIndex = 82
        Me.lblPackLabel.Text = ""
        '
        'TLabel13
        '
        Me.TLabel13.BackColorOpacity = CType(0, Byte)
        Me.TLabel13.Location = New System.Drawing.Point(3, 66)
        Me.TLabel13.MarginLeftRight = 0
        Me.TLabel13.MarginTopBottom = 0
        Me.TLabel13.Name = "TLabel13"
        Me.TLabel13.Size = New System.Drawing.Size(71, 19)
        Me.TLabel13.TabIndex = 81
        Me.TLabel13.Text = "Pack Label"
        '
        'lblPackType
        '
        Me.lblPackType.BackColor = System.Drawing.Color.Transparent
        Me.lblPackType.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblPackType.Location = New System.Drawing.Point(80, 3)
        Me.lblPackType.MarginLeftRight = 0
        Me.lblPackType.MarginTopBottom = 0
        Me.lblPackType.Name = "lblPackType"
        Me.lblPackType.Size = New System.Drawing.Size(61, 15)
        Me.lblPackType.TabIndex = 76
        Me.lblPackType.Text = ""
        '
        'lblSiteFrom
        '
        Me.lblSiteFrom.BackColorOpacity = CType(0, Byte)
        Me.lblSiteFrom.Location = New System.Drawing.Point(4, 3)
        Me.lblSiteFrom.MarginLeftRight = 0
        Me.lblSiteFrom.MarginTopBottom = 0
        Me.lblSiteFrom.Name = "lblSiteFrom"
        Me.lblSiteFrom.Size = New System.Drawing.Size(70, 19)
        Me.lblSiteFrom.TabIndex = 75
        Me.lblSiteFrom.Text = "Pack Type"
        '
        'lblFruitSize
        '
        Me.lblFruitSize.BackColor = System.Drawing.Color.Transparent
        Me.lblFruitSize.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblFruitSize.Location = New System.Drawing.Point(80, 44)
        Me.lblFruitSize.MarginLeftRight = 0
        Me.lblFruitSize.MarginTopBottom = 0
        Me.lblFruitSize.Name = "lblFruitSize"
        Me.lblFruitSize.Size = New System.Drawing.Size(61, 15)
        Me.lblFruitSize.TabIndex = 80
        Me.lblFruitSize.Text = ""
        '
        'TLabel6
        '
        Me.TLabel6.BackColorOpacity = CType(0, Byte)
        Me.TLabel6.Location = New System.Drawing.Point(4, 23)
        Me.TLabel6.MarginLeftRight = 0
        Me.TLabel6.MarginTopBottom = 0
        Me.TLabel6.Name = "TLabel6"
        Me.TLabel6.Size = New System.Drawing.Size(70, 19)
        Me.TLabel6.TabIndex = 77
        Me.TLabel6.Text = "Pack Count"
        '
        'TLabel7
        '
        Me.TLabel7.BackColorOpacity = CType(0, Byte)
        Me.TLabel7.Location = New System.Drawing.Point(3, 44)
        Me.TLabel7.MarginLeftRight = 0
        Me.TLabel7.MarginTopBottom = 0
        Me.TLabel7.Name = "TLabel7"
        Me.TLabel7.Size = New System.Drawing.Size(71, 19)
        Me.TLabel7.TabIndex = 79
        Me.TLabel7.Text = "Fruit Size"
        '
        'lblPackCount
        '
        Me.lblPackCount.BackColor = System.Drawing.Color.Transparent
        Me.lblPackCount.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblPackCount.Location = New System.Drawing.Point(80, 23)
        Me.lblPackCount.MarginLeftRight = 0
        Me.lblPackCount.MarginTopBottom = 0
        Me.lblPackCount.Name = "lblPackCount"
        Me.lblPackCount.Size = New System.Drawing.Size(61, 15)
        Me.lblPackCount.TabIndex = 78
        Me.lblPackCount.Text = ""
        '
        'lblPalletHeader
        '
        Me.lblPalletHeader.BackColor = System.Drawing.Color.Green
        Me.lblPalletHeader.BackColorOpacity = CType(180, Byte)
        Me.lblPalletHeader.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblPalletHeader.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblPalletHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblPalletHeader.MarginLeftRight = 0
        Me.lblPalletHeader.MarginTopBottom = 0
        Me.lblPalletHeader.Name = "lblPalletHeader"
        Me.lblPalletHeader.Size = New System.Drawing.Size(240, 21)
        Me.lblPalletHeader.TabIndex = 81
        Me.lblPalletHeader.Text = "Pallet Data"
        Me.lblPalletHeader.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblPalletHeader.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'txtScannedBin
        '
        Me.txtScannedBin.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtScannedBin.Location = New System.Drawing.Point(3, 231)
        Me.txtScannedBin.Name = "txtScannedBin"
        Me.txtScannedBin.ShadowText = ""
        Me.txtScannedBin.Size = New System.Drawing.Size(234, 28)
        Me.txtScannedBin.TabIndex = 46
        '
        'btnClose1
        '
        Me.btnClose1.BackColor = System.Drawing.Color.Transparent
        Me.btnClose1.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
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
        Me.btnClose1.Location = New System.Drawing.Point(3, 265)
        Me.btnClose1.Name = "btnClose1"
        Me.btnClose1.Opacity = CType(150, Byte)
        Me.btnClose1.Size = New System.Drawing.Size(113, 28)
        Me.btnClose1.TabIndex = 41
        Me.btnClose1.Text = "Close"
        '
        'btnNext1
        '
        Me.btnNext1.BackColor = System.Drawing.Color.Transparent
        Me.btnNext1.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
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
        Me.btnNext1.IconPosition = New System.Drawing.Point(95, 5)
        Me.btnNext1.ImageDesignerIcon = CType(resources.GetObject("btnNext1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext1.ImageResxIcon = "Next16.png"
        Me.btnNext1.Location = New System.Drawing.Point(122, 265)
        Me.btnNext1.Name = "btnNext1"
        Me.btnNext1.Opacity = CType(150, Byte)
        Me.btnNext1.Size = New System.Drawing.Size(115, 28)
        Me.btnNext1.TabIndex = 40
        Me.btnNext1.Text = "Next"
        '
        'pnlLineData
        '
        Me.pnlLineData.Controls.Add(Me.TLabel11)
        Me.pnlLineData.Controls.Add(Me.TPanelVista1)
        Me.pnlLineData.Controls.Add(Me.TLabel8)
        Me.pnlLineData.Controls.Add(Me.TLabel1)
        Me.pnlLineData.Controls.Add(Me.grdLines)
        Me.pnlLineData.Controls.Add(Me.btnBack2)
        Me.pnlLineData.Controls.Add(Me.btnNext2)
        Me.pnlLineData.EnableDoubleBuffering = true
        Me.pnlLineData.Location = New System.Drawing.Point(246, 0)
        Me.pnlLineData.Name = "pnlLineData"
        Me.pnlLineData.Size = New System.Drawing.Size(240, 320)
        '
        'TLabel11
        '
        Me.TLabel11.BackColor = System.Drawing.Color.Green
        Me.TLabel11.BackColorOpacity = CType(180, Byte)
        Me.TLabel11.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel11.Location = New System.Drawing.Point(0, 122)
        Me.TLabel11.MarginLeftRight = 0
        Me.TLabel11.MarginTopBottom = 0
        Me.TLabel11.Name = "TLabel11"
        Me.TLabel11.Size = New System.Drawing.Size(240, 21)
        Me.TLabel11.TabIndex = 83
        Me.TLabel11.Text = "Line Data"
        Me.TLabel11.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel11.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TPanelVista1
        '
        Me.TPanelVista1.Controls.Add(Me.lblStoreSource)
        Me.TPanelVista1.Controls.Add(Me.TLabel23)
        Me.TPanelVista1.Controls.Add(Me.lblMaterial)
        Me.TPanelVista1.Controls.Add(Me.TLabel22)
        Me.TPanelVista1.Controls.Add(Me.lblDryMatter)
        Me.TPanelVista1.Controls.Add(Me.lblMaturityArea)
        Me.TPanelVista1.Controls.Add(Me.TLabel5)
        Me.TPanelVista1.Controls.Add(Me.TLabel9)
        Me.TPanelVista1.GradientBackground.Color1 = System.Drawing.Color.WhiteSmoke
        Me.TPanelVista1.GradientBackground.Color2 = System.Drawing.Color.Empty
        Me.TPanelVista1.GradientBackground.Color3 = System.Drawing.Color.Empty
        Me.TPanelVista1.GradientBackground.Color4 = System.Drawing.Color.LightGray
        Me.TPanelVista1.Location = New System.Drawing.Point(3, 151)
        Me.TPanelVista1.Name = "TPanelVista1"
        Me.TPanelVista1.Size = New System.Drawing.Size(234, 132)
        '
        'lblStoreSource
        '
        Me.lblStoreSource.BackColor = System.Drawing.Color.Transparent
        Me.lblStoreSource.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblStoreSource.Location = New System.Drawing.Point(89, 47)
        Me.lblStoreSource.MarginLeftRight = 0
        Me.lblStoreSource.MarginTopBottom = 0
        Me.lblStoreSource.Name = "lblStoreSource"
        Me.lblStoreSource.Size = New System.Drawing.Size(37, 15)
        Me.lblStoreSource.TabIndex = 89
        Me.lblStoreSource.Text = ""
        '
        'TLabel23
        '
        Me.TLabel23.BackColorOpacity = CType(0, Byte)
        Me.TLabel23.Location = New System.Drawing.Point(3, 47)
        Me.TLabel23.MarginLeftRight = 0
        Me.TLabel23.MarginTopBottom = 0
        Me.TLabel23.Name = "TLabel23"
        Me.TLabel23.Size = New System.Drawing.Size(80, 15)
        Me.TLabel23.TabIndex = 88
        Me.TLabel23.Text = "Store Source"
        '
        'lblMaterial
        '
        Me.lblMaterial.BackColor = System.Drawing.Color.Transparent
        Me.lblMaterial.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblMaterial.Location = New System.Drawing.Point(89, 27)
        Me.lblMaterial.MarginLeftRight = 0
        Me.lblMaterial.MarginTopBottom = 0
        Me.lblMaterial.Name = "lblMaterial"
        Me.lblMaterial.Size = New System.Drawing.Size(37, 15)
        Me.lblMaterial.TabIndex = 87
        Me.lblMaterial.Text = ""
        '
        'TLabel22
        '
        Me.TLabel22.BackColorOpacity = CType(0, Byte)
        Me.TLabel22.Location = New System.Drawing.Point(3, 27)
        Me.TLabel22.MarginLeftRight = 0
        Me.TLabel22.MarginTopBottom = 0
        Me.TLabel22.Name = "TLabel22"
        Me.TLabel22.Size = New System.Drawing.Size(67, 15)
        Me.TLabel22.TabIndex = 86
        Me.TLabel22.Text = "Material"
        '
        'lblDryMatter
        '
        Me.lblDryMatter.BackColor = System.Drawing.Color.Transparent
        Me.lblDryMatter.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblDryMatter.Location = New System.Drawing.Point(89, 68)
        Me.lblDryMatter.MarginLeftRight = 0
        Me.lblDryMatter.MarginTopBottom = 0
        Me.lblDryMatter.Name = "lblDryMatter"
        Me.lblDryMatter.Size = New System.Drawing.Size(37, 15)
        Me.lblDryMatter.TabIndex = 85
        Me.lblDryMatter.Text = ""
        '
        'lblMaturityArea
        '
        Me.lblMaturityArea.BackColor = System.Drawing.Color.Transparent
        Me.lblMaturityArea.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblMaturityArea.Location = New System.Drawing.Point(89, 6)
        Me.lblMaturityArea.MarginLeftRight = 0
        Me.lblMaturityArea.MarginTopBottom = 0
        Me.lblMaturityArea.Name = "lblMaturityArea"
        Me.lblMaturityArea.Size = New System.Drawing.Size(37, 15)
        Me.lblMaturityArea.TabIndex = 84
        Me.lblMaturityArea.Text = ""
        '
        'TLabel5
        '
        Me.TLabel5.BackColorOpacity = CType(0, Byte)
        Me.TLabel5.Location = New System.Drawing.Point(3, 68)
        Me.TLabel5.MarginLeftRight = 0
        Me.TLabel5.MarginTopBottom = 0
        Me.TLabel5.Name = "TLabel5"
        Me.TLabel5.Size = New System.Drawing.Size(67, 15)
        Me.TLabel5.TabIndex = 82
        Me.TLabel5.Text = "Dry Matter"
        '
        'TLabel9
        '
        Me.TLabel9.BackColorOpacity = CType(0, Byte)
        Me.TLabel9.Location = New System.Drawing.Point(3, 6)
        Me.TLabel9.MarginLeftRight = 0
        Me.TLabel9.MarginTopBottom = 0
        Me.TLabel9.Name = "TLabel9"
        Me.TLabel9.Size = New System.Drawing.Size(67, 15)
        Me.TLabel9.TabIndex = 81
        Me.TLabel9.Text = "Mat Area"
        '
        'TLabel8
        '
        Me.TLabel8.BackColor = System.Drawing.Color.Green
        Me.TLabel8.BackColorOpacity = CType(180, Byte)
        Me.TLabel8.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel8.Location = New System.Drawing.Point(0, 0)
        Me.TLabel8.MarginLeftRight = 0
        Me.TLabel8.MarginTopBottom = 0
        Me.TLabel8.Name = "TLabel8"
        Me.TLabel8.Size = New System.Drawing.Size(240, 21)
        Me.TLabel8.TabIndex = 82
        Me.TLabel8.Text = "Line(s)"
        Me.TLabel8.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel8.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel1
        '
        Me.TLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel1.BackColorOpacity = CType(255, Byte)
        Me.TLabel1.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel1.ForeColor = System.Drawing.Color.White
        Me.TLabel1.Location = New System.Drawing.Point(3, 27)
        Me.TLabel1.MarginLeftRight = 0
        Me.TLabel1.MarginTopBottom = 0
        Me.TLabel1.Name = "TLabel1"
        Me.TLabel1.Size = New System.Drawing.Size(234, 21)
        Me.TLabel1.TabIndex = 76
        Me.TLabel1.Text = "Grower     Packrun   Qty"
        Me.TLabel1.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'grdLines
        '
        Me.grdLines.BackgroundColor = System.Drawing.Color.Silver
        Me.grdLines.Location = New System.Drawing.Point(3, 47)
        Me.grdLines.Name = "grdLines"
        Me.grdLines.RowHeadersVisible = false
        Me.grdLines.Size = New System.Drawing.Size(234, 68)
        Me.grdLines.TabIndex = 73
        '
        'btnBack2
        '
        Me.btnBack2.BackColor = System.Drawing.Color.Transparent
        Me.btnBack2.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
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
        Me.btnBack2.Location = New System.Drawing.Point(3, 289)
        Me.btnBack2.Name = "btnBack2"
        Me.btnBack2.Opacity = CType(150, Byte)
        Me.btnBack2.Size = New System.Drawing.Size(113, 28)
        Me.btnBack2.TabIndex = 41
        Me.btnBack2.Text = "Back"
        '
        'btnNext2
        '
        Me.btnNext2.BackColor = System.Drawing.Color.Transparent
        Me.btnNext2.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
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
        Me.btnNext2.IconPosition = New System.Drawing.Point(95, 5)
        Me.btnNext2.ImageDesignerIcon = CType(resources.GetObject("btnNext2.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext2.ImageResxIcon = "Next16.png"
        Me.btnNext2.Location = New System.Drawing.Point(122, 289)
        Me.btnNext2.Name = "btnNext2"
        Me.btnNext2.Opacity = CType(150, Byte)
        Me.btnNext2.Size = New System.Drawing.Size(115, 28)
        Me.btnNext2.TabIndex = 40
        Me.btnNext2.Text = "Next"
        '
        'TPanel2
        '
        Me.TPanel2.Controls.Add(Me.TLabel52)
        Me.TPanel2.Controls.Add(Me.TLabel53)
        Me.TPanel2.Controls.Add(Me.TLabel54)
        Me.TPanel2.Controls.Add(Me.TLabel55)
        Me.TPanel2.Controls.Add(Me.TLabel56)
        Me.TPanel2.Controls.Add(Me.TLabel57)
        Me.TPanel2.Controls.Add(Me.TLabel50)
        Me.TPanel2.Controls.Add(Me.TLabel51)
        Me.TPanel2.Controls.Add(Me.TLabel46)
        Me.TPanel2.Controls.Add(Me.TLabel47)
        Me.TPanel2.Controls.Add(Me.TLabel48)
        Me.TPanel2.Controls.Add(Me.TLabel49)
        Me.TPanel2.Controls.Add(Me.TLabel37)
        Me.TPanel2.Controls.Add(Me.TLabel39)
        Me.TPanel2.Controls.Add(Me.TLabel40)
        Me.TPanel2.Controls.Add(Me.TLabel41)
        Me.TPanel2.Controls.Add(Me.TLabel42)
        Me.TPanel2.Controls.Add(Me.TLabel43)
        Me.TPanel2.Controls.Add(Me.TLabel44)
        Me.TPanel2.Controls.Add(Me.TLabel45)
        Me.TPanel2.Controls.Add(Me.RoundTextBox2)
        Me.TPanel2.Controls.Add(Me.TLabel2)
        Me.TPanel2.Controls.Add(Me.TVistaButton5)
        Me.TPanel2.Controls.Add(Me.TVistaButton6)
        Me.TPanel2.EnableDoubleBuffering = true
        Me.TPanel2.Location = New System.Drawing.Point(738, 0)
        Me.TPanel2.Name = "TPanel2"
        Me.TPanel2.Size = New System.Drawing.Size(321, 238)
        '
        'TLabel52
        '
        Me.TLabel52.BackColor = System.Drawing.Color.Transparent
        Me.TLabel52.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel52.Location = New System.Drawing.Point(255, 78)
        Me.TLabel52.MarginLeftRight = 0
        Me.TLabel52.MarginTopBottom = 0
        Me.TLabel52.Name = "TLabel52"
        Me.TLabel52.Size = New System.Drawing.Size(24, 15)
        Me.TLabel52.TabIndex = 102
        Me.TLabel52.Text = ""
        '
        'TLabel53
        '
        Me.TLabel53.BackColorOpacity = CType(0, Byte)
        Me.TLabel53.Location = New System.Drawing.Point(178, 81)
        Me.TLabel53.MarginLeftRight = 0
        Me.TLabel53.MarginTopBottom = 0
        Me.TLabel53.Name = "TLabel53"
        Me.TLabel53.Size = New System.Drawing.Size(54, 19)
        Me.TLabel53.TabIndex = 101
        Me.TLabel53.Text = "GM"
        '
        'TLabel54
        '
        Me.TLabel54.BackColor = System.Drawing.Color.Transparent
        Me.TLabel54.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel54.Location = New System.Drawing.Point(255, 63)
        Me.TLabel54.MarginLeftRight = 0
        Me.TLabel54.MarginTopBottom = 0
        Me.TLabel54.Name = "TLabel54"
        Me.TLabel54.Size = New System.Drawing.Size(24, 15)
        Me.TLabel54.TabIndex = 100
        Me.TLabel54.Text = ""
        '
        'TLabel55
        '
        Me.TLabel55.BackColorOpacity = CType(0, Byte)
        Me.TLabel55.Location = New System.Drawing.Point(178, 60)
        Me.TLabel55.MarginLeftRight = 0
        Me.TLabel55.MarginTopBottom = 0
        Me.TLabel55.Name = "TLabel55"
        Me.TLabel55.Size = New System.Drawing.Size(42, 19)
        Me.TLabel55.TabIndex = 99
        Me.TLabel55.Text = "Variety"
        '
        'TLabel56
        '
        Me.TLabel56.BackColor = System.Drawing.Color.Transparent
        Me.TLabel56.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel56.Location = New System.Drawing.Point(255, 43)
        Me.TLabel56.MarginLeftRight = 0
        Me.TLabel56.MarginTopBottom = 0
        Me.TLabel56.Name = "TLabel56"
        Me.TLabel56.Size = New System.Drawing.Size(24, 15)
        Me.TLabel56.TabIndex = 98
        Me.TLabel56.Text = ""
        '
        'TLabel57
        '
        Me.TLabel57.BackColorOpacity = CType(0, Byte)
        Me.TLabel57.Location = New System.Drawing.Point(178, 43)
        Me.TLabel57.MarginLeftRight = 0
        Me.TLabel57.MarginTopBottom = 0
        Me.TLabel57.Name = "TLabel57"
        Me.TLabel57.Size = New System.Drawing.Size(42, 19)
        Me.TLabel57.TabIndex = 97
        Me.TLabel57.Text = "Brand"
        '
        'TLabel50
        '
        Me.TLabel50.BackColor = System.Drawing.Color.Transparent
        Me.TLabel50.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel50.Location = New System.Drawing.Point(255, 23)
        Me.TLabel50.MarginLeftRight = 0
        Me.TLabel50.MarginTopBottom = 0
        Me.TLabel50.Name = "TLabel50"
        Me.TLabel50.Size = New System.Drawing.Size(61, 15)
        Me.TLabel50.TabIndex = 96
        Me.TLabel50.Text = ""
        '
        'TLabel51
        '
        Me.TLabel51.BackColorOpacity = CType(0, Byte)
        Me.TLabel51.Location = New System.Drawing.Point(178, 23)
        Me.TLabel51.MarginLeftRight = 0
        Me.TLabel51.MarginTopBottom = 0
        Me.TLabel51.Name = "TLabel51"
        Me.TLabel51.Size = New System.Drawing.Size(71, 19)
        Me.TLabel51.TabIndex = 95
        Me.TLabel51.Text = "Class"
        '
        'TLabel46
        '
        Me.TLabel46.BackColor = System.Drawing.Color.Transparent
        Me.TLabel46.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel46.Location = New System.Drawing.Point(82, 123)
        Me.TLabel46.MarginLeftRight = 0
        Me.TLabel46.MarginTopBottom = 0
        Me.TLabel46.Name = "TLabel46"
        Me.TLabel46.Size = New System.Drawing.Size(61, 15)
        Me.TLabel46.TabIndex = 94
        Me.TLabel46.Text = ""
        '
        'TLabel47
        '
        Me.TLabel47.BackColorOpacity = CType(0, Byte)
        Me.TLabel47.Location = New System.Drawing.Point(5, 123)
        Me.TLabel47.MarginLeftRight = 0
        Me.TLabel47.MarginTopBottom = 0
        Me.TLabel47.Name = "TLabel47"
        Me.TLabel47.Size = New System.Drawing.Size(71, 19)
        Me.TLabel47.TabIndex = 93
        Me.TLabel47.Text = "Protocol"
        '
        'TLabel48
        '
        Me.TLabel48.BackColor = System.Drawing.Color.Transparent
        Me.TLabel48.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel48.Location = New System.Drawing.Point(82, 100)
        Me.TLabel48.MarginLeftRight = 0
        Me.TLabel48.MarginTopBottom = 0
        Me.TLabel48.Name = "TLabel48"
        Me.TLabel48.Size = New System.Drawing.Size(61, 15)
        Me.TLabel48.TabIndex = 92
        Me.TLabel48.Text = ""
        '
        'TLabel49
        '
        Me.TLabel49.BackColorOpacity = CType(0, Byte)
        Me.TLabel49.Location = New System.Drawing.Point(5, 104)
        Me.TLabel49.MarginLeftRight = 0
        Me.TLabel49.MarginTopBottom = 0
        Me.TLabel49.Name = "TLabel49"
        Me.TLabel49.Size = New System.Drawing.Size(71, 19)
        Me.TLabel49.TabIndex = 91
        Me.TLabel49.Text = "Pack Ind."
        '
        'TLabel37
        '
        Me.TLabel37.BackColor = System.Drawing.Color.Transparent
        Me.TLabel37.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel37.Location = New System.Drawing.Point(81, 83)
        Me.TLabel37.MarginLeftRight = 0
        Me.TLabel37.MarginTopBottom = 0
        Me.TLabel37.Name = "TLabel37"
        Me.TLabel37.Size = New System.Drawing.Size(61, 15)
        Me.TLabel37.TabIndex = 90
        Me.TLabel37.Text = ""
        '
        'TLabel39
        '
        Me.TLabel39.BackColorOpacity = CType(0, Byte)
        Me.TLabel39.Location = New System.Drawing.Point(4, 86)
        Me.TLabel39.MarginLeftRight = 0
        Me.TLabel39.MarginTopBottom = 0
        Me.TLabel39.Name = "TLabel39"
        Me.TLabel39.Size = New System.Drawing.Size(71, 19)
        Me.TLabel39.TabIndex = 89
        Me.TLabel39.Text = "Pack Label"
        '
        'TLabel40
        '
        Me.TLabel40.BackColor = System.Drawing.Color.Transparent
        Me.TLabel40.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel40.Location = New System.Drawing.Point(81, 23)
        Me.TLabel40.MarginLeftRight = 0
        Me.TLabel40.MarginTopBottom = 0
        Me.TLabel40.Name = "TLabel40"
        Me.TLabel40.Size = New System.Drawing.Size(61, 15)
        Me.TLabel40.TabIndex = 84
        Me.TLabel40.Text = ""
        '
        'TLabel41
        '
        Me.TLabel41.BackColorOpacity = CType(0, Byte)
        Me.TLabel41.Location = New System.Drawing.Point(5, 23)
        Me.TLabel41.MarginLeftRight = 0
        Me.TLabel41.MarginTopBottom = 0
        Me.TLabel41.Name = "TLabel41"
        Me.TLabel41.Size = New System.Drawing.Size(70, 19)
        Me.TLabel41.TabIndex = 83
        Me.TLabel41.Text = "Pack Type"
        '
        'TLabel42
        '
        Me.TLabel42.BackColor = System.Drawing.Color.Transparent
        Me.TLabel42.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel42.Location = New System.Drawing.Point(81, 61)
        Me.TLabel42.MarginLeftRight = 0
        Me.TLabel42.MarginTopBottom = 0
        Me.TLabel42.Name = "TLabel42"
        Me.TLabel42.Size = New System.Drawing.Size(61, 15)
        Me.TLabel42.TabIndex = 88
        Me.TLabel42.Text = ""
        '
        'TLabel43
        '
        Me.TLabel43.BackColorOpacity = CType(0, Byte)
        Me.TLabel43.Location = New System.Drawing.Point(5, 43)
        Me.TLabel43.MarginLeftRight = 0
        Me.TLabel43.MarginTopBottom = 0
        Me.TLabel43.Name = "TLabel43"
        Me.TLabel43.Size = New System.Drawing.Size(70, 19)
        Me.TLabel43.TabIndex = 85
        Me.TLabel43.Text = "Pack Count"
        '
        'TLabel44
        '
        Me.TLabel44.BackColorOpacity = CType(0, Byte)
        Me.TLabel44.Location = New System.Drawing.Point(4, 64)
        Me.TLabel44.MarginLeftRight = 0
        Me.TLabel44.MarginTopBottom = 0
        Me.TLabel44.Name = "TLabel44"
        Me.TLabel44.Size = New System.Drawing.Size(71, 19)
        Me.TLabel44.TabIndex = 87
        Me.TLabel44.Text = "Fruit Size"
        '
        'TLabel45
        '
        Me.TLabel45.BackColor = System.Drawing.Color.Transparent
        Me.TLabel45.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel45.Location = New System.Drawing.Point(81, 40)
        Me.TLabel45.MarginLeftRight = 0
        Me.TLabel45.MarginTopBottom = 0
        Me.TLabel45.Name = "TLabel45"
        Me.TLabel45.Size = New System.Drawing.Size(61, 15)
        Me.TLabel45.TabIndex = 86
        Me.TLabel45.Text = ""
        '
        'RoundTextBox2
        '
        Me.RoundTextBox2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.RoundTextBox2.Location = New System.Drawing.Point(5, 145)
        Me.RoundTextBox2.Name = "RoundTextBox2"
        Me.RoundTextBox2.ShadowText = ""
        Me.RoundTextBox2.Size = New System.Drawing.Size(313, 35)
        Me.RoundTextBox2.TabIndex = 71
        '
        'TLabel2
        '
        Me.TLabel2.BackColor = System.Drawing.Color.Green
        Me.TLabel2.BackColorOpacity = CType(180, Byte)
        Me.TLabel2.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel2.Location = New System.Drawing.Point(0, 0)
        Me.TLabel2.MarginLeftRight = 0
        Me.TLabel2.MarginTopBottom = 0
        Me.TLabel2.Name = "TLabel2"
        Me.TLabel2.Size = New System.Drawing.Size(321, 21)
        Me.TLabel2.TabIndex = 70
        Me.TLabel2.Text = "Bins - Scanned : 0"
        Me.TLabel2.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel2.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TVistaButton5
        '
        Me.TVistaButton5.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton5.Enabled = false
        Me.TVistaButton5.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton5.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton5.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton5.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton5.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton5.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton5.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton5.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton5.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton5.IconPosition = New System.Drawing.Point(5, 5)
        Me.TVistaButton5.ImageDesignerIcon = CType(resources.GetObject("TVistaButton5.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton5.ImageResxIcon = "Send16.png"
        Me.TVistaButton5.Location = New System.Drawing.Point(164, 185)
        Me.TVistaButton5.Name = "TVistaButton5"
        Me.TVistaButton5.Opacity = CType(150, Byte)
        Me.TVistaButton5.Size = New System.Drawing.Size(153, 28)
        Me.TVistaButton5.TabIndex = 66
        Me.TVistaButton5.Text = "Send"
        '
        'TVistaButton6
        '
        Me.TVistaButton6.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton6.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton6.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton6.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton6.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton6.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton6.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton6.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton6.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton6.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton6.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton6.ImageDesignerIcon = CType(resources.GetObject("TVistaButton6.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton6.ImageResxIcon = "Back16.png"
        Me.TVistaButton6.Location = New System.Drawing.Point(5, 185)
        Me.TVistaButton6.Name = "TVistaButton6"
        Me.TVistaButton6.Opacity = CType(150, Byte)
        Me.TVistaButton6.Size = New System.Drawing.Size(153, 28)
        Me.TVistaButton6.TabIndex = 65
        Me.TVistaButton6.Text = "Back"
        '
        'TPanel1
        '
        Me.TPanel1.Controls.Add(Me.TLabel29)
        Me.TPanel1.Controls.Add(Me.TLabel30)
        Me.TPanel1.Controls.Add(Me.TLabel31)
        Me.TPanel1.Controls.Add(Me.TLabel32)
        Me.TPanel1.Controls.Add(Me.TLabel33)
        Me.TPanel1.Controls.Add(Me.TLabel34)
        Me.TPanel1.Controls.Add(Me.TLabel35)
        Me.TPanel1.Controls.Add(Me.TLabel36)
        Me.TPanel1.Controls.Add(Me.TLabel28)
        Me.TPanel1.Controls.Add(Me.TLabel3)
        Me.TPanel1.Controls.Add(Me.DataGrid2)
        Me.TPanel1.Controls.Add(Me.TLabel4)
        Me.TPanel1.Controls.Add(Me.TVistaButton7)
        Me.TPanel1.Controls.Add(Me.TVistaButton8)
        Me.TPanel1.EnableDoubleBuffering = true
        Me.TPanel1.Location = New System.Drawing.Point(1065, 0)
        Me.TPanel1.Name = "TPanel1"
        Me.TPanel1.Size = New System.Drawing.Size(321, 238)
        '
        'TLabel29
        '
        Me.TLabel29.BackColor = System.Drawing.Color.Transparent
        Me.TLabel29.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel29.Location = New System.Drawing.Point(91, 163)
        Me.TLabel29.MarginLeftRight = 0
        Me.TLabel29.MarginTopBottom = 0
        Me.TLabel29.Name = "TLabel29"
        Me.TLabel29.Size = New System.Drawing.Size(37, 15)
        Me.TLabel29.TabIndex = 97
        Me.TLabel29.Text = ""
        '
        'TLabel30
        '
        Me.TLabel30.BackColorOpacity = CType(0, Byte)
        Me.TLabel30.Location = New System.Drawing.Point(5, 163)
        Me.TLabel30.MarginLeftRight = 0
        Me.TLabel30.MarginTopBottom = 0
        Me.TLabel30.Name = "TLabel30"
        Me.TLabel30.Size = New System.Drawing.Size(80, 15)
        Me.TLabel30.TabIndex = 96
        Me.TLabel30.Text = "Store Source"
        '
        'TLabel31
        '
        Me.TLabel31.BackColor = System.Drawing.Color.Transparent
        Me.TLabel31.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel31.Location = New System.Drawing.Point(91, 143)
        Me.TLabel31.MarginLeftRight = 0
        Me.TLabel31.MarginTopBottom = 0
        Me.TLabel31.Name = "TLabel31"
        Me.TLabel31.Size = New System.Drawing.Size(37, 15)
        Me.TLabel31.TabIndex = 95
        Me.TLabel31.Text = ""
        '
        'TLabel32
        '
        Me.TLabel32.BackColorOpacity = CType(0, Byte)
        Me.TLabel32.Location = New System.Drawing.Point(5, 143)
        Me.TLabel32.MarginLeftRight = 0
        Me.TLabel32.MarginTopBottom = 0
        Me.TLabel32.Name = "TLabel32"
        Me.TLabel32.Size = New System.Drawing.Size(67, 15)
        Me.TLabel32.TabIndex = 94
        Me.TLabel32.Text = "Material"
        '
        'TLabel33
        '
        Me.TLabel33.BackColor = System.Drawing.Color.Transparent
        Me.TLabel33.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel33.Location = New System.Drawing.Point(91, 184)
        Me.TLabel33.MarginLeftRight = 0
        Me.TLabel33.MarginTopBottom = 0
        Me.TLabel33.Name = "TLabel33"
        Me.TLabel33.Size = New System.Drawing.Size(37, 15)
        Me.TLabel33.TabIndex = 93
        Me.TLabel33.Text = ""
        '
        'TLabel34
        '
        Me.TLabel34.BackColor = System.Drawing.Color.Transparent
        Me.TLabel34.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel34.Location = New System.Drawing.Point(91, 122)
        Me.TLabel34.MarginLeftRight = 0
        Me.TLabel34.MarginTopBottom = 0
        Me.TLabel34.Name = "TLabel34"
        Me.TLabel34.Size = New System.Drawing.Size(37, 15)
        Me.TLabel34.TabIndex = 92
        Me.TLabel34.Text = ""
        '
        'TLabel35
        '
        Me.TLabel35.BackColorOpacity = CType(0, Byte)
        Me.TLabel35.Location = New System.Drawing.Point(5, 184)
        Me.TLabel35.MarginLeftRight = 0
        Me.TLabel35.MarginTopBottom = 0
        Me.TLabel35.Name = "TLabel35"
        Me.TLabel35.Size = New System.Drawing.Size(67, 15)
        Me.TLabel35.TabIndex = 91
        Me.TLabel35.Text = "Dry Matter"
        '
        'TLabel36
        '
        Me.TLabel36.BackColorOpacity = CType(0, Byte)
        Me.TLabel36.Location = New System.Drawing.Point(5, 122)
        Me.TLabel36.MarginLeftRight = 0
        Me.TLabel36.MarginTopBottom = 0
        Me.TLabel36.Name = "TLabel36"
        Me.TLabel36.Size = New System.Drawing.Size(67, 15)
        Me.TLabel36.TabIndex = 90
        Me.TLabel36.Text = "Mat Area"
        '
        'TLabel28
        '
        Me.TLabel28.BackColor = System.Drawing.Color.Green
        Me.TLabel28.BackColorOpacity = CType(180, Byte)
        Me.TLabel28.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel28.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel28.Location = New System.Drawing.Point(0, 94)
        Me.TLabel28.MarginLeftRight = 0
        Me.TLabel28.MarginTopBottom = 0
        Me.TLabel28.Name = "TLabel28"
        Me.TLabel28.Size = New System.Drawing.Size(321, 21)
        Me.TLabel28.TabIndex = 84
        Me.TLabel28.Text = "Line Data"
        Me.TLabel28.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel28.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel3
        '
        Me.TLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TLabel3.BackColorOpacity = CType(255, Byte)
        Me.TLabel3.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel3.ForeColor = System.Drawing.Color.White
        Me.TLabel3.Location = New System.Drawing.Point(3, 23)
        Me.TLabel3.MarginLeftRight = 0
        Me.TLabel3.MarginTopBottom = 0
        Me.TLabel3.Name = "TLabel3"
        Me.TLabel3.Size = New System.Drawing.Size(312, 21)
        Me.TLabel3.TabIndex = 75
        Me.TLabel3.Text = " Bin Number"
        Me.TLabel3.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'DataGrid2
        '
        Me.DataGrid2.BackgroundColor = System.Drawing.Color.Silver
        Me.DataGrid2.Location = New System.Drawing.Point(3, 23)
        Me.DataGrid2.Name = "DataGrid2"
        Me.DataGrid2.RowHeadersVisible = false
        Me.DataGrid2.Size = New System.Drawing.Size(312, 63)
        Me.DataGrid2.TabIndex = 72
        '
        'TLabel4
        '
        Me.TLabel4.BackColor = System.Drawing.Color.Green
        Me.TLabel4.BackColorOpacity = CType(180, Byte)
        Me.TLabel4.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel4.Location = New System.Drawing.Point(0, 0)
        Me.TLabel4.MarginLeftRight = 0
        Me.TLabel4.MarginTopBottom = 0
        Me.TLabel4.Name = "TLabel4"
        Me.TLabel4.Size = New System.Drawing.Size(321, 21)
        Me.TLabel4.TabIndex = 70
        Me.TLabel4.Text = "Bins - Scanned : 0"
        Me.TLabel4.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel4.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TVistaButton7
        '
        Me.TVistaButton7.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton7.Enabled = false
        Me.TVistaButton7.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton7.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton7.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton7.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton7.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton7.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton7.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton7.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton7.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton7.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton7.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton7.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton7.IconPosition = New System.Drawing.Point(5, 5)
        Me.TVistaButton7.ImageDesignerIcon = CType(resources.GetObject("TVistaButton7.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton7.ImageResxIcon = "Send16.png"
        Me.TVistaButton7.Location = New System.Drawing.Point(164, 206)
        Me.TVistaButton7.Name = "TVistaButton7"
        Me.TVistaButton7.Opacity = CType(150, Byte)
        Me.TVistaButton7.Size = New System.Drawing.Size(153, 28)
        Me.TVistaButton7.TabIndex = 66
        Me.TVistaButton7.Text = "Send"
        '
        'TVistaButton8
        '
        Me.TVistaButton8.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton8.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton8.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton8.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton8.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton8.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton8.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton8.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton8.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton8.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton8.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton8.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton8.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton8.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton8.ImageDesignerIcon = CType(resources.GetObject("TVistaButton8.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton8.ImageResxIcon = "Back16.png"
        Me.TVistaButton8.Location = New System.Drawing.Point(5, 206)
        Me.TVistaButton8.Name = "TVistaButton8"
        Me.TVistaButton8.Opacity = CType(150, Byte)
        Me.TVistaButton8.Size = New System.Drawing.Size(153, 28)
        Me.TVistaButton8.TabIndex = 65
        Me.TVistaButton8.Text = "Back"
        '
        'pnlHolds
        '
        Me.pnlHolds.Controls.Add(Me.btnBack3)
        Me.pnlHolds.Controls.Add(Me.TPanelVista5)
        Me.pnlHolds.Controls.Add(Me.TLabel12)
        Me.pnlHolds.Controls.Add(Me.TPanelVista4)
        Me.pnlHolds.Controls.Add(Me.TLabel10)
        Me.pnlHolds.Controls.Add(Me.TPanelVista3)
        Me.pnlHolds.Controls.Add(Me.TLabel38)
        Me.pnlHolds.Controls.Add(Me.btnClose3)
        Me.pnlHolds.EnableDoubleBuffering = true
        Me.pnlHolds.Location = New System.Drawing.Point(492, 0)
        Me.pnlHolds.Name = "pnlHolds"
        Me.pnlHolds.Size = New System.Drawing.Size(240, 320)
        '
        'btnBack3
        '
        Me.btnBack3.BackColor = System.Drawing.Color.Transparent
        Me.btnBack3.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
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
        Me.btnBack3.Location = New System.Drawing.Point(3, 288)
        Me.btnBack3.Name = "btnBack3"
        Me.btnBack3.Opacity = CType(150, Byte)
        Me.btnBack3.Size = New System.Drawing.Size(113, 28)
        Me.btnBack3.TabIndex = 88
        Me.btnBack3.Text = "Back"
        '
        'TPanelVista5
        '
        Me.TPanelVista5.Controls.Add(Me.lblInternalHolds)
        Me.TPanelVista5.GradientBackground.Color1 = System.Drawing.Color.WhiteSmoke
        Me.TPanelVista5.GradientBackground.Color2 = System.Drawing.Color.Empty
        Me.TPanelVista5.GradientBackground.Color3 = System.Drawing.Color.Empty
        Me.TPanelVista5.GradientBackground.Color4 = System.Drawing.Color.LightGray
        Me.TPanelVista5.Location = New System.Drawing.Point(3, 219)
        Me.TPanelVista5.Name = "TPanelVista5"
        Me.TPanelVista5.Size = New System.Drawing.Size(234, 63)
        '
        'lblInternalHolds
        '
        Me.lblInternalHolds.BackColor = System.Drawing.Color.Transparent
        Me.lblInternalHolds.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblInternalHolds.Location = New System.Drawing.Point(3, 3)
        Me.lblInternalHolds.MarginLeftRight = 0
        Me.lblInternalHolds.MarginTopBottom = 0
        Me.lblInternalHolds.Name = "lblInternalHolds"
        Me.lblInternalHolds.Size = New System.Drawing.Size(228, 57)
        Me.lblInternalHolds.TabIndex = 86
        Me.lblInternalHolds.Text = ""
        '
        'TLabel12
        '
        Me.TLabel12.BackColor = System.Drawing.Color.Green
        Me.TLabel12.BackColorOpacity = CType(180, Byte)
        Me.TLabel12.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel12.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel12.Location = New System.Drawing.Point(0, 192)
        Me.TLabel12.MarginLeftRight = 0
        Me.TLabel12.MarginTopBottom = 0
        Me.TLabel12.Name = "TLabel12"
        Me.TLabel12.Size = New System.Drawing.Size(240, 21)
        Me.TLabel12.TabIndex = 86
        Me.TLabel12.Text = "Internal Hold(s)"
        Me.TLabel12.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel12.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TPanelVista4
        '
        Me.TPanelVista4.Controls.Add(Me.lblBlockedHolds)
        Me.TPanelVista4.GradientBackground.Color1 = System.Drawing.Color.WhiteSmoke
        Me.TPanelVista4.GradientBackground.Color2 = System.Drawing.Color.Empty
        Me.TPanelVista4.GradientBackground.Color3 = System.Drawing.Color.Empty
        Me.TPanelVista4.GradientBackground.Color4 = System.Drawing.Color.LightGray
        Me.TPanelVista4.Location = New System.Drawing.Point(3, 123)
        Me.TPanelVista4.Name = "TPanelVista4"
        Me.TPanelVista4.Size = New System.Drawing.Size(234, 63)
        '
        'lblBlockedHolds
        '
        Me.lblBlockedHolds.BackColor = System.Drawing.Color.Transparent
        Me.lblBlockedHolds.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblBlockedHolds.Location = New System.Drawing.Point(3, 3)
        Me.lblBlockedHolds.MarginLeftRight = 0
        Me.lblBlockedHolds.MarginTopBottom = 0
        Me.lblBlockedHolds.Name = "lblBlockedHolds"
        Me.lblBlockedHolds.Size = New System.Drawing.Size(228, 57)
        Me.lblBlockedHolds.TabIndex = 86
        Me.lblBlockedHolds.Text = ""
        '
        'TLabel10
        '
        Me.TLabel10.BackColor = System.Drawing.Color.Green
        Me.TLabel10.BackColorOpacity = CType(180, Byte)
        Me.TLabel10.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel10.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel10.Location = New System.Drawing.Point(0, 96)
        Me.TLabel10.MarginLeftRight = 0
        Me.TLabel10.MarginTopBottom = 0
        Me.TLabel10.Name = "TLabel10"
        Me.TLabel10.Size = New System.Drawing.Size(240, 21)
        Me.TLabel10.TabIndex = 83
        Me.TLabel10.Text = "Blocked Hold(s)"
        Me.TLabel10.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel10.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TPanelVista3
        '
        Me.TPanelVista3.Controls.Add(Me.lblMarketHolds)
        Me.TPanelVista3.Controls.Add(Me.TLabel18)
        Me.TPanelVista3.GradientBackground.Color1 = System.Drawing.Color.WhiteSmoke
        Me.TPanelVista3.GradientBackground.Color2 = System.Drawing.Color.Empty
        Me.TPanelVista3.GradientBackground.Color3 = System.Drawing.Color.Empty
        Me.TPanelVista3.GradientBackground.Color4 = System.Drawing.Color.LightGray
        Me.TPanelVista3.Location = New System.Drawing.Point(3, 27)
        Me.TPanelVista3.Name = "TPanelVista3"
        Me.TPanelVista3.Size = New System.Drawing.Size(234, 63)
        '
        'lblMarketHolds
        '
        Me.lblMarketHolds.BackColor = System.Drawing.Color.Transparent
        Me.lblMarketHolds.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.lblMarketHolds.Location = New System.Drawing.Point(3, 3)
        Me.lblMarketHolds.MarginLeftRight = 0
        Me.lblMarketHolds.MarginTopBottom = 0
        Me.lblMarketHolds.Name = "lblMarketHolds"
        Me.lblMarketHolds.Size = New System.Drawing.Size(228, 57)
        Me.lblMarketHolds.TabIndex = 85
        Me.lblMarketHolds.Text = ""
        '
        'TLabel18
        '
        Me.TLabel18.BackColor = System.Drawing.Color.Transparent
        Me.TLabel18.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel18.Location = New System.Drawing.Point(3, 3)
        Me.TLabel18.MarginLeftRight = 0
        Me.TLabel18.MarginTopBottom = 0
        Me.TLabel18.Name = "TLabel18"
        Me.TLabel18.Size = New System.Drawing.Size(228, 57)
        Me.TLabel18.TabIndex = 77
        Me.TLabel18.Text = ""
        '
        'TLabel38
        '
        Me.TLabel38.BackColor = System.Drawing.Color.Green
        Me.TLabel38.BackColorOpacity = CType(180, Byte)
        Me.TLabel38.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel38.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel38.Location = New System.Drawing.Point(0, 0)
        Me.TLabel38.MarginLeftRight = 0
        Me.TLabel38.MarginTopBottom = 0
        Me.TLabel38.Name = "TLabel38"
        Me.TLabel38.Size = New System.Drawing.Size(240, 21)
        Me.TLabel38.TabIndex = 81
        Me.TLabel38.Text = "Market Hold(s)"
        Me.TLabel38.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel38.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnClose3
        '
        Me.btnClose3.BackColor = System.Drawing.Color.Transparent
        Me.btnClose3.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.btnClose3.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose3.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose3.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose3.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose3.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnClose3.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose3.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnClose3.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose3.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose3.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose3.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose3.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose3.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.btnClose3.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose3.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose3.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.btnClose3.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnClose3.ImageDesignerIcon = CType(resources.GetObject("btnClose3.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnClose3.ImageResxIcon = "Close16.png"
        Me.btnClose3.Location = New System.Drawing.Point(124, 288)
        Me.btnClose3.Name = "btnClose3"
        Me.btnClose3.Opacity = CType(150, Byte)
        Me.btnClose3.Size = New System.Drawing.Size(113, 28)
        Me.btnClose3.TabIndex = 41
        Me.btnClose3.Text = "Close"
        '
        'TPanel3
        '
        Me.TPanel3.Controls.Add(Me.TLabel25)
        Me.TPanel3.Controls.Add(Me.TVistaButton1)
        Me.TPanel3.Controls.Add(Me.TLabel20)
        Me.TPanel3.Controls.Add(Me.TLabel24)
        Me.TPanel3.Controls.Add(Me.TLabel27)
        Me.TPanel3.Controls.Add(Me.TVistaButton2)
        Me.TPanel3.EnableDoubleBuffering = true
        Me.TPanel3.Location = New System.Drawing.Point(1392, 0)
        Me.TPanel3.Name = "TPanel3"
        Me.TPanel3.Size = New System.Drawing.Size(321, 238)
        '
        'TLabel25
        '
        Me.TLabel25.BackColor = System.Drawing.Color.Transparent
        Me.TLabel25.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel25.Location = New System.Drawing.Point(3, 166)
        Me.TLabel25.MarginLeftRight = 0
        Me.TLabel25.MarginTopBottom = 0
        Me.TLabel25.Name = "TLabel25"
        Me.TLabel25.Size = New System.Drawing.Size(312, 38)
        Me.TLabel25.TabIndex = 89
        Me.TLabel25.Text = ""
        '
        'TVistaButton1
        '
        Me.TVistaButton1.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton1.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TVistaButton1.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton1.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton1.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.TVistaButton1.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton1.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TVistaButton1.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.TVistaButton1.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.TVistaButton1.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.TVistaButton1.GradientBackgroundPressed.Color1 = System.Drawing.Color.Honeydew
        Me.TVistaButton1.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.TVistaButton1.GradientBackgroundPressed.Color4 = System.Drawing.Color.DarkGreen
        Me.TVistaButton1.IconPosition = New System.Drawing.Point(2, 5)
        Me.TVistaButton1.ImageDesignerIcon = CType(resources.GetObject("TVistaButton1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.TVistaButton1.ImageResxIcon = "Back16.png"
        Me.TVistaButton1.Location = New System.Drawing.Point(3, 206)
        Me.TVistaButton1.Name = "TVistaButton1"
        Me.TVistaButton1.Opacity = CType(150, Byte)
        Me.TVistaButton1.Size = New System.Drawing.Size(153, 28)
        Me.TVistaButton1.TabIndex = 88
        Me.TVistaButton1.Text = "Back"
        '
        'TLabel20
        '
        Me.TLabel20.BackColor = System.Drawing.Color.Green
        Me.TLabel20.BackColorOpacity = CType(180, Byte)
        Me.TLabel20.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel20.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel20.Location = New System.Drawing.Point(0, 143)
        Me.TLabel20.MarginLeftRight = 0
        Me.TLabel20.MarginTopBottom = 0
        Me.TLabel20.Name = "TLabel20"
        Me.TLabel20.Size = New System.Drawing.Size(321, 21)
        Me.TLabel20.TabIndex = 86
        Me.TLabel20.Text = "Internal Hold(s)"
        Me.TLabel20.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel20.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel24
        '
        Me.TLabel24.BackColor = System.Drawing.Color.Green
        Me.TLabel24.BackColorOpacity = CType(180, Byte)
        Me.TLabel24.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel24.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel24.Location = New System.Drawing.Point(0, 76)
        Me.TLabel24.MarginLeftRight = 0
        Me.TLabel24.MarginTopBottom = 0
        Me.TLabel24.Name = "TLabel24"
        Me.TLabel24.Size = New System.Drawing.Size(321, 21)
        Me.TLabel24.TabIndex = 83
        Me.TLabel24.Text = "Blocked Hold(s)"
        Me.TLabel24.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel24.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel27
        '
        Me.TLabel27.BackColor = System.Drawing.Color.Green
        Me.TLabel27.BackColorOpacity = CType(180, Byte)
        Me.TLabel27.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
        Me.TLabel27.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel27.Location = New System.Drawing.Point(0, 0)
        Me.TLabel27.MarginLeftRight = 0
        Me.TLabel27.MarginTopBottom = 0
        Me.TLabel27.Name = "TLabel27"
        Me.TLabel27.Size = New System.Drawing.Size(321, 21)
        Me.TLabel27.TabIndex = 81
        Me.TLabel27.Text = "Market Hold(s)"
        Me.TLabel27.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel27.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TVistaButton2
        '
        Me.TVistaButton2.BackColor = System.Drawing.Color.Transparent
        Me.TVistaButton2.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold)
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
        Me.TVistaButton2.Location = New System.Drawing.Point(162, 206)
        Me.TVistaButton2.Name = "TVistaButton2"
        Me.TVistaButton2.Opacity = CType(150, Byte)
        Me.TVistaButton2.Size = New System.Drawing.Size(153, 28)
        Me.TVistaButton2.TabIndex = 41
        Me.TVistaButton2.Text = "Close"
        '
        'Enquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1616, 320)
        Me.Controls.Add(Me.TPanel3)
        Me.Controls.Add(Me.pnlHolds)
        Me.Controls.Add(Me.TPanel1)
        Me.Controls.Add(Me.TPanel2)
        Me.Controls.Add(Me.pnlLineData)
        Me.Controls.Add(Me.pnlItemData)
        Me.KeyPreview = true
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = false
        Me.Name = "Enquiry"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlItemData.ResumeLayout(false)
        Me.TPanelVista2.ResumeLayout(false)
        Me.pnlLineData.ResumeLayout(false)
        Me.TPanelVista1.ResumeLayout(false)
        Me.TPanel2.ResumeLayout(false)
        Me.TPanel1.ResumeLayout(false)
        Me.pnlHolds.ResumeLayout(false)
        Me.TPanelVista5.ResumeLayout(false)
        Me.TPanelVista4.ResumeLayout(false)
        Me.TPanelVista3.ResumeLayout(false)
        Me.TPanel3.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
