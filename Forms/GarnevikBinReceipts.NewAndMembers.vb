Partial Public Class GarnevikBinReceipts

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Private Member Variables "

    Private lstSites As New List(Of ComboBoxItem)
    Private lstTruckingCompany As New List(Of ComboBoxItem)
    Private lstPickGang As New List(Of ComboBoxItem)
    Private lstTargetLocation As New List(Of ComboBoxItem)
    Private lstBinType As New List(Of ComboBoxItem)
    Private lstBinLots As New List(Of ComboBoxItem)
    ''' <summary>
    ''' Receipt ID to the yard (bin lot) its first bin bound it to.
    ''' </summary>
    Private mhshCurrentLots As New Hashtable
    Private mszLastNineThousandSeriesYard As String = ""

#End Region

End Class
