<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.TPanel1 = New EvreRex.TransparentControls.TPanel
        Me.TLabel7 = New EvreRex.TransparentControls.TLabel
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TLabel4 = New EvreRex.TransparentControls.TLabel
        Me.TLabel5 = New EvreRex.TransparentControls.TLabel
        Me.TLabel3 = New EvreRex.TransparentControls.TLabel
        Me.TLabel10 = New EvreRex.TransparentControls.TLabel
        Me.TVistaButton2 = New EvreRex.TransparentControls.TVistaButton
        Me.pnlBins = New EvreRex.TransparentControls.TPanel
        Me.lblTelroVikMobileVersion = New EvreRex.TransparentControls.TLabel
        Me.TLabel6 = New EvreRex.TransparentControls.TLabel
        Me.lblCymeRiaDLLVersion = New EvreRex.TransparentControls.TLabel
        Me.TLabel2 = New EvreRex.TransparentControls.TLabel
        Me.TLabel1 = New EvreRex.TransparentControls.TLabel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.btnClose = New EvreRex.TransparentControls.TVistaButton
        Me.lblScanned = New EvreRex.TransparentControls.TLabel
        Me.TPanel1.SuspendLayout()
        Me.pnlBins.SuspendLayout()
        Me.SuspendLayout()
        '
        'TPanel1
        '
        Me.TPanel1.Controls.Add(Me.TLabel7)
        Me.TPanel1.Controls.Add(Me.TextBox2)
        Me.TPanel1.Controls.Add(Me.TLabel4)
        Me.TPanel1.Controls.Add(Me.TLabel5)
        Me.TPanel1.Controls.Add(Me.TLabel3)
        Me.TPanel1.Controls.Add(Me.TLabel10)
        Me.TPanel1.Controls.Add(Me.TVistaButton2)
        Me.TPanel1.EnableDoubleBuffering = True
        Me.TPanel1.Location = New System.Drawing.Point(249, 0)
        Me.TPanel1.Name = "TPanel1"
        Me.TPanel1.Size = New System.Drawing.Size(321, 238)
        '
        'TLabel7
        '
        Me.TLabel7.BackColorOpacity = CType(0, Byte)
        Me.TLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel7.Location = New System.Drawing.Point(245, 52)
        Me.TLabel7.MarginLeftRight = 0
        Me.TLabel7.MarginTopBottom = 0
        Me.TLabel7.Name = "TLabel7"
        Me.TLabel7.Size = New System.Drawing.Size(71, 19)
        Me.TLabel7.TabIndex = 84
        Me.TLabel7.Text = ""
        Me.TLabel7.TextAlignHorizontal = System.Drawing.StringAlignment.Far
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(5, 104)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox2.Size = New System.Drawing.Size(311, 97)
        Me.TextBox2.TabIndex = 83
        '
        'TLabel4
        '
        Me.TLabel4.BackColorOpacity = CType(0, Byte)
        Me.TLabel4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel4.Location = New System.Drawing.Point(164, 27)
        Me.TLabel4.MarginLeftRight = 0
        Me.TLabel4.MarginTopBottom = 0
        Me.TLabel4.Name = "TLabel4"
        Me.TLabel4.Size = New System.Drawing.Size(71, 19)
        Me.TLabel4.TabIndex = 82
        Me.TLabel4.Text = ""
        '
        'TLabel5
        '
        Me.TLabel5.BackColorOpacity = CType(0, Byte)
        Me.TLabel5.Location = New System.Drawing.Point(5, 27)
        Me.TLabel5.MarginLeftRight = 0
        Me.TLabel5.MarginTopBottom = 0
        Me.TLabel5.Name = "TLabel5"
        Me.TLabel5.Size = New System.Drawing.Size(140, 19)
        Me.TLabel5.TabIndex = 81
        Me.TLabel5.Text = "Cymeria.DLL Version :"
        '
        'TLabel3
        '
        Me.TLabel3.BackColor = System.Drawing.Color.Green
        Me.TLabel3.BackColorOpacity = CType(180, Byte)
        Me.TLabel3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel3.Location = New System.Drawing.Point(0, 77)
        Me.TLabel3.MarginLeftRight = 0
        Me.TLabel3.MarginTopBottom = 0
        Me.TLabel3.Name = "TLabel3"
        Me.TLabel3.Size = New System.Drawing.Size(321, 21)
        Me.TLabel3.TabIndex = 79
        Me.TLabel3.Text = "Release Notes"
        Me.TLabel3.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel3.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TLabel10
        '
        Me.TLabel10.BackColor = System.Drawing.Color.Green
        Me.TLabel10.BackColorOpacity = CType(180, Byte)
        Me.TLabel10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel10.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel10.Location = New System.Drawing.Point(0, 0)
        Me.TLabel10.MarginLeftRight = 0
        Me.TLabel10.MarginTopBottom = 0
        Me.TLabel10.Name = "TLabel10"
        Me.TLabel10.Size = New System.Drawing.Size(321, 21)
        Me.TLabel10.TabIndex = 70
        Me.TLabel10.Text = "Transfer Type"
        Me.TLabel10.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel10.TextAlignVertical = System.Drawing.StringAlignment.Center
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
        Me.TVistaButton2.Location = New System.Drawing.Point(5, 207)
        Me.TVistaButton2.Name = "TVistaButton2"
        Me.TVistaButton2.Opacity = CType(150, Byte)
        Me.TVistaButton2.Size = New System.Drawing.Size(153, 28)
        Me.TVistaButton2.TabIndex = 60
        Me.TVistaButton2.Text = "Close"
        '
        'pnlBins
        '
        Me.pnlBins.Controls.Add(Me.lblTelroVikMobileVersion)
        Me.pnlBins.Controls.Add(Me.TLabel6)
        Me.pnlBins.Controls.Add(Me.lblCymeRiaDLLVersion)
        Me.pnlBins.Controls.Add(Me.TLabel2)
        Me.pnlBins.Controls.Add(Me.TLabel1)
        Me.pnlBins.Controls.Add(Me.TextBox1)
        Me.pnlBins.Controls.Add(Me.btnClose)
        Me.pnlBins.Controls.Add(Me.lblScanned)
        Me.pnlBins.EnableDoubleBuffering = True
        Me.pnlBins.Location = New System.Drawing.Point(3, 0)
        Me.pnlBins.Name = "pnlBins"
        Me.pnlBins.Size = New System.Drawing.Size(240, 320)
        '
        'lblTelroVikMobileVersion
        '
        Me.lblTelroVikMobileVersion.BackColorOpacity = CType(0, Byte)
        Me.lblTelroVikMobileVersion.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTelroVikMobileVersion.Location = New System.Drawing.Point(164, 52)
        Me.lblTelroVikMobileVersion.MarginLeftRight = 0
        Me.lblTelroVikMobileVersion.MarginTopBottom = 0
        Me.lblTelroVikMobileVersion.Name = "lblTelroVikMobileVersion"
        Me.lblTelroVikMobileVersion.Size = New System.Drawing.Size(71, 19)
        Me.lblTelroVikMobileVersion.TabIndex = 82
        Me.lblTelroVikMobileVersion.Text = ""
        Me.lblTelroVikMobileVersion.TextAlignHorizontal = System.Drawing.StringAlignment.Far
        '
        'TLabel6
        '
        Me.TLabel6.BackColorOpacity = CType(0, Byte)
        Me.TLabel6.Location = New System.Drawing.Point(5, 52)
        Me.TLabel6.MarginLeftRight = 0
        Me.TLabel6.MarginTopBottom = 0
        Me.TLabel6.Name = "TLabel6"
        Me.TLabel6.Size = New System.Drawing.Size(153, 19)
        Me.TLabel6.TabIndex = 81
        Me.TLabel6.Text = "TelroVik Mobile Version :"
        '
        'lblCymeRiaDLLVersion
        '
        Me.lblCymeRiaDLLVersion.BackColorOpacity = CType(0, Byte)
        Me.lblCymeRiaDLLVersion.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCymeRiaDLLVersion.Location = New System.Drawing.Point(164, 27)
        Me.lblCymeRiaDLLVersion.MarginLeftRight = 0
        Me.lblCymeRiaDLLVersion.MarginTopBottom = 0
        Me.lblCymeRiaDLLVersion.Name = "lblCymeRiaDLLVersion"
        Me.lblCymeRiaDLLVersion.Size = New System.Drawing.Size(71, 19)
        Me.lblCymeRiaDLLVersion.TabIndex = 80
        Me.lblCymeRiaDLLVersion.Text = ""
        Me.lblCymeRiaDLLVersion.TextAlignHorizontal = System.Drawing.StringAlignment.Far
        '
        'TLabel2
        '
        Me.TLabel2.BackColorOpacity = CType(0, Byte)
        Me.TLabel2.Location = New System.Drawing.Point(5, 27)
        Me.TLabel2.MarginLeftRight = 0
        Me.TLabel2.MarginTopBottom = 0
        Me.TLabel2.Name = "TLabel2"
        Me.TLabel2.Size = New System.Drawing.Size(140, 19)
        Me.TLabel2.TabIndex = 79
        Me.TLabel2.Text = "Cymeria.DLL Version :"
        '
        'TLabel1
        '
        Me.TLabel1.BackColor = System.Drawing.Color.Green
        Me.TLabel1.BackColorOpacity = CType(180, Byte)
        Me.TLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TLabel1.Location = New System.Drawing.Point(0, 77)
        Me.TLabel1.MarginLeftRight = 0
        Me.TLabel1.MarginTopBottom = 0
        Me.TLabel1.Name = "TLabel1"
        Me.TLabel1.Size = New System.Drawing.Size(240, 21)
        Me.TLabel1.TabIndex = 78
        Me.TLabel1.Text = "Release Notes"
        Me.TLabel1.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.TLabel1.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(5, 104)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(230, 179)
        Me.TextBox1.TabIndex = 77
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
        Me.btnClose.Location = New System.Drawing.Point(5, 289)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Opacity = CType(150, Byte)
        Me.btnClose.Size = New System.Drawing.Size(112, 28)
        Me.btnClose.TabIndex = 73
        Me.btnClose.Text = "Close"
        '
        'lblScanned
        '
        Me.lblScanned.BackColor = System.Drawing.Color.Green
        Me.lblScanned.BackColorOpacity = CType(180, Byte)
        Me.lblScanned.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblScanned.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblScanned.Location = New System.Drawing.Point(0, 0)
        Me.lblScanned.MarginLeftRight = 0
        Me.lblScanned.MarginTopBottom = 0
        Me.lblScanned.Name = "lblScanned"
        Me.lblScanned.Size = New System.Drawing.Size(240, 21)
        Me.lblScanned.TabIndex = 70
        Me.lblScanned.Text = "Application Attributes"
        Me.lblScanned.TextAlignHorizontal = System.Drawing.StringAlignment.Center
        Me.lblScanned.TextAlignVertical = System.Drawing.StringAlignment.Center
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1142, 320)
        Me.Controls.Add(Me.TPanel1)
        Me.Controls.Add(Me.pnlBins)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "About"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TPanel1.ResumeLayout(False)
        Me.pnlBins.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TPanel1 As EvreRex.TransparentControls.TPanel
    Friend WithEvents TLabel10 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TVistaButton2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents pnlBins As EvreRex.TransparentControls.TPanel
    Friend WithEvents btnClose As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents lblScanned As EvreRex.TransparentControls.TLabel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblCymeRiaDLLVersion As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel2 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel1 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TLabel4 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel5 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel3 As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblTelroVikMobileVersion As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel6 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel7 As EvreRex.TransparentControls.TLabel
End Class
