' Holds the designer-side part of a Windows Forms class: it declares the form's controls and the
' private lists, flags and references its other code works with, and supplies the Dispose
' override. Most control fields are WithEvents, so event handlers elsewhere in the class can
' attach to them with Handles clauses. Every ComboBoxItem list except lst starts as an empty list
' rather than Nothing.
Imports System.Threading
Imports BusinessObjects
Imports DataAccess
Imports EvreRex.ComboBox
Imports EvreRex.Utilities


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BinReceipt
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only when disposing is True, which is the path taken
        ' from an explicit Dispose call. The check for Nothing covers a form whose designer never
        ' created the components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not components exists, so the form's window handle and
        ' child controls are still released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any code in the same assembly reach these controls. Assigning a new
    ''' instance to one of these fields moves the Handles bindings to that new control.
    ''' </summary>
    Friend WithEvents pnlEnvelope As EvreRex.TransparentControls.TPanel
    Friend WithEvents txtExpectedQuantity As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents cmbPickGang As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents cmbTruckCompany As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel7 As EvreRex.TransparentControls.TLabel
    Friend WithEvents iwHarvestDate As EvreRex.iWheel.iWheel
    Friend WithEvents TLabel6 As EvreRex.TransparentControls.TLabel
    Friend WithEvents iwReceivedDate As EvreRex.iWheel.iWheel
    Friend WithEvents TLabel4 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel3 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel2 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtDocketNumber As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel1 As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnNew As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnClose As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnNext1 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents pnlScanBins As EvreRex.TransparentControls.TPanel
    Friend WithEvents btnBack2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnNext2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents pnlBatchedLoads As EvreRex.TransparentControls.TPanel
    Friend WithEvents btnBack3 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnNew3 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel9 As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbBinType As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel11 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtScannedBin As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel12 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel13 As EvreRex.TransparentControls.TLabel
    Friend WithEvents tlBatchedLoads As EvreRex.TouchListLite
    Friend WithEvents prgCurrentBinCount As EvreRex.ProgressBar.ProgressBar
    Friend WithEvents TImageList1 As EvreRex.TImageList
    Friend WithEvents btnDelete As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnEdit As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel15 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel14 As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnSend As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnExpectedQuantityMinus As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnExpectedQuantityPlus As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents cmbSite As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents tlCurrentLots As EvreRex.TouchList
    Friend WithEvents tlCurerentBins As EvreRex.TouchList
    Friend WithEvents TLabel10 As EvreRex.TransparentControls.TLabel
    Friend WithEvents pnlErrorDisplay As EvreRex.TransparentControls.TPanel
    Friend WithEvents btnDeleteBin As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents btnCloseErrors As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents txtErrorDisplay As System.Windows.Forms.TextBox
    Friend WithEvents pnlBinDetails As EvreRex.TransparentControls.TPanel
    Friend WithEvents TLabel20 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtBinLot As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents txtTemperature As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel34 As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbBinLot As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel19 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel35 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel36 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtTempMin As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel37 As EvreRex.TransparentControls.TLabel
    Friend WithEvents txtTempMax As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents txtTempAvg As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents TLabel39 As EvreRex.TransparentControls.TLabel

    ''' <summary>
    ''' These lists are created when the field is declared, so each starts empty instead of Nothing.
    ''' Code that enumerates them before they are filled sees zero items rather than raising a null
    ''' reference error.
    ''' </summary>
    Private lstTruckingCompany As New List(Of ComboBoxItem)
    Private lstPickGang As New List(Of ComboBoxItem)
    Private lstBinType As New List(Of ComboBoxItem)
    Private lstLocationRoom As New List(Of ComboBoxItem)
    Private lstLocationRow As New List(Of ComboBoxItem)
    Private lstSites As New List(Of ComboBoxItem)
    ''' <summary>
    ''' Without an initializer this flag starts as False under Visual Basic defaults, the same value
    ''' mbIsDirty is given explicitly.
    ''' </summary>
    Private mbFormIsLoading As Boolean
    Private mobjReceipt As Receipt
    Private mbIsDirty As Boolean = False
    ''' <summary>
    ''' Holds a Thread reference only; declaring the field neither creates nor starts a thread.
    ''' </summary>
    Private mThread As Threading.Thread
    Private mnu As MainMenu
    Private lstBinLots As New List(Of ComboBoxItem)
    Private mszError As String = String.Empty
    ''' <summary>
    ''' This string, the font in mFont and the integer in mnStringLength are kept as fields, so
    ''' their values persist between calls on the same form instance. mnStringLength starts at 0 and
    ''' mFont starts as Nothing.
    ''' </summary>
    Private mszStringToMeasure As String = String.Empty
    Private mFont As System.Drawing.Font
    Private mnStringLength As Integer
    Private lstProductionArea As New List(Of ComboBoxItem)
    ''' <summary>
    ''' Starts False until other code assigns it.
    ''' </summary>
    Private mbTempHasBeenEntered As Boolean = False
    ''' <summary>
    ''' A Dim at class level is Private. Unlike the lists above, lst has no New, so it stays Nothing
    ''' until something assigns it.
    ''' </summary>
    Dim lst As List(Of ComboBoxItem)
    ''' <summary>
    ''' This list and lstSiteFilteredRows are created when the form instance is built, so both can
    ''' be added to or cleared straight away.
    ''' </summary>
    Dim lstSiteFilteredRooms As List(Of ComboBoxItem) = New List(Of ComboBoxItem)
    Dim lstSiteFilteredRows As List(Of ComboBoxItem) = New List(Of ComboBoxItem)

End Class
