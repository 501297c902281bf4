Partial Class GarnevikBinReceipts
    Inherits EvreRex.TransparentControls.TForm

#Region " Windows Form Designer generated code "

    Friend WithEvents pnlEnvelope As EvreRex.TransparentControls.TPanel
    Friend WithEvents cmbTargetLocation As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel16 As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnExpectedQuantityMinus As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnExpectedQuantityPlus As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel13 As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnNew As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnClose As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnNext1 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents txtExpectedQuantity As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents cmbTruckCompany As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel6 As EvreRex.TransparentControls.TLabel
    Friend WithEvents iwReceivedDate As EvreRex.iWheel.iWheel
    Friend WithEvents TLabel3 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel2 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtDocketNumber As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel1 As EvreRex.TransparentControls.TLabel
    Friend WithEvents pnlScanBins As EvreRex.TransparentControls.TPanel
    Friend WithEvents TLabel10 As EvreRex.TransparentControls.TLabel
    Friend WithEvents tlCurrentLots As EvreRex.TouchList
    Friend WithEvents TLabel14 As EvreRex.TransparentControls.TLabel
    Friend WithEvents prgCurrentBinCount As EvreRex.ProgressBar.ProgressBar
    Friend WithEvents cmbBinType As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel11 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtScannedBin As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents cmbPickGang As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents lblCurrentLoad As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnBack2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel7 As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnNext2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents iwHarvestDate As EvreRex.iWheel.iWheel
    Friend WithEvents TLabel4 As EvreRex.TransparentControls.TLabel
    Friend WithEvents pnlBatchedLoads As EvreRex.TransparentControls.TPanel
    Friend WithEvents btnSend As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnDelete As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnEdit As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents tlBatchedLoads As EvreRex.TouchListLite
    Friend WithEvents TLabel12 As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnBack3 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnNew3 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents chkLastLoad As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSelectMasterdata As EvreRex.TransparentControls.TPanel
    Friend WithEvents btnMasterdataSelect As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents datMasterdata As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents pnlViewBins As EvreRex.TransparentControls.TPanel
    Friend WithEvents grdLoadOfBins As System.Windows.Forms.DataGrid
    Friend WithEvents TVistaButton2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnDeleteBin As EvreRex.TransparentControls.TVistaButton
#End Region 'Windows Form Designer generated code

End Class
