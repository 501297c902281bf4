Partial Class ApplicationSettings
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlSettings1 As EvreRex.TransparentControls.TPanel
    Friend WithEvents btnClose1 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnNext1 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel11 As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnSave As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnBack5 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents pnlSettings5 As EvreRex.TransparentControls.TPanel
    Friend WithEvents TLabel1 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtRoomPrefix As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents lblRoomPrefix As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblHeiPrefix As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtHeiPrefix As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents lblColPrefix As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtColPrefix As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents lblPrefixes As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblRowPrefix As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtRowPrefix As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel7 As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbValidationType As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents cmbSaveOn As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel8 As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblMode As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbLocationMode As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents txtFile As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents txtFolder As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel10 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtServer As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel12 As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbSite As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents chkRequiredHei As System.Windows.Forms.CheckBox
    Friend WithEvents chkRequiredRow As System.Windows.Forms.CheckBox
    Friend WithEvents chkRequiredCol As System.Windows.Forms.CheckBox
    Friend WithEvents chkRequiredRoom As System.Windows.Forms.CheckBox
    Friend WithEvents TLabel13 As EvreRex.TransparentControls.TLabel
    Friend WithEvents chkAutoRF As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoRFFrequency As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel15 As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbScanner2 As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel14 As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbScanner1 As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel16 As EvreRex.TransparentControls.TLabel
    Friend WithEvents chkSingleYardPerDocket As System.Windows.Forms.CheckBox
    Friend WithEvents TLabel17 As EvreRex.TransparentControls.TLabel
    Friend WithEvents chkBinReceiptAutoDownload As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSettings2 As EvreRex.TransparentControls.TPanel
    Friend WithEvents btnBack2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnNext2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel21 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel20 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel19 As EvreRex.TransparentControls.TLabel

End Class
