' Defines part of a Windows Forms settings form: how it releases its component container,
' references to its combo box, label, button and check box controls, and its private state. That
' state is a set of ComboBoxItem lists and Boolean flags, all starting False. The constructor
' calls InitializeComponent before anything else.
Imports EvreRex.TransparentControls
Imports BusinessObjects

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ApplicationSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only when disposing is True, meaning Dispose was called from
        ' code. It is skipped when the container was never created and is still Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, so the form's own resources are released even when
        ' there is no container to dispose.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents binds any Handles clauses to whatever control the field holds, so assigning a new
    ''' instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents RoundComboBox1 As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents RoundComboBox2 As EvreRex.ComboBox.RoundComboBox
    Friend WithEvents TLabel37 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel39 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TVistaButton5 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TVistaButton6 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel40 As EvreRex.TransparentControls.TLabel
    Friend WithEvents chkSingleYardPerDocketMod11 As System.Windows.Forms.CheckBox
    Friend WithEvents TLabel42 As EvreRex.TransparentControls.TLabel
    Friend WithEvents chkBinReceiptOverrideSite As System.Windows.Forms.CheckBox
    Friend WithEvents TLabel43 As EvreRex.TransparentControls.TLabel
    Friend WithEvents chkBinReceiptsUsePickBlock As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These six lists have no New, so they stay Nothing until assigned. Using them earlier would
    ''' throw NullReferenceException, unlike the lists below, which are created with New.
    ''' </summary>
    Private lstValidationTypes As List(Of ComboBoxItem)
    Private lstLocationMode As List(Of ComboBoxItem)
    Private lstSaveOn As List(Of ComboBoxItem)
    Private lstSites As List(Of ComboBoxItem)
    Private lstScanner1Types As List(Of ComboBoxItem)
    Private lstScanner2Types As List(Of ComboBoxItem)
    Private mbIsDirty As Boolean = False
    Private mbFormIsLoading As Boolean = False
    Private mbWebserviceServer As Boolean = False
    Private mbWebserviceDirectory As Boolean = False
    Private mbWebserviceFile As Boolean = False
    Private lstTruckingCompany As New List(Of ComboBoxItem)
    Private lstPickGang As New List(Of ComboBoxItem)
    Private lstTargetLocation As New List(Of ComboBoxItem)
    Private lstBinType As New List(Of ComboBoxItem)
    Private mobjAccessMyData As DataAccess.AccessMyData

    Private lstBinTransferTruckCompany As New List(Of ComboBoxItem)
    Private lstBinTransferTransferSite As New List(Of ComboBoxItem)
    Private lstBinTransferLoadoutSite As New List(Of ComboBoxItem)

    Private lstEmptyBinTruckCompany As New List(Of ComboBoxItem)
    Private lstEmptyBinBinType As New List(Of ComboBoxItem)

    Private mbSiteHasChanged As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs first so the WithEvents control fields are filled before other code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
