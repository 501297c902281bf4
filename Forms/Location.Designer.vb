Imports DataAccess
Imports BusinessObjects

Partial Public Class Location
    Inherits System.Windows.Forms.Form

#Region "SDKControls"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Location))
        Dim RowStyle16 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim ItemStyleText10 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText11 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText12 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim RowStyle6 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim ItemStyleText1 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText2 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText3 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim RowStyle3 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim ItemStyleText4 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText5 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText6 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim RowStyle4 As EvreRex.RowStyle = New EvreRex.RowStyle
        Dim ItemStyleText7 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText8 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Dim ItemStyleText9 As EvreRex.ItemStyleText = New EvreRex.ItemStyleText
        Me.pnlLocate = New EvreRex.TransparentControls.TPanel
        Me.txtScanFocus = New System.Windows.Forms.TextBox
        Me.lblClass = New EvreRex.TransparentControls.TLabel
        Me.lblBatched = New EvreRex.TransparentControls.TLabel
        Me.TLabel13 = New EvreRex.TransparentControls.TLabel
        Me.lblValidation = New EvreRex.TransparentControls.TLabel
        Me.TLabel7 = New EvreRex.TransparentControls.TLabel
        Me.lblLocationMode = New EvreRex.TransparentControls.TLabel
        Me.btnSave = New EvreRex.TransparentControls.TVistaButton
        Me.btnClose1 = New EvreRex.TransparentControls.TVistaButton
        Me.btnNext1 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel6 = New EvreRex.TransparentControls.TLabel
        Me.txtItem = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel5 = New EvreRex.TransparentControls.TLabel
        Me.txtHeight = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel4 = New EvreRex.TransparentControls.TLabel
        Me.txtColumn = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel3 = New EvreRex.TransparentControls.TLabel
        Me.txtRow = New EvreRex.RoundTextBox.RoundTextBox
        Me.TLabel1 = New EvreRex.TransparentControls.TLabel
        Me.TLabel2 = New EvreRex.TransparentControls.TLabel
        Me.txtRoom = New EvreRex.RoundTextBox.RoundTextBox
        Me.pnlView = New EvreRex.TransparentControls.TPanel
        Me.btnNext3 = New EvreRex.TransparentControls.TVistaButton
        Me.lblBatchedCount = New EvreRex.TransparentControls.TLabel
        Me.btnSend = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel8 = New EvreRex.TransparentControls.TLabel
        Me.btnBack3 = New EvreRex.TransparentControls.TVistaButton
        Me.btnDelete = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel15 = New EvreRex.TransparentControls.TLabel
        Me.tlBatchedLocations = New EvreRex.TouchList
        Me.TLabel11 = New EvreRex.TransparentControls.TLabel
        Me.pnlBatched = New EvreRex.TransparentControls.TPanel
        Me.lblBatchedRows = New EvreRex.TransparentControls.TLabel
        Me.lblBatchedRooms = New EvreRex.TransparentControls.TLabel
        Me.lbl2 = New EvreRex.TransparentControls.TLabel
        Me.lbl1 = New EvreRex.TransparentControls.TLabel
        Me.btnGetLocations = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel16 = New EvreRex.TransparentControls.TLabel
        Me.TLabel14 = New EvreRex.TransparentControls.TLabel
        Me.tlSiteLocations = New EvreRex.TouchList
        Me.btnBack4 = New EvreRex.TransparentControls.TVistaButton
        Me.btnClose4 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlPalletInfo = New EvreRex.TransparentControls.TPanel
        Me.lblPalletStatus = New EvreRex.TransparentControls.TLabel
        Me.TLabel22 = New EvreRex.TransparentControls.TLabel
        Me.lblPreloadStatus = New EvreRex.TransparentControls.TLabel
        Me.TLabel20 = New EvreRex.TransparentControls.TLabel
        Me.lblOrderNumber = New EvreRex.TransparentControls.TLabel
        Me.TLabel19 = New EvreRex.TransparentControls.TLabel
        Me.lblMatIndicator = New EvreRex.TransparentControls.TLabel
        Me.TLabel18 = New EvreRex.TransparentControls.TLabel
        Me.TLabel12 = New EvreRex.TransparentControls.TLabel
        Me.lblLocation = New EvreRex.TransparentControls.TLabel
        Me.lblLOPriority = New EvreRex.TransparentControls.TLabel
        Me.TLabel9 = New EvreRex.TransparentControls.TLabel
        Me.txtPalletInfoScan = New EvreRex.RoundTextBox.RoundTextBox
        Me.btnNext2 = New EvreRex.TransparentControls.TVistaButton
        Me.btnBack2 = New EvreRex.TransparentControls.TVistaButton
        Me.TLabel17 = New EvreRex.TransparentControls.TLabel
        Me.pnlLocate.SuspendLayout()
        Me.pnlView.SuspendLayout()
        Me.pnlBatched.SuspendLayout()
        Me.pnlPalletInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLocate
        '
        Me.pnlLocate.Controls.Add(Me.txtScanFocus)
        Me.pnlLocate.Controls.Add(Me.lblClass)
        Me.pnlLocate.Controls.Add(Me.lblBatched)
        Me.pnlLocate.Controls.Add(Me.TLabel13)
        Me.pnlLocate.Controls.Add(Me.lblValidation)
        Me.pnlLocate.Controls.Add(Me.TLabel7)
        Me.pnlLocate.Controls.Add(Me.lblLocationMode)
        Me.pnlLocate.Controls.Add(Me.btnSave)
        Me.pnlLocate.Controls.Add(Me.btnClose1)
        Me.pnlLocate.Controls.Add(Me.btnNext1)
        Me.pnlLocate.Controls.Add(Me.TLabel6)
        Me.pnlLocate.Controls.Add(Me.txtItem)
        Me.pnlLocate.Controls.Add(Me.TLabel5)
        Me.pnlLocate.Controls.Add(Me.txtHeight)
        Me.pnlLocate.Controls.Add(Me.TLabel4)
        Me.pnlLocate.Controls.Add(Me.txtColumn)
        Me.pnlLocate.Controls.Add(Me.TLabel3)
        Me.pnlLocate.Controls.Add(Me.txtRow)
        Me.pnlLocate.Controls.Add(Me.TLabel1)
        Me.pnlLocate.Controls.Add(Me.TLabel2)
        Me.pnlLocate.Controls.Add(Me.txtRoom)
        Me.pnlLocate.EnableDoubleBuffering = True
        Me.pnlLocate.Location = New System.Drawing.Point(0, 0)
        Me.pnlLocate.Name = "pnlLocate"
        Me.pnlLocate.Size = New System.Drawing.Size(240, 320)
        '
        'txtScanFocus
        '
        Me.txtScanFocus.Location = New System.Drawing.Point(176, 0)
        Me.txtScanFocus.Name = "txtScanFocus"
        Me.txtScanFocus.Size = New System.Drawing.Size(64, 21)
        Me.txtScanFocus.TabIndex = 71
        '
        'lblClass
        '
        Me.lblClass.BackColor = System.Drawing.Color.Green
        Me.lblClass.BackColorOpacity = CType(50, Byte)
        Me.lblClass.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.lblClass.Location = New System.Drawing.Point(1, 2)
        Me.lblClass.MarginLeftRight = 0
        Me.lblClass.MarginTopBottom = 0
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.Size(72, 16)
        Me.lblClass.TabIndex = 70
        Me.lblClass.Text = "SEEKAFRESH"
        Me.lblClass.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblClass.TextAlignVertical = System.Drawing.StringAlignment.Center
        Me.lblClass.Visible = False
        '
        'lblBatched
        '
        Me.lblBatched.BackColorOpacity = CType(200, Byte)
        Me.lblBatched.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblBatched.Location = New System.Drawing.Point(195, 217)
        Me.lblBatched.MarginLeftRight = 0
        Me.lblBatched.MarginTopBottom = 0
        Me.lblBatched.Name = "lblBatched"
        Me.lblBatched.Size = New System.Drawing.Size(39, 35)
        Me.lblBatched.TabIndex = 69
        Me.lblBatched.Text = "@"
        Me.lblBatched.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblBatched.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel13
        '
        Me.TLabel13.BackColor = System.Drawing.Color.Green
        Me.TLabel13.BackColorOpacity = CType(180, Byte)
        Me.TLabel13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel13.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel13.Location = New System.Drawing.Point(0, 48)
        Me.TLabel13.MarginLeftRight = 0
        Me.TLabel13.MarginTopBottom = 0
        Me.TLabel13.Name = "TLabel13"
        Me.TLabel13.Size = New System.Drawing.Size(240, 21)
        Me.TLabel13.TabIndex = 68
        Me.TLabel13.Text = "Validation"
        Me.TLabel13.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel13.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'lblValidation
        '
        Me.lblValidation.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblValidation.Location = New System.Drawing.Point(6, 75)
        Me.lblValidation.MarginLeftRight = 0
        Me.lblValidation.MarginTopBottom = 0
        Me.lblValidation.Name = "lblValidation"
        Me.lblValidation.Size = New System.Drawing.Size(230, 19)
        Me.lblValidation.TabIndex = 67
        Me.lblValidation.Text = ""
        Me.lblValidation.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblValidation.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel7
        '
        Me.TLabel7.BackColor = System.Drawing.Color.Green
        Me.TLabel7.BackColorOpacity = CType(180, Byte)
        Me.TLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel7.Location = New System.Drawing.Point(0, 100)
        Me.TLabel7.MarginLeftRight = 0
        Me.TLabel7.MarginTopBottom = 0
        Me.TLabel7.Name = "TLabel7"
        Me.TLabel7.Size = New System.Drawing.Size(240, 21)
        Me.TLabel7.TabIndex = 58
        Me.TLabel7.Text = "Location Information"
        Me.TLabel7.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel7.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'lblLocationMode
        '
        Me.lblLocationMode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLocationMode.Location = New System.Drawing.Point(7, 23)
        Me.lblLocationMode.MarginLeftRight = 0
        Me.lblLocationMode.MarginTopBottom = 0
        Me.lblLocationMode.Name = "lblLocationMode"
        Me.lblLocationMode.Size = New System.Drawing.Size(230, 19)
        Me.lblLocationMode.TabIndex = 57
        Me.lblLocationMode.Text = ""
        Me.lblLocationMode.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblLocationMode.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSave.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSave.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSave.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSave.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnSave.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSave.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSave.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnSave.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnSave.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSave.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSave.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSave.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnSave.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSave.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSave.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSave.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnSave.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnSave.ImageDesignerIcon = CType(resources.GetObject("btnSave.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnSave.ImageResxIcon = "New16.png"
        Me.btnSave.Location = New System.Drawing.Point(85, 258)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Opacity = CType(150, Byte)
        Me.btnSave.Size = New System.Drawing.Size(73, 28)
        Me.btnSave.TabIndex = 56
        Me.btnSave.Text = "Save"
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
        Me.btnClose1.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose1.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose1.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose1.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose1.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnClose1.ImageDesignerIcon = CType(resources.GetObject("btnClose1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnClose1.ImageResxIcon = "Close16.png"
        Me.btnClose1.Location = New System.Drawing.Point(6, 258)
        Me.btnClose1.Name = "btnClose1"
        Me.btnClose1.Opacity = CType(150, Byte)
        Me.btnClose1.Size = New System.Drawing.Size(73, 28)
        Me.btnClose1.TabIndex = 55
        Me.btnClose1.Text = "Close"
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
        Me.btnNext1.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnNext1.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnNext1.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnNext1.IconPosition = New System.Drawing.Point(55, 5)
        Me.btnNext1.ImageDesignerIcon = CType(resources.GetObject("btnNext1.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnNext1.ImageResxIcon = "Next16.png"
        Me.btnNext1.Location = New System.Drawing.Point(164, 258)
        Me.btnNext1.Name = "btnNext1"
        Me.btnNext1.Opacity = CType(150, Byte)
        Me.btnNext1.Size = New System.Drawing.Size(73, 28)
        Me.btnNext1.TabIndex = 54
        Me.btnNext1.Text = "Next"
        '
        'TLabel6
        '
        Me.TLabel6.BackColor = System.Drawing.Color.Green
        Me.TLabel6.BackColorOpacity = CType(180, Byte)
        Me.TLabel6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel6.Location = New System.Drawing.Point(-3, 190)
        Me.TLabel6.MarginLeftRight = 0
        Me.TLabel6.MarginTopBottom = 0
        Me.TLabel6.Name = "TLabel6"
        Me.TLabel6.Size = New System.Drawing.Size(240, 21)
        Me.TLabel6.TabIndex = 53
        Me.TLabel6.Text = "Scan"
        Me.TLabel6.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel6.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'txtItem
        '
        Me.txtItem.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtItem.Location = New System.Drawing.Point(7, 217)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.ShadowText = ""
        Me.txtItem.Size = New System.Drawing.Size(184, 35)
        Me.txtItem.TabIndex = 52
        '
        'TLabel5
        '
        Me.TLabel5.BackColorOpacity = CType(0, Byte)
        Me.TLabel5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel5.Location = New System.Drawing.Point(152, 160)
        Me.TLabel5.MarginLeftRight = 0
        Me.TLabel5.MarginTopBottom = 0
        Me.TLabel5.Name = "TLabel5"
        Me.TLabel5.Size = New System.Drawing.Size(37, 19)
        Me.TLabel5.TabIndex = 51
        Me.TLabel5.Text = "Hei "
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(195, 156)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.ShadowText = ""
        Me.txtHeight.Size = New System.Drawing.Size(41, 23)
        Me.txtHeight.TabIndex = 50
        '
        'TLabel4
        '
        Me.TLabel4.BackColorOpacity = CType(0, Byte)
        Me.TLabel4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel4.Location = New System.Drawing.Point(152, 131)
        Me.TLabel4.MarginLeftRight = 0
        Me.TLabel4.MarginTopBottom = 0
        Me.TLabel4.Name = "TLabel4"
        Me.TLabel4.Size = New System.Drawing.Size(37, 19)
        Me.TLabel4.TabIndex = 49
        Me.TLabel4.Text = "Col "
        '
        'txtColumn
        '
        Me.txtColumn.Location = New System.Drawing.Point(195, 127)
        Me.txtColumn.Name = "txtColumn"
        Me.txtColumn.ShadowText = ""
        Me.txtColumn.Size = New System.Drawing.Size(41, 23)
        Me.txtColumn.TabIndex = 48
        '
        'TLabel3
        '
        Me.TLabel3.BackColorOpacity = CType(0, Byte)
        Me.TLabel3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel3.Location = New System.Drawing.Point(6, 156)
        Me.TLabel3.MarginLeftRight = 0
        Me.TLabel3.MarginTopBottom = 0
        Me.TLabel3.Name = "TLabel3"
        Me.TLabel3.Size = New System.Drawing.Size(43, 19)
        Me.TLabel3.TabIndex = 47
        Me.TLabel3.Text = "Row  "
        '
        'txtRow
        '
        Me.txtRow.Location = New System.Drawing.Point(62, 156)
        Me.txtRow.Name = "txtRow"
        Me.txtRow.ShadowText = ""
        Me.txtRow.Size = New System.Drawing.Size(73, 23)
        Me.txtRow.TabIndex = 46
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
        Me.TLabel1.TabIndex = 45
        Me.TLabel1.Text = "Location Mode"
        Me.TLabel1.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel1.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel2
        '
        Me.TLabel2.BackColorOpacity = CType(0, Byte)
        Me.TLabel2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel2.Location = New System.Drawing.Point(7, 131)
        Me.TLabel2.MarginLeftRight = 0
        Me.TLabel2.MarginTopBottom = 0
        Me.TLabel2.Name = "TLabel2"
        Me.TLabel2.Size = New System.Drawing.Size(53, 19)
        Me.TLabel2.TabIndex = 44
        Me.TLabel2.Text = "Room  "
        '
        'txtRoom
        '
        Me.txtRoom.Location = New System.Drawing.Point(62, 127)
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.ShadowText = ""
        Me.txtRoom.Size = New System.Drawing.Size(73, 23)
        Me.txtRoom.TabIndex = 43
        '
        'pnlView
        '
        Me.pnlView.Controls.Add(Me.btnNext3)
        Me.pnlView.Controls.Add(Me.lblBatchedCount)
        Me.pnlView.Controls.Add(Me.btnSend)
        Me.pnlView.Controls.Add(Me.TLabel8)
        Me.pnlView.Controls.Add(Me.btnBack3)
        Me.pnlView.Controls.Add(Me.btnDelete)
        Me.pnlView.Controls.Add(Me.TLabel15)
        Me.pnlView.Controls.Add(Me.tlBatchedLocations)
        Me.pnlView.Controls.Add(Me.TLabel11)
        Me.pnlView.EnableDoubleBuffering = True
        Me.pnlView.Location = New System.Drawing.Point(618, 0)
        Me.pnlView.Name = "pnlView"
        Me.pnlView.Size = New System.Drawing.Size(240, 320)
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
        Me.btnNext3.Location = New System.Drawing.Point(121, 289)
        Me.btnNext3.Name = "btnNext3"
        Me.btnNext3.Opacity = CType(150, Byte)
        Me.btnNext3.Size = New System.Drawing.Size(112, 28)
        Me.btnNext3.TabIndex = 67
        Me.btnNext3.Text = "Next"
        '
        'lblBatchedCount
        '
        Me.lblBatchedCount.BackColorOpacity = CType(0, Byte)
        Me.lblBatchedCount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBatchedCount.Location = New System.Drawing.Point(187, 233)
        Me.lblBatchedCount.MarginLeftRight = 0
        Me.lblBatchedCount.MarginTopBottom = 0
        Me.lblBatchedCount.Name = "lblBatchedCount"
        Me.lblBatchedCount.Size = New System.Drawing.Size(46, 19)
        Me.lblBatchedCount.TabIndex = 66
        Me.lblBatchedCount.Text = "@"
        Me.lblBatchedCount.TextAlignHorizontal = System.Drawing.StringAlignment.Far
        Me.lblBatchedCount.TextAlignVertical = System.Drawing.StringAlignment.Center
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
        Me.btnSend.Location = New System.Drawing.Point(121, 258)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Opacity = CType(150, Byte)
        Me.btnSend.Size = New System.Drawing.Size(112, 28)
        Me.btnSend.TabIndex = 64
        Me.btnSend.Text = "Send All"
        '
        'TLabel8
        '
        Me.TLabel8.BackColorOpacity = CType(0, Byte)
        Me.TLabel8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel8.Location = New System.Drawing.Point(5, 233)
        Me.TLabel8.MarginLeftRight = 0
        Me.TLabel8.MarginTopBottom = 0
        Me.TLabel8.Name = "TLabel8"
        Me.TLabel8.Size = New System.Drawing.Size(112, 19)
        Me.TLabel8.TabIndex = 65
        Me.TLabel8.Text = "Batched Count  "
        Me.TLabel8.TextAlignVertical = System.Drawing.StringAlignment.Center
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
        Me.btnBack3.Location = New System.Drawing.Point(5, 289)
        Me.btnBack3.Name = "btnBack3"
        Me.btnBack3.Opacity = CType(150, Byte)
        Me.btnBack3.Size = New System.Drawing.Size(112, 28)
        Me.btnBack3.TabIndex = 63
        Me.btnBack3.Text = "Back"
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
        Me.btnDelete.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnDelete.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnDelete.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnDelete.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnDelete.ImageDesignerIcon = CType(resources.GetObject("btnDelete.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnDelete.ImageResxIcon = "Delete16.png"
        Me.btnDelete.Location = New System.Drawing.Point(5, 258)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Opacity = CType(150, Byte)
        Me.btnDelete.Size = New System.Drawing.Size(112, 28)
        Me.btnDelete.TabIndex = 62
        Me.btnDelete.Text = "Delete"
        '
        'TLabel15
        '
        Me.TLabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TLabel15.BackColorOpacity = CType(255, Byte)
        Me.TLabel15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel15.ForeColor = System.Drawing.Color.White
        Me.TLabel15.Location = New System.Drawing.Point(5, 27)
        Me.TLabel15.MarginLeftRight = 0
        Me.TLabel15.MarginTopBottom = 0
        Me.TLabel15.Name = "TLabel15"
        Me.TLabel15.Size = New System.Drawing.Size(228, 23)
        Me.TLabel15.TabIndex = 59
        Me.TLabel15.Text = " Item            Location      Date/Time"
        Me.TLabel15.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'tlBatchedLocations
        '
        Me.tlBatchedLocations.AllRowsCount = 0
        Me.tlBatchedLocations.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlBatchedLocations.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.tlBatchedLocations.CursorGradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.tlBatchedLocations.CursorGradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tlBatchedLocations.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.tlBatchedLocations.Location = New System.Drawing.Point(5, 48)
        Me.tlBatchedLocations.MouseMoveTimeThresholdQVGA = 330
        Me.tlBatchedLocations.MouseMoveTimeThresholdVGA = 280
        Me.tlBatchedLocations.Name = "tlBatchedLocations"
        ItemStyleText10.Alignment = EvreRex.Alignment.MiddleLeft
        ItemStyleText10.DisplayMember = "Item"
        ItemStyleText10.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText10.MarginBottom = 0
        ItemStyleText10.MarginLeft = 0
        ItemStyleText10.MarginRight = 150
        ItemStyleText10.MarginTop = 0
        ItemStyleText10.Name = "Item"
        ItemStyleText11.Alignment = EvreRex.Alignment.MiddleCenter
        ItemStyleText11.DisplayMember = "Location"
        ItemStyleText11.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText11.MarginBottom = 0
        ItemStyleText11.MarginLeft = 64
        ItemStyleText11.MarginRight = 76
        ItemStyleText11.MarginTop = 0
        ItemStyleText11.Name = "Location"
        ItemStyleText12.Alignment = EvreRex.Alignment.MiddleRight
        ItemStyleText12.DisplayMember = "DateTime"
        ItemStyleText12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        ItemStyleText12.MarginBottom = 0
        ItemStyleText12.MarginLeft = 135
        ItemStyleText12.MarginRight = 0
        ItemStyleText12.MarginTop = 0
        ItemStyleText12.Name = "DateTime"
        RowStyle16.ItemStyles.Add(ItemStyleText10)
        RowStyle16.ItemStyles.Add(ItemStyleText11)
        RowStyle16.ItemStyles.Add(ItemStyleText12)
        RowStyle16.Name = "NormalRow"
        RowStyle16.RowHeight = 20
        ItemStyleText1.Alignment = EvreRex.Alignment.MiddleLeft
        ItemStyleText1.DisplayMember = "Item"
        ItemStyleText1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        ItemStyleText1.MarginBottom = 0
        ItemStyleText1.MarginLeft = 0
        ItemStyleText1.MarginRight = 150
        ItemStyleText1.MarginTop = 0
        ItemStyleText1.Name = "Item"
        ItemStyleText2.Alignment = EvreRex.Alignment.MiddleCenter
        ItemStyleText2.DisplayMember = "Location"
        ItemStyleText2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        ItemStyleText2.MarginBottom = 0
        ItemStyleText2.MarginLeft = 64
        ItemStyleText2.MarginRight = 76
        ItemStyleText2.MarginTop = 0
        ItemStyleText2.Name = "Location"
        ItemStyleText3.Alignment = EvreRex.Alignment.MiddleRight
        ItemStyleText3.DisplayMember = "DateTime"
        ItemStyleText3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        ItemStyleText3.MarginBottom = 0
        ItemStyleText3.MarginLeft = 135
        ItemStyleText3.MarginRight = 0
        ItemStyleText3.MarginTop = 0
        ItemStyleText3.Name = "DateTime"
        RowStyle6.ItemStyles.Add(ItemStyleText1)
        RowStyle6.ItemStyles.Add(ItemStyleText2)
        RowStyle6.ItemStyles.Add(ItemStyleText3)
        RowStyle6.Name = "SelectedRow"
        RowStyle6.RowHeight = 20
        Me.tlBatchedLocations.RowStyles.Add(RowStyle16)
        Me.tlBatchedLocations.RowStyles.Add(RowStyle6)
        Me.tlBatchedLocations.ScrollBarValue = 0
        Me.tlBatchedLocations.SelectedIndex = 0
        Me.tlBatchedLocations.Size = New System.Drawing.Size(228, 178)
        Me.tlBatchedLocations.TabIndex = 60
        Me.tlBatchedLocations.UseGradientCursor = False
        '
        'TLabel11
        '
        Me.TLabel11.BackColor = System.Drawing.Color.Green
        Me.TLabel11.BackColorOpacity = CType(180, Byte)
        Me.TLabel11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel11.Location = New System.Drawing.Point(0, 0)
        Me.TLabel11.MarginLeftRight = 0
        Me.TLabel11.MarginTopBottom = 0
        Me.TLabel11.Name = "TLabel11"
        Me.TLabel11.Size = New System.Drawing.Size(240, 21)
        Me.TLabel11.TabIndex = 45
        Me.TLabel11.Text = "Batched Transactions"
        Me.TLabel11.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel11.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'pnlBatched
        '
        Me.pnlBatched.Controls.Add(Me.lblBatchedRows)
        Me.pnlBatched.Controls.Add(Me.lblBatchedRooms)
        Me.pnlBatched.Controls.Add(Me.lbl2)
        Me.pnlBatched.Controls.Add(Me.lbl1)
        Me.pnlBatched.Controls.Add(Me.btnGetLocations)
        Me.pnlBatched.Controls.Add(Me.TLabel16)
        Me.pnlBatched.Controls.Add(Me.TLabel14)
        Me.pnlBatched.Controls.Add(Me.tlSiteLocations)
        Me.pnlBatched.Controls.Add(Me.btnBack4)
        Me.pnlBatched.Controls.Add(Me.btnClose4)
        Me.pnlBatched.EnableDoubleBuffering = True
        Me.pnlBatched.Location = New System.Drawing.Point(864, 0)
        Me.pnlBatched.Name = "pnlBatched"
        Me.pnlBatched.Size = New System.Drawing.Size(240, 320)
        '
        'lblBatchedRows
        '
        Me.lblBatchedRows.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBatchedRows.Location = New System.Drawing.Point(164, 232)
        Me.lblBatchedRows.MarginLeftRight = 0
        Me.lblBatchedRows.MarginTopBottom = 0
        Me.lblBatchedRows.Name = "lblBatchedRows"
        Me.lblBatchedRows.Size = New System.Drawing.Size(39, 18)
        Me.lblBatchedRows.TabIndex = 73
        Me.lblBatchedRows.Text = ""
        Me.lblBatchedRows.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        '
        'lblBatchedRooms
        '
        Me.lblBatchedRooms.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBatchedRooms.Location = New System.Drawing.Point(55, 231)
        Me.lblBatchedRooms.MarginLeftRight = 0
        Me.lblBatchedRooms.MarginTopBottom = 0
        Me.lblBatchedRooms.Name = "lblBatchedRooms"
        Me.lblBatchedRooms.Size = New System.Drawing.Size(39, 18)
        Me.lblBatchedRooms.TabIndex = 72
        Me.lblBatchedRooms.Text = ""
        Me.lblBatchedRooms.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(126, 232)
        Me.lbl2.MarginLeftRight = 0
        Me.lbl2.MarginTopBottom = 0
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(41, 16)
        Me.lbl2.TabIndex = 71
        Me.lbl2.Text = "Rows "
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(4, 232)
        Me.lbl1.MarginLeftRight = 0
        Me.lbl1.MarginTopBottom = 0
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(55, 16)
        Me.lbl1.TabIndex = 70
        Me.lbl1.Text = "Rooms "
        '
        'btnGetLocations
        '
        Me.btnGetLocations.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetLocations.BackColor = System.Drawing.Color.Transparent
        Me.btnGetLocations.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGetLocations.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnGetLocations.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnGetLocations.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnGetLocations.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnGetLocations.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnGetLocations.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnGetLocations.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnGetLocations.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnGetLocations.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnGetLocations.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnGetLocations.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnGetLocations.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnGetLocations.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnGetLocations.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnGetLocations.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnGetLocations.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnGetLocations.IconPosition = New System.Drawing.Point(2, 8)
        Me.btnGetLocations.ImageDesignerIcon = CType(resources.GetObject("btnGetLocations.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnGetLocations.ImageResxIcon = "Send16.png"
        Me.btnGetLocations.Location = New System.Drawing.Point(4, 255)
        Me.btnGetLocations.Name = "btnGetLocations"
        Me.btnGetLocations.Opacity = CType(150, Byte)
        Me.btnGetLocations.Size = New System.Drawing.Size(231, 28)
        Me.btnGetLocations.TabIndex = 69
        Me.btnGetLocations.Text = "Download Locations"
        Me.btnGetLocations.TextMarginRight = 0
        '
        'TLabel16
        '
        Me.TLabel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TLabel16.BackColorOpacity = CType(255, Byte)
        Me.TLabel16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel16.ForeColor = System.Drawing.Color.White
        Me.TLabel16.Location = New System.Drawing.Point(4, 27)
        Me.TLabel16.MarginLeftRight = 0
        Me.TLabel16.MarginTopBottom = 0
        Me.TLabel16.Name = "TLabel16"
        Me.TLabel16.Size = New System.Drawing.Size(231, 23)
        Me.TLabel16.TabIndex = 63
        Me.TLabel16.Text = " Room/Row     Column       Height"
        Me.TLabel16.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel14
        '
        Me.TLabel14.BackColor = System.Drawing.Color.Green
        Me.TLabel14.BackColorOpacity = CType(180, Byte)
        Me.TLabel14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel14.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel14.Location = New System.Drawing.Point(0, 0)
        Me.TLabel14.MarginLeftRight = 0
        Me.TLabel14.MarginTopBottom = 0
        Me.TLabel14.Name = "TLabel14"
        Me.TLabel14.Size = New System.Drawing.Size(240, 21)
        Me.TLabel14.TabIndex = 62
        Me.TLabel14.Text = "Batched Site Locations"
        Me.TLabel14.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel14.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'tlSiteLocations
        '
        Me.tlSiteLocations.AllRowsCount = 0
        Me.tlSiteLocations.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlSiteLocations.CursorGradientBackground.Color1 = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.tlSiteLocations.CursorGradientBackground.Color2 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.tlSiteLocations.CursorGradientBackground.Color3 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tlSiteLocations.CursorGradientBackground.Color4 = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.tlSiteLocations.Location = New System.Drawing.Point(4, 48)
        Me.tlSiteLocations.MouseMoveTimeThresholdQVGA = 330
        Me.tlSiteLocations.MouseMoveTimeThresholdVGA = 280
        Me.tlSiteLocations.Name = "tlSiteLocations"
        ItemStyleText4.Alignment = EvreRex.Alignment.MiddleLeft
        ItemStyleText4.DisplayMember = "Location"
        ItemStyleText4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText4.MarginBottom = 0
        ItemStyleText4.MarginLeft = 0
        ItemStyleText4.MarginRight = 150
        ItemStyleText4.MarginTop = 0
        ItemStyleText4.Name = "Location"
        ItemStyleText5.Alignment = EvreRex.Alignment.MiddleCenter
        ItemStyleText5.DisplayMember = "Col"
        ItemStyleText5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ItemStyleText5.MarginBottom = 0
        ItemStyleText5.MarginLeft = 74
        ItemStyleText5.MarginRight = 76
        ItemStyleText5.MarginTop = 0
        ItemStyleText5.Name = "Column"
        ItemStyleText6.Alignment = EvreRex.Alignment.MiddleCenter
        ItemStyleText6.DisplayMember = "Hei"
        ItemStyleText6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        ItemStyleText6.MarginBottom = 0
        ItemStyleText6.MarginLeft = 146
        ItemStyleText6.MarginRight = 0
        ItemStyleText6.MarginTop = 0
        ItemStyleText6.Name = "Height"
        RowStyle3.ItemStyles.Add(ItemStyleText4)
        RowStyle3.ItemStyles.Add(ItemStyleText5)
        RowStyle3.ItemStyles.Add(ItemStyleText6)
        RowStyle3.Name = "NormalRow"
        RowStyle3.RowHeight = 20
        ItemStyleText7.Alignment = EvreRex.Alignment.MiddleLeft
        ItemStyleText7.DisplayMember = "Location"
        ItemStyleText7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        ItemStyleText7.MarginBottom = 0
        ItemStyleText7.MarginLeft = 0
        ItemStyleText7.MarginRight = 150
        ItemStyleText7.MarginTop = 0
        ItemStyleText7.Name = "Location"
        ItemStyleText8.Alignment = EvreRex.Alignment.MiddleCenter
        ItemStyleText8.DisplayMember = "Col"
        ItemStyleText8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        ItemStyleText8.MarginBottom = 0
        ItemStyleText8.MarginLeft = 74
        ItemStyleText8.MarginRight = 76
        ItemStyleText8.MarginTop = 0
        ItemStyleText8.Name = "Column"
        ItemStyleText9.Alignment = EvreRex.Alignment.MiddleCenter
        ItemStyleText9.DisplayMember = "Hei"
        ItemStyleText9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        ItemStyleText9.MarginBottom = 0
        ItemStyleText9.MarginLeft = 146
        ItemStyleText9.MarginRight = 0
        ItemStyleText9.MarginTop = 0
        ItemStyleText9.Name = "Height"
        RowStyle4.ItemStyles.Add(ItemStyleText7)
        RowStyle4.ItemStyles.Add(ItemStyleText8)
        RowStyle4.ItemStyles.Add(ItemStyleText9)
        RowStyle4.Name = "SelectedRow"
        RowStyle4.RowHeight = 20
        Me.tlSiteLocations.RowStyles.Add(RowStyle3)
        Me.tlSiteLocations.RowStyles.Add(RowStyle4)
        Me.tlSiteLocations.ScrollBarValue = 0
        Me.tlSiteLocations.SelectedIndex = 0
        Me.tlSiteLocations.Size = New System.Drawing.Size(231, 178)
        Me.tlSiteLocations.TabIndex = 61
        Me.tlSiteLocations.UseGradientCursor = False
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
        Me.btnBack4.Location = New System.Drawing.Point(4, 289)
        Me.btnBack4.Name = "btnBack4"
        Me.btnBack4.Opacity = CType(150, Byte)
        Me.btnBack4.Size = New System.Drawing.Size(116, 28)
        Me.btnBack4.TabIndex = 42
        Me.btnBack4.Text = "Back"
        '
        'btnClose4
        '
        Me.btnClose4.BackColor = System.Drawing.Color.Transparent
        Me.btnClose4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClose4.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose4.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose4.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose4.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose4.GradientBackgroundDisabled.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnClose4.GradientBackgroundDisabled.Color2 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose4.GradientBackgroundDisabled.Color3 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnClose4.GradientBackgroundDisabled.Color4 = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.btnClose4.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose4.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose4.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose4.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose4.GradientBackgroundPressed.Color1 = System.Drawing.Color.DarkGreen
        Me.btnClose4.GradientBackgroundPressed.Color2 = System.Drawing.Color.LimeGreen
        Me.btnClose4.GradientBackgroundPressed.Color3 = System.Drawing.Color.LimeGreen
        Me.btnClose4.GradientBackgroundPressed.Color4 = System.Drawing.Color.Honeydew
        Me.btnClose4.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnClose4.ImageDesignerIcon = CType(resources.GetObject("btnClose4.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnClose4.ImageResxIcon = "Close16.png"
        Me.btnClose4.Location = New System.Drawing.Point(126, 289)
        Me.btnClose4.Name = "btnClose4"
        Me.btnClose4.Opacity = CType(150, Byte)
        Me.btnClose4.Size = New System.Drawing.Size(109, 28)
        Me.btnClose4.TabIndex = 41
        Me.btnClose4.Text = "Close"
        '
        'pnlPalletInfo
        '
        Me.pnlPalletInfo.Controls.Add(Me.lblPalletStatus)
        Me.pnlPalletInfo.Controls.Add(Me.TLabel22)
        Me.pnlPalletInfo.Controls.Add(Me.lblPreloadStatus)
        Me.pnlPalletInfo.Controls.Add(Me.TLabel20)
        Me.pnlPalletInfo.Controls.Add(Me.lblOrderNumber)
        Me.pnlPalletInfo.Controls.Add(Me.TLabel19)
        Me.pnlPalletInfo.Controls.Add(Me.lblMatIndicator)
        Me.pnlPalletInfo.Controls.Add(Me.TLabel18)
        Me.pnlPalletInfo.Controls.Add(Me.TLabel12)
        Me.pnlPalletInfo.Controls.Add(Me.lblLocation)
        Me.pnlPalletInfo.Controls.Add(Me.lblLOPriority)
        Me.pnlPalletInfo.Controls.Add(Me.TLabel9)
        Me.pnlPalletInfo.Controls.Add(Me.txtPalletInfoScan)
        Me.pnlPalletInfo.Controls.Add(Me.btnNext2)
        Me.pnlPalletInfo.Controls.Add(Me.btnBack2)
        Me.pnlPalletInfo.Controls.Add(Me.TLabel17)
        Me.pnlPalletInfo.EnableDoubleBuffering = True
        Me.pnlPalletInfo.Location = New System.Drawing.Point(246, 0)
        Me.pnlPalletInfo.Name = "pnlPalletInfo"
        Me.pnlPalletInfo.Size = New System.Drawing.Size(240, 320)
        '
        'lblPalletStatus
        '
        Me.lblPalletStatus.BackColorOpacity = CType(0, Byte)
        Me.lblPalletStatus.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblPalletStatus.Location = New System.Drawing.Point(123, 156)
        Me.lblPalletStatus.MarginLeftRight = 0
        Me.lblPalletStatus.MarginTopBottom = 0
        Me.lblPalletStatus.Name = "lblPalletStatus"
        Me.lblPalletStatus.Size = New System.Drawing.Size(112, 20)
        Me.lblPalletStatus.TabIndex = 81
        Me.lblPalletStatus.Text = ""
        '
        'TLabel22
        '
        Me.TLabel22.BackColorOpacity = CType(0, Byte)
        Me.TLabel22.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.TLabel22.Location = New System.Drawing.Point(7, 156)
        Me.TLabel22.MarginLeftRight = 0
        Me.TLabel22.MarginTopBottom = 0
        Me.TLabel22.Name = "TLabel22"
        Me.TLabel22.Size = New System.Drawing.Size(110, 18)
        Me.TLabel22.TabIndex = 80
        Me.TLabel22.Text = "Pallet Status"
        '
        'lblPreloadStatus
        '
        Me.lblPreloadStatus.BackColorOpacity = CType(0, Byte)
        Me.lblPreloadStatus.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblPreloadStatus.Location = New System.Drawing.Point(123, 127)
        Me.lblPreloadStatus.MarginLeftRight = 0
        Me.lblPreloadStatus.MarginTopBottom = 0
        Me.lblPreloadStatus.Name = "lblPreloadStatus"
        Me.lblPreloadStatus.Size = New System.Drawing.Size(112, 20)
        Me.lblPreloadStatus.TabIndex = 79
        Me.lblPreloadStatus.Text = ""
        '
        'TLabel20
        '
        Me.TLabel20.BackColorOpacity = CType(0, Byte)
        Me.TLabel20.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.TLabel20.Location = New System.Drawing.Point(7, 127)
        Me.TLabel20.MarginLeftRight = 0
        Me.TLabel20.MarginTopBottom = 0
        Me.TLabel20.Name = "TLabel20"
        Me.TLabel20.Size = New System.Drawing.Size(124, 18)
        Me.TLabel20.TabIndex = 78
        Me.TLabel20.Text = "Preload Status"
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.BackColorOpacity = CType(0, Byte)
        Me.lblOrderNumber.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblOrderNumber.Location = New System.Drawing.Point(123, 100)
        Me.lblOrderNumber.MarginLeftRight = 0
        Me.lblOrderNumber.MarginTopBottom = 0
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(112, 20)
        Me.lblOrderNumber.TabIndex = 77
        Me.lblOrderNumber.Text = ""
        '
        'TLabel19
        '
        Me.TLabel19.BackColorOpacity = CType(0, Byte)
        Me.TLabel19.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.TLabel19.Location = New System.Drawing.Point(7, 100)
        Me.TLabel19.MarginLeftRight = 0
        Me.TLabel19.MarginTopBottom = 0
        Me.TLabel19.Name = "TLabel19"
        Me.TLabel19.Size = New System.Drawing.Size(94, 17)
        Me.TLabel19.TabIndex = 76
        Me.TLabel19.Text = "Order No."
        '
        'lblMatIndicator
        '
        Me.lblMatIndicator.BackColorOpacity = CType(0, Byte)
        Me.lblMatIndicator.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblMatIndicator.Location = New System.Drawing.Point(123, 56)
        Me.lblMatIndicator.MarginLeftRight = 0
        Me.lblMatIndicator.MarginTopBottom = 0
        Me.lblMatIndicator.Name = "lblMatIndicator"
        Me.lblMatIndicator.Size = New System.Drawing.Size(112, 20)
        Me.lblMatIndicator.TabIndex = 75
        Me.lblMatIndicator.Text = ""
        '
        'TLabel18
        '
        Me.TLabel18.BackColorOpacity = CType(0, Byte)
        Me.TLabel18.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.TLabel18.Location = New System.Drawing.Point(7, 56)
        Me.TLabel18.MarginLeftRight = 0
        Me.TLabel18.MarginTopBottom = 0
        Me.TLabel18.Name = "TLabel18"
        Me.TLabel18.Size = New System.Drawing.Size(124, 27)
        Me.TLabel18.TabIndex = 74
        Me.TLabel18.Text = "Mat Indicator"
        '
        'TLabel12
        '
        Me.TLabel12.BackColorOpacity = CType(0, Byte)
        Me.TLabel12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel12.Location = New System.Drawing.Point(7, 190)
        Me.TLabel12.MarginLeftRight = 0
        Me.TLabel12.MarginTopBottom = 0
        Me.TLabel12.Name = "TLabel12"
        Me.TLabel12.Size = New System.Drawing.Size(66, 19)
        Me.TLabel12.TabIndex = 73
        Me.TLabel12.Text = "Location"
        '
        'lblLocation
        '
        Me.lblLocation.BackColorOpacity = CType(0, Byte)
        Me.lblLocation.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLocation.Location = New System.Drawing.Point(90, 190)
        Me.lblLocation.MarginLeftRight = 0
        Me.lblLocation.MarginTopBottom = 0
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(145, 19)
        Me.lblLocation.TabIndex = 72
        Me.lblLocation.Text = ""
        '
        'lblLOPriority
        '
        Me.lblLOPriority.BackColorOpacity = CType(0, Byte)
        Me.lblLOPriority.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblLOPriority.Location = New System.Drawing.Point(123, 30)
        Me.lblLOPriority.MarginLeftRight = 0
        Me.lblLOPriority.MarginTopBottom = 0
        Me.lblLOPriority.Name = "lblLOPriority"
        Me.lblLOPriority.Size = New System.Drawing.Size(112, 20)
        Me.lblLOPriority.TabIndex = 70
        Me.lblLOPriority.Text = ""
        '
        'TLabel9
        '
        Me.TLabel9.BackColorOpacity = CType(0, Byte)
        Me.TLabel9.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.TLabel9.Location = New System.Drawing.Point(7, 30)
        Me.TLabel9.MarginLeftRight = 0
        Me.TLabel9.MarginTopBottom = 0
        Me.TLabel9.Name = "TLabel9"
        Me.TLabel9.Size = New System.Drawing.Size(124, 20)
        Me.TLabel9.TabIndex = 69
        Me.TLabel9.Text = "LO Priority  "
        '
        'txtPalletInfoScan
        '
        Me.txtPalletInfoScan.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtPalletInfoScan.Location = New System.Drawing.Point(7, 217)
        Me.txtPalletInfoScan.Name = "txtPalletInfoScan"
        Me.txtPalletInfoScan.ShadowText = ""
        Me.txtPalletInfoScan.Size = New System.Drawing.Size(228, 35)
        Me.txtPalletInfoScan.TabIndex = 68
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
        Me.btnNext2.Location = New System.Drawing.Point(123, 258)
        Me.btnNext2.Name = "btnNext2"
        Me.btnNext2.Opacity = CType(150, Byte)
        Me.btnNext2.Size = New System.Drawing.Size(112, 28)
        Me.btnNext2.TabIndex = 67
        Me.btnNext2.Text = "Next"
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
        Me.btnBack2.Location = New System.Drawing.Point(5, 258)
        Me.btnBack2.Name = "btnBack2"
        Me.btnBack2.Opacity = CType(150, Byte)
        Me.btnBack2.Size = New System.Drawing.Size(112, 28)
        Me.btnBack2.TabIndex = 63
        Me.btnBack2.Text = "Back"
        '
        'TLabel17
        '
        Me.TLabel17.BackColor = System.Drawing.Color.Green
        Me.TLabel17.BackColorOpacity = CType(180, Byte)
        Me.TLabel17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel17.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel17.Location = New System.Drawing.Point(0, 0)
        Me.TLabel17.MarginLeftRight = 0
        Me.TLabel17.MarginTopBottom = 0
        Me.TLabel17.Name = "TLabel17"
        Me.TLabel17.Size = New System.Drawing.Size(240, 21)
        Me.TLabel17.TabIndex = 45
        Me.TLabel17.Text = "Pallet Information"
        Me.TLabel17.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel17.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'Location
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1139, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlPalletInfo)
        Me.Controls.Add(Me.pnlBatched)
        Me.Controls.Add(Me.pnlView)
        Me.Controls.Add(Me.pnlLocate)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "Location"
        Me.Text = "Locations"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlLocate.ResumeLayout(False)
        Me.pnlView.ResumeLayout(False)
        Me.pnlBatched.ResumeLayout(False)
        Me.pnlPalletInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
