' Part of a form built on the TForm base class that declares the form's buttons and labels and two
' private properties. Each control field is declared WithEvents, so handlers can attach to it
' through Handles clauses. The DataSet property keeps a reference to the form's data between
' calls, and the form never copies that data. The Item property has no field of its own: it reads
' and writes the scanned bin text directly, so its value is always what the user currently sees.
Partial Public Class Enquiry
    Inherits EvreRex.TransparentControls.TForm

    ''' <summary>
    ''' With WithEvents, assigning a different control to this field moves its Handles-bound
    ''' handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents TVistaButton1 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel20 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel24 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel27 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TVistaButton2 As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TLabel28 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel50 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel51 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel46 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel47 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel48 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel49 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel37 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel39 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel40 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel41 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel42 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel43 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel44 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel45 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel52 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel53 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel54 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel55 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel56 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel57 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel29 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel30 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel31 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel32 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel33 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel34 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel35 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel36 As EvreRex.TransparentControls.TLabel
    ''' <summary>
    ''' Friend makes these labels reachable from any code in the same assembly, not only from this
    ''' form.
    ''' </summary>
    Friend WithEvents lblInternalHolds As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblBlockedHolds As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel25 As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblLocation As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel26 As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblPreloadStatus As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel61 As EvreRex.TransparentControls.TLabel
    Friend WithEvents lblOrderNumber As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel59 As EvreRex.TransparentControls.TLabel

#Region "Properties"

    ''' <summary>
    ''' Backing field for the DataSet property, which stays Nothing until the setter first runs.
    ''' </summary>
    Private mdst As DataSet
    ''' <summary>
    ''' Both accessors pass the reference straight through, so changes made to a returned DataSet
    ''' show up in the one this form holds.
    ''' </summary>
    Private Property DataSet() As DataSet
        Get
            Return mdst
        End Get
        Set(ByVal Value As DataSet)
            mdst = Value
        End Set
    End Property

    ''' <summary>
    ''' A value set here is replaced as soon as the user edits the scanned bin text.
    ''' </summary>
    Private Property Item() As String
        Get
            Return txtScannedBin.Text
        End Get
        Set(ByVal Value As String)
            txtScannedBin.Text = Value
        End Set
    End Property

#End Region

End Class
