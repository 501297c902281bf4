Imports EvreRex.ComboBox
Imports System.Drawing

Partial Public Module Common
    Public Function MeasureString(ByRef ctrl As RoundComboBox, ByVal szString As String) As String

        ' Measure the set text using the font it was written in
        Dim rect As New Rectangle(0, 0, ctrl.Size.Width, ctrl.Size.Height)
        Dim g As Graphics = ctrl.CreateGraphics()
        Dim painvar As New System.Windows.Forms.PaintEventArgs(g, rect)
        Dim workingSize As New SizeF(1.0, 1.0)

        While True
            workingSize = painvar.Graphics.MeasureString(szString, ctrl.Font)
            If workingSize.Width <= ctrl.Size.Width - 70 Or szString.Length = 0 Then
                Exit While
            End If
            szString = Mid(szString, 1, Len(szString) - 1)
        End While

        g.Dispose()
        Return szString
    End Function
End Module
