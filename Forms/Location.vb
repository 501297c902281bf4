' Sets up a Windows Forms window whose constructor builds its layout through InitializeComponent,
' and whose Dispose override releases the component container before the base form is disposed.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports EvreRex.TransparentControls
Imports BusinessObjects
Imports DataAccess

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Location
    Inherits System.Windows.Forms.Form


#Region " Controls "

    ''' <summary>
    ''' May stay Nothing, which is why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Class Member Declarations "

    Private mbFormIsLoading As Boolean = False
    Private mszErrorMessage As String = ""
    Private mszScan As String = String.Empty
    Private mlSelectedIndex As Integer = 0

#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.

        InitializeComponent()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on explicit disposal, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in every case, so the base form still cleans up when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
