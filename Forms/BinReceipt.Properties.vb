' Exposes the bin receipt form's input controls as typed values. Combo-backed properties use the
' combo's selected index to pick an entry from a matching ComboBoxItem list, so each list must be
' filled in the same order as its combo. The two dates are built in the current year from two
' wheel selections and fall back to today if that fails. Temperature properties read non-numeric
' text as 0 and clear the box when given a value of zero or less.
Imports BusinessObjects
Partial Public Class BinReceipt
    Inherits System.Windows.Forms.Form

    Private WithEvents mtmr As System.Windows.Forms.Timer
    Private WithEvents txtEdit As System.Windows.Forms.TextBox

#Region "Properties"
    Private ReadOnly Property CurrentlySelectedBatchedLoad() As String
        Get
            Try
                ' Takes the text after the first "|" and keeps only its first space-separated
                ' word, so an item "A|123 north" yields "123".
                Dim splt() As String = Split(tlBatchedLoads.Items(tlBatchedLoads.SelectedItemIndex), "|")
                Return Split(splt(1), " ")(0)
            Catch ex As Exception
                ' A missing selection or an item without "|" lands here, so callers get an empty
                ' string after the message.
                Common.DisplayMessageBox(Common.ErrorType.Information, Me, "CurrentlySelectedBatchedLoad", ex.Message, Common.gobjRFConnection.IsConnected)
                Return ""
            End Try
        End Get
    End Property

    Private Property Comments() As String
        Get
            Return txtComment.Text
        End Get
        Set(ByVal value As String)
            txtComment.Text = value
        End Set
    End Property


    Private ReadOnly Property CurrentlySelectedBin() As String
        Get
            ' Returns the selected position as text, not the bin item's text.
            Return CStr(tlCurerentBins.SelectedIndex)
        End Get
    End Property

    Private ReadOnly Property DocketNumber() As String
        Get
            Return txtDocketNumber.Text
        End Get
    End Property

    Private ReadOnly Property TruckCompany() As ComboBoxItem
        Get
            ' Uses the combo's index directly on lstTruckingCompany, so a mismatch in order
            ' returns the wrong company.
            Return lstTruckingCompany(cmbTruckCompany.SelectedItemIndex)
        End Get
    End Property

    Private ReadOnly Property PickGang() As ComboBoxItem
        Get
            Return lstPickGang(cmbPickGang.SelectedItemIndex)
        End Get
    End Property

    Private ReadOnly Property BinType() As ComboBoxItem
        Get
            Return lstBinType(cmbBinType.SelectedItemIndex)
        End Get
    End Property

    Private ReadOnly Property HarvestDate() As DateTime
        Get
            Try
                ' Cylinder 0 is the month and cylinder 1 the day, both zero-based, hence +1;
                ' indices 1 and 29 give February 30, which throws and falls back to today.
                Return New Date(Now.Year, iwHarvestDate.Cylinders(0).SelectedIndex + 1, iwHarvestDate.Cylinders(1).SelectedIndex + 1)
            Catch ex As Exception
                Return New Date(Now.Year, Now.Month, Now.Day)
            End Try
        End Get
    End Property

    Private ReadOnly Property ReceivedDate() As DateTime
        Get
            Try
                Return New Date(Now.Year, iwReceivedDate.Cylinders(0).SelectedIndex + 1, iwReceivedDate.Cylinders(1).SelectedIndex + 1)
            Catch ex As Exception
                Return New Date(Now.Year, Now.Month, Now.Day)
            End Try
        End Get
    End Property

    Private ReadOnly Property ExpectedQuantity() As Integer
        Get
            Return txtExpectedQuantity.Text
        End Get
    End Property

    Private Property TempMin() As String
        Get
            If IsNumeric(txtTempMin.Text) Then
                Return txtTempMin.Text
            Else
                ' The 0 is returned as the string "0", so callers always get numeric text.
                Return 0
            End If
        End Get
        Set(ByVal value As String)
            ' The comparison is numeric, so "0" or a negative clears the box, and reading it back
            ' gives "0" again.
            If value > 0 Then
                txtTempMin.Text = value
            Else
                txtTempMin.Text = String.Empty
            End If
        End Set
    End Property
    Private Property TempMax() As String
        Get
            If IsNumeric(txtTempMax.Text) Then
                Return txtTempMax.Text
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As String)
            If value > 0 Then
                txtTempMax.Text = value
            Else
                txtTempMax.Text = String.Empty
            End If
        End Set
    End Property
    Private Property TempAvg() As String
        Get
            If IsNumeric(txtTempAvg.Text) Then
                Return txtTempAvg.Text
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As String)
            If value > 0 Then
                txtTempAvg.Text = value
            Else
                txtTempAvg.Text = String.Empty
            End If
        End Set
    End Property
#End Region

End Class
