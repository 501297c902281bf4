<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Start
    Inherits EvreRex.TransparentControls.TForm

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Start))
        Me.pnlLogin = New EvreRex.TransparentControls.TPanel
        Me.lblLoginHeader = New EvreRex.TransparentControls.TLabel
        Me.lblUsername = New EvreRex.TransparentControls.TLabel
        Me.txtUsername = New EvreRex.RoundTextBox.RoundTextBox
        Me.lblPassword = New EvreRex.TransparentControls.TLabel
        Me.txtPassword = New EvreRex.RoundTextBox.RoundTextBox
        Me.btnLogin = New EvreRex.TransparentControls.TVistaButton
        Me.btnExit = New EvreRex.TransparentControls.TVistaButton
        Me.pnlSite = New EvreRex.TransparentControls.TPanel
        Me.lblSiteHeader = New EvreRex.TransparentControls.TLabel
        Me.lblSite = New EvreRex.TransparentControls.TLabel
        Me.cmbSite = New EvreRex.ComboBox.RoundComboBox
        Me.btnSiteNext = New EvreRex.TransparentControls.TVistaButton
        Me.btnSiteBack = New EvreRex.TransparentControls.TVistaButton
        Me.pnlFruitClass = New EvreRex.TransparentControls.TPanel
        Me.lblFruitClassHeader = New EvreRex.TransparentControls.TLabel
        Me.lblFruitClass = New EvreRex.TransparentControls.TLabel
        Me.cmbFruitClass = New EvreRex.ComboBox.RoundComboBox
        Me.btnFruitClassNext = New EvreRex.TransparentControls.TVistaButton
        Me.btnFruitClassBack = New EvreRex.TransparentControls.TVistaButton
        Me.pnlMenu = New EvreRex.TransparentControls.TPanel
        Me.lblMenuHeader = New EvreRex.TransparentControls.TLabel
        Me.btnBinReceipt = New EvreRex.TransparentControls.TVistaButton
        Me.btnGarnevikBinReceipts = New EvreRex.TransparentControls.TVistaButton
        Me.btnConditionCheck = New EvreRex.TransparentControls.TVistaButton
        Me.btnEnquiry = New EvreRex.TransparentControls.TVistaButton
        Me.btnInternalBinTransfer = New EvreRex.TransparentControls.TVistaButton
        Me.btnLocation = New EvreRex.TransparentControls.TVistaButton
        Me.btnSettings = New EvreRex.TransparentControls.TVistaButton
        Me.btnAbout = New EvreRex.TransparentControls.TVistaButton
        Me.lblCurrent = New EvreRex.TransparentControls.TLabel
        Me.lblStatus = New EvreRex.TransparentControls.TLabel
        Me.btnLogout = New EvreRex.TransparentControls.TVistaButton
        Me.tmrMenu = New System.Windows.Forms.Timer(Me.components)
        Me.pnlLogin.SuspendLayout()
        Me.pnlSite.SuspendLayout()
        Me.pnlFruitClass.SuspendLayout()
        Me.pnlMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLogin
        '
        Me.pnlLogin.EnableDoubleBuffering = True
        Me.pnlLogin.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(240, 320)
        '
        'lblLoginHeader
        '
        Me.lblLoginHeader.BackColor = System.Drawing.Color.Green
        Me.lblLoginHeader.BackColorOpacity = CType(180, Byte)
        Me.lblLoginHeader.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblLoginHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLoginHeader.MarginLeftRight = 0
        Me.lblLoginHeader.MarginTopBottom = 0
        Me.lblLoginHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblLoginHeader.Name = "lblLoginHeader"
        Me.lblLoginHeader.Size = New System.Drawing.Size(240, 21)
        Me.lblLoginHeader.TabIndex = 0
        Me.lblLoginHeader.Text = "TelroVik Mobile"
        Me.lblLoginHeader.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblLoginHeader.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'lblUsername
        '
        Me.lblUsername.BackColorOpacity = CType(0, Byte)
        Me.lblUsername.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUsername.MarginLeftRight = 0
        Me.lblUsername.MarginTopBottom = 0
        Me.lblUsername.Location = New System.Drawing.Point(6, 40)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(90, 19)
        Me.lblUsername.TabIndex = 1
        Me.lblUsername.Text = "User"
        '
        'txtUsername
        '
        Me.txtUsername.ShadowText = ""
        Me.txtUsername.Location = New System.Drawing.Point(6, 60)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(228, 23)
        Me.txtUsername.TabIndex = 2
        '
        'lblPassword
        '
        Me.lblPassword.BackColorOpacity = CType(0, Byte)
        Me.lblPassword.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPassword.MarginLeftRight = 0
        Me.lblPassword.MarginTopBottom = 0
        Me.lblPassword.Location = New System.Drawing.Point(6, 92)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(90, 19)
        Me.lblPassword.TabIndex = 3
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.ShadowText = ""
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Location = New System.Drawing.Point(6, 112)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(228, 23)
        Me.txtPassword.TabIndex = 4
        '
        'btnLogin
        '
        Me.btnLogin.BackColor = System.Drawing.Color.Transparent
        Me.btnLogin.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnLogin.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnLogin.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnLogin.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnLogin.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnLogin.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnLogin.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnLogin.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnLogin.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnLogin.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnLogin.ImageResxIcon = "Next16.png"
        Me.btnLogin.ImageDesignerIcon = CType(resources.GetObject("btnLogin.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnLogin.Opacity = CType(150, Byte)
        Me.btnLogin.Location = New System.Drawing.Point(123, 150)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(112, 28)
        Me.btnLogin.TabIndex = 5
        Me.btnLogin.Text = "Log in"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExit.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnExit.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnExit.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnExit.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnExit.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnExit.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnExit.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnExit.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnExit.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnExit.ImageResxIcon = "Close16.png"
        Me.btnExit.ImageDesignerIcon = CType(resources.GetObject("btnExit.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnExit.Opacity = CType(150, Byte)
        Me.btnExit.Location = New System.Drawing.Point(6, 287)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(112, 28)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "Exit"
        '
        'pnlSite
        '
        Me.pnlSite.EnableDoubleBuffering = True
        Me.pnlSite.Location = New System.Drawing.Point(0, 0)
        Me.pnlSite.Name = "pnlSite"
        Me.pnlSite.Size = New System.Drawing.Size(240, 320)
        '
        'lblSiteHeader
        '
        Me.lblSiteHeader.BackColor = System.Drawing.Color.Green
        Me.lblSiteHeader.BackColorOpacity = CType(180, Byte)
        Me.lblSiteHeader.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSiteHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSiteHeader.MarginLeftRight = 0
        Me.lblSiteHeader.MarginTopBottom = 0
        Me.lblSiteHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSiteHeader.Name = "lblSiteHeader"
        Me.lblSiteHeader.Size = New System.Drawing.Size(240, 21)
        Me.lblSiteHeader.TabIndex = 7
        Me.lblSiteHeader.Text = "Site"
        Me.lblSiteHeader.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblSiteHeader.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'lblSite
        '
        Me.lblSite.BackColorOpacity = CType(0, Byte)
        Me.lblSite.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSite.MarginLeftRight = 0
        Me.lblSite.MarginTopBottom = 0
        Me.lblSite.Location = New System.Drawing.Point(6, 40)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(90, 19)
        Me.lblSite.TabIndex = 8
        Me.lblSite.Text = "Site"
        '
        'cmbSite
        '
        Me.cmbSite.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbSite.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbSite.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbSite.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbSite.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbSite.CursorRadius = 0
        Me.cmbSite.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbSite.SelectedItemIndex = 0
        Me.cmbSite.Location = New System.Drawing.Point(6, 60)
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.Size = New System.Drawing.Size(228, 21)
        Me.cmbSite.TabIndex = 9
        '
        'btnSiteNext
        '
        Me.btnSiteNext.BackColor = System.Drawing.Color.Transparent
        Me.btnSiteNext.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSiteNext.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSiteNext.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSiteNext.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSiteNext.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnSiteNext.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSiteNext.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSiteNext.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSiteNext.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnSiteNext.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnSiteNext.ImageResxIcon = "Next16.png"
        Me.btnSiteNext.ImageDesignerIcon = CType(resources.GetObject("btnSiteNext.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnSiteNext.Opacity = CType(150, Byte)
        Me.btnSiteNext.Location = New System.Drawing.Point(123, 287)
        Me.btnSiteNext.Name = "btnSiteNext"
        Me.btnSiteNext.Size = New System.Drawing.Size(112, 28)
        Me.btnSiteNext.TabIndex = 10
        Me.btnSiteNext.Text = "Next"
        '
        'btnSiteBack
        '
        Me.btnSiteBack.BackColor = System.Drawing.Color.Transparent
        Me.btnSiteBack.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSiteBack.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSiteBack.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSiteBack.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSiteBack.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnSiteBack.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSiteBack.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSiteBack.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSiteBack.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnSiteBack.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnSiteBack.ImageResxIcon = "Back16.png"
        Me.btnSiteBack.ImageDesignerIcon = CType(resources.GetObject("btnSiteBack.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnSiteBack.Opacity = CType(150, Byte)
        Me.btnSiteBack.Location = New System.Drawing.Point(6, 287)
        Me.btnSiteBack.Name = "btnSiteBack"
        Me.btnSiteBack.Size = New System.Drawing.Size(112, 28)
        Me.btnSiteBack.TabIndex = 11
        Me.btnSiteBack.Text = "Back"
        '
        'pnlFruitClass
        '
        Me.pnlFruitClass.EnableDoubleBuffering = True
        Me.pnlFruitClass.Location = New System.Drawing.Point(0, 0)
        Me.pnlFruitClass.Name = "pnlFruitClass"
        Me.pnlFruitClass.Size = New System.Drawing.Size(240, 320)
        '
        'lblFruitClassHeader
        '
        Me.lblFruitClassHeader.BackColor = System.Drawing.Color.Green
        Me.lblFruitClassHeader.BackColorOpacity = CType(180, Byte)
        Me.lblFruitClassHeader.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblFruitClassHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFruitClassHeader.MarginLeftRight = 0
        Me.lblFruitClassHeader.MarginTopBottom = 0
        Me.lblFruitClassHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblFruitClassHeader.Name = "lblFruitClassHeader"
        Me.lblFruitClassHeader.Size = New System.Drawing.Size(240, 21)
        Me.lblFruitClassHeader.TabIndex = 12
        Me.lblFruitClassHeader.Text = "Fruit Class"
        Me.lblFruitClassHeader.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblFruitClassHeader.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'lblFruitClass
        '
        Me.lblFruitClass.BackColorOpacity = CType(0, Byte)
        Me.lblFruitClass.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFruitClass.MarginLeftRight = 0
        Me.lblFruitClass.MarginTopBottom = 0
        Me.lblFruitClass.Location = New System.Drawing.Point(6, 40)
        Me.lblFruitClass.Name = "lblFruitClass"
        Me.lblFruitClass.Size = New System.Drawing.Size(90, 19)
        Me.lblFruitClass.TabIndex = 13
        Me.lblFruitClass.Text = "Class"
        '
        'cmbFruitClass
        '
        Me.cmbFruitClass.BackgroundFillDirection = EvreRex.ComboBox.GradientFill.FillDirection.TopDown
        Me.cmbFruitClass.CursorGradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.cmbFruitClass.CursorGradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.cmbFruitClass.CursorGradientBackground.Color3 = System.Drawing.Color.LightGreen
        Me.cmbFruitClass.CursorGradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.cmbFruitClass.CursorRadius = 0
        Me.cmbFruitClass.FontInList = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmbFruitClass.SelectedItemIndex = 0
        Me.cmbFruitClass.Location = New System.Drawing.Point(6, 60)
        Me.cmbFruitClass.Name = "cmbFruitClass"
        Me.cmbFruitClass.Size = New System.Drawing.Size(228, 21)
        Me.cmbFruitClass.TabIndex = 14
        '
        'btnFruitClassNext
        '
        Me.btnFruitClassNext.BackColor = System.Drawing.Color.Transparent
        Me.btnFruitClassNext.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnFruitClassNext.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnFruitClassNext.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnFruitClassNext.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnFruitClassNext.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnFruitClassNext.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnFruitClassNext.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnFruitClassNext.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnFruitClassNext.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnFruitClassNext.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnFruitClassNext.ImageResxIcon = "Next16.png"
        Me.btnFruitClassNext.ImageDesignerIcon = CType(resources.GetObject("btnFruitClassNext.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnFruitClassNext.Opacity = CType(150, Byte)
        Me.btnFruitClassNext.Location = New System.Drawing.Point(123, 287)
        Me.btnFruitClassNext.Name = "btnFruitClassNext"
        Me.btnFruitClassNext.Size = New System.Drawing.Size(112, 28)
        Me.btnFruitClassNext.TabIndex = 15
        Me.btnFruitClassNext.Text = "Next"
        '
        'btnFruitClassBack
        '
        Me.btnFruitClassBack.BackColor = System.Drawing.Color.Transparent
        Me.btnFruitClassBack.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnFruitClassBack.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnFruitClassBack.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnFruitClassBack.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnFruitClassBack.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnFruitClassBack.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnFruitClassBack.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnFruitClassBack.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnFruitClassBack.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnFruitClassBack.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnFruitClassBack.ImageResxIcon = "Back16.png"
        Me.btnFruitClassBack.ImageDesignerIcon = CType(resources.GetObject("btnFruitClassBack.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnFruitClassBack.Opacity = CType(150, Byte)
        Me.btnFruitClassBack.Location = New System.Drawing.Point(6, 287)
        Me.btnFruitClassBack.Name = "btnFruitClassBack"
        Me.btnFruitClassBack.Size = New System.Drawing.Size(112, 28)
        Me.btnFruitClassBack.TabIndex = 16
        Me.btnFruitClassBack.Text = "Back"
        '
        'pnlMenu
        '
        Me.pnlMenu.EnableDoubleBuffering = True
        Me.pnlMenu.Location = New System.Drawing.Point(0, 0)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(240, 320)
        '
        'lblMenuHeader
        '
        Me.lblMenuHeader.BackColor = System.Drawing.Color.Green
        Me.lblMenuHeader.BackColorOpacity = CType(180, Byte)
        Me.lblMenuHeader.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMenuHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMenuHeader.MarginLeftRight = 0
        Me.lblMenuHeader.MarginTopBottom = 0
        Me.lblMenuHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblMenuHeader.Name = "lblMenuHeader"
        Me.lblMenuHeader.Size = New System.Drawing.Size(240, 21)
        Me.lblMenuHeader.TabIndex = 17
        Me.lblMenuHeader.Text = "Main Menu"
        Me.lblMenuHeader.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblMenuHeader.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'btnBinReceipt
        '
        Me.btnBinReceipt.BackColor = System.Drawing.Color.Transparent
        Me.btnBinReceipt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBinReceipt.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBinReceipt.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBinReceipt.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBinReceipt.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnBinReceipt.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnBinReceipt.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnBinReceipt.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnBinReceipt.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnBinReceipt.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnBinReceipt.ImageResxIcon = "Next16.png"
        Me.btnBinReceipt.ImageDesignerIcon = CType(resources.GetObject("btnBinReceipt.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnBinReceipt.Opacity = CType(150, Byte)
        Me.btnBinReceipt.Location = New System.Drawing.Point(6, 26)
        Me.btnBinReceipt.Name = "btnBinReceipt"
        Me.btnBinReceipt.Size = New System.Drawing.Size(112, 28)
        Me.btnBinReceipt.TabIndex = 18
        Me.btnBinReceipt.Text = "Bin Receipt"
        '
        'btnGarnevikBinReceipts
        '
        Me.btnGarnevikBinReceipts.BackColor = System.Drawing.Color.Transparent
        Me.btnGarnevikBinReceipts.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGarnevikBinReceipts.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnGarnevikBinReceipts.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnGarnevikBinReceipts.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnGarnevikBinReceipts.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnGarnevikBinReceipts.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnGarnevikBinReceipts.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnGarnevikBinReceipts.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnGarnevikBinReceipts.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnGarnevikBinReceipts.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnGarnevikBinReceipts.ImageResxIcon = "Next16.png"
        Me.btnGarnevikBinReceipts.ImageDesignerIcon = CType(resources.GetObject("btnGarnevikBinReceipts.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnGarnevikBinReceipts.Opacity = CType(150, Byte)
        Me.btnGarnevikBinReceipts.Location = New System.Drawing.Point(123, 26)
        Me.btnGarnevikBinReceipts.Name = "btnGarnevikBinReceipts"
        Me.btnGarnevikBinReceipts.Size = New System.Drawing.Size(112, 28)
        Me.btnGarnevikBinReceipts.TabIndex = 19
        Me.btnGarnevikBinReceipts.Text = "Garnevik"
        '
        'btnConditionCheck
        '
        Me.btnConditionCheck.BackColor = System.Drawing.Color.Transparent
        Me.btnConditionCheck.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnConditionCheck.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnConditionCheck.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnConditionCheck.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnConditionCheck.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnConditionCheck.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnConditionCheck.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnConditionCheck.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnConditionCheck.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnConditionCheck.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnConditionCheck.ImageResxIcon = "Next16.png"
        Me.btnConditionCheck.ImageDesignerIcon = CType(resources.GetObject("btnConditionCheck.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnConditionCheck.Opacity = CType(150, Byte)
        Me.btnConditionCheck.Location = New System.Drawing.Point(6, 60)
        Me.btnConditionCheck.Name = "btnConditionCheck"
        Me.btnConditionCheck.Size = New System.Drawing.Size(112, 28)
        Me.btnConditionCheck.TabIndex = 20
        Me.btnConditionCheck.Text = "Condition Check"
        '
        'btnEnquiry
        '
        Me.btnEnquiry.BackColor = System.Drawing.Color.Transparent
        Me.btnEnquiry.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnEnquiry.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnEnquiry.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnEnquiry.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnEnquiry.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnEnquiry.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnEnquiry.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnEnquiry.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnEnquiry.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnEnquiry.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnEnquiry.ImageResxIcon = "Next16.png"
        Me.btnEnquiry.ImageDesignerIcon = CType(resources.GetObject("btnEnquiry.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnEnquiry.Opacity = CType(150, Byte)
        Me.btnEnquiry.Location = New System.Drawing.Point(123, 60)
        Me.btnEnquiry.Name = "btnEnquiry"
        Me.btnEnquiry.Size = New System.Drawing.Size(112, 28)
        Me.btnEnquiry.TabIndex = 21
        Me.btnEnquiry.Text = "Enquiry"
        '
        'btnInternalBinTransfer
        '
        Me.btnInternalBinTransfer.BackColor = System.Drawing.Color.Transparent
        Me.btnInternalBinTransfer.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnInternalBinTransfer.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnInternalBinTransfer.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnInternalBinTransfer.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnInternalBinTransfer.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnInternalBinTransfer.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnInternalBinTransfer.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnInternalBinTransfer.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnInternalBinTransfer.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnInternalBinTransfer.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnInternalBinTransfer.ImageResxIcon = "Next16.png"
        Me.btnInternalBinTransfer.ImageDesignerIcon = CType(resources.GetObject("btnInternalBinTransfer.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnInternalBinTransfer.Opacity = CType(150, Byte)
        Me.btnInternalBinTransfer.Location = New System.Drawing.Point(6, 94)
        Me.btnInternalBinTransfer.Name = "btnInternalBinTransfer"
        Me.btnInternalBinTransfer.Size = New System.Drawing.Size(112, 28)
        Me.btnInternalBinTransfer.TabIndex = 22
        Me.btnInternalBinTransfer.Text = "Bin Transfer"
        '
        'btnLocation
        '
        Me.btnLocation.BackColor = System.Drawing.Color.Transparent
        Me.btnLocation.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnLocation.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnLocation.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnLocation.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnLocation.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnLocation.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnLocation.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnLocation.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnLocation.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnLocation.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnLocation.ImageResxIcon = "Next16.png"
        Me.btnLocation.ImageDesignerIcon = CType(resources.GetObject("btnLocation.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnLocation.Opacity = CType(150, Byte)
        Me.btnLocation.Location = New System.Drawing.Point(123, 94)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(112, 28)
        Me.btnLocation.TabIndex = 23
        Me.btnLocation.Text = "Location"
        '
        'btnSettings
        '
        Me.btnSettings.BackColor = System.Drawing.Color.Transparent
        Me.btnSettings.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSettings.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSettings.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSettings.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSettings.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnSettings.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnSettings.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnSettings.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnSettings.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnSettings.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnSettings.ImageResxIcon = "Edit16.png"
        Me.btnSettings.ImageDesignerIcon = CType(resources.GetObject("btnSettings.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnSettings.Opacity = CType(150, Byte)
        Me.btnSettings.Location = New System.Drawing.Point(6, 128)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(112, 28)
        Me.btnSettings.TabIndex = 24
        Me.btnSettings.Text = "Settings"
        '
        'btnAbout
        '
        Me.btnAbout.BackColor = System.Drawing.Color.Transparent
        Me.btnAbout.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAbout.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnAbout.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnAbout.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnAbout.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnAbout.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnAbout.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnAbout.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnAbout.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnAbout.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnAbout.ImageResxIcon = "Edit16.png"
        Me.btnAbout.ImageDesignerIcon = CType(resources.GetObject("btnAbout.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnAbout.Opacity = CType(150, Byte)
        Me.btnAbout.Location = New System.Drawing.Point(123, 128)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(112, 28)
        Me.btnAbout.TabIndex = 25
        Me.btnAbout.Text = "About"
        '
        'lblCurrent
        '
        Me.lblCurrent.BackColorOpacity = CType(0, Byte)
        Me.lblCurrent.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCurrent.MarginLeftRight = 0
        Me.lblCurrent.MarginTopBottom = 0
        Me.lblCurrent.Location = New System.Drawing.Point(6, 166)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(228, 57)
        Me.lblCurrent.TabIndex = 26
        Me.lblCurrent.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.BackColorOpacity = CType(0, Byte)
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.MarginLeftRight = 0
        Me.lblStatus.MarginTopBottom = 0
        Me.lblStatus.Location = New System.Drawing.Point(6, 228)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(228, 54)
        Me.lblStatus.TabIndex = 27
        Me.lblStatus.Text = ""
        '
        'btnLogout
        '
        Me.btnLogout.BackColor = System.Drawing.Color.Transparent
        Me.btnLogout.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnLogout.GradientBackground.Color1 = System.Drawing.Color.DarkGreen
        Me.btnLogout.GradientBackground.Color2 = System.Drawing.Color.LimeGreen
        Me.btnLogout.GradientBackground.Color3 = System.Drawing.Color.LimeGreen
        Me.btnLogout.GradientBackground.Color4 = System.Drawing.Color.Honeydew
        Me.btnLogout.GradientBackgroundFocused.Color1 = System.Drawing.Color.DarkGreen
        Me.btnLogout.GradientBackgroundFocused.Color2 = System.Drawing.Color.LimeGreen
        Me.btnLogout.GradientBackgroundFocused.Color3 = System.Drawing.Color.LimeGreen
        Me.btnLogout.GradientBackgroundFocused.Color4 = System.Drawing.Color.Honeydew
        Me.btnLogout.IconPosition = New System.Drawing.Point(2, 5)
        Me.btnLogout.ImageResxIcon = "Back16.png"
        Me.btnLogout.ImageDesignerIcon = CType(resources.GetObject("btnLogout.ImageDesignerIcon"), System.Drawing.Bitmap)
        Me.btnLogout.Opacity = CType(150, Byte)
        Me.btnLogout.Location = New System.Drawing.Point(6, 287)
        Me.btnLogout.Name = "btnLogout"
        Me.btnLogout.Size = New System.Drawing.Size(112, 28)
        Me.btnLogout.TabIndex = 28
        Me.btnLogout.Text = "Log out"
        Me.pnlLogin.Controls.Add(Me.lblLoginHeader)
        Me.pnlLogin.Controls.Add(Me.lblUsername)
        Me.pnlLogin.Controls.Add(Me.txtUsername)
        Me.pnlLogin.Controls.Add(Me.lblPassword)
        Me.pnlLogin.Controls.Add(Me.txtPassword)
        Me.pnlLogin.Controls.Add(Me.btnLogin)
        Me.pnlLogin.Controls.Add(Me.btnExit)
        Me.pnlSite.Controls.Add(Me.lblSiteHeader)
        Me.pnlSite.Controls.Add(Me.lblSite)
        Me.pnlSite.Controls.Add(Me.cmbSite)
        Me.pnlSite.Controls.Add(Me.btnSiteNext)
        Me.pnlSite.Controls.Add(Me.btnSiteBack)
        Me.pnlFruitClass.Controls.Add(Me.lblFruitClassHeader)
        Me.pnlFruitClass.Controls.Add(Me.lblFruitClass)
        Me.pnlFruitClass.Controls.Add(Me.cmbFruitClass)
        Me.pnlFruitClass.Controls.Add(Me.btnFruitClassNext)
        Me.pnlFruitClass.Controls.Add(Me.btnFruitClassBack)
        Me.pnlMenu.Controls.Add(Me.lblMenuHeader)
        Me.pnlMenu.Controls.Add(Me.btnBinReceipt)
        Me.pnlMenu.Controls.Add(Me.btnGarnevikBinReceipts)
        Me.pnlMenu.Controls.Add(Me.btnConditionCheck)
        Me.pnlMenu.Controls.Add(Me.btnEnquiry)
        Me.pnlMenu.Controls.Add(Me.btnInternalBinTransfer)
        Me.pnlMenu.Controls.Add(Me.btnLocation)
        Me.pnlMenu.Controls.Add(Me.btnSettings)
        Me.pnlMenu.Controls.Add(Me.btnAbout)
        Me.pnlMenu.Controls.Add(Me.lblCurrent)
        Me.pnlMenu.Controls.Add(Me.lblStatus)
        Me.pnlMenu.Controls.Add(Me.btnLogout)
        '
        'Start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.pnlSite)
        Me.Controls.Add(Me.pnlFruitClass)
        Me.Controls.Add(Me.pnlMenu)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "Start"
        Me.Text = "TelroVik Mobile"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlLogin.ResumeLayout(False)
        Me.pnlSite.ResumeLayout(False)
        Me.pnlFruitClass.ResumeLayout(False)
        Me.pnlMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLogin As EvreRex.TransparentControls.TPanel
    Friend WithEvents lblLoginHeader As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblUsername As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtUsername As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents lblPassword As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtPassword As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents btnLogin As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnExit As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents pnlSite As EvreRex.TransparentControls.TPanel
    Friend WithEvents lblSiteHeader As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblSite As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbSite As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents btnSiteNext As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnSiteBack As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents pnlFruitClass As EvreRex.TransparentControls.TPanel
    Friend WithEvents lblFruitClassHeader As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblFruitClass As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbFruitClass As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents btnFruitClassNext As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnFruitClassBack As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents pnlMenu As EvreRex.TransparentControls.TPanel
    Friend WithEvents lblMenuHeader As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnBinReceipt As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnGarnevikBinReceipts As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnConditionCheck As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnEnquiry As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnInternalBinTransfer As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnLocation As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnSettings As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnAbout As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents lblCurrent As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblStatus As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnLogout As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents tmrMenu As System.Windows.Forms.Timer
End Class
