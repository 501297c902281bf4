Public Class myDataGridColumnStyle : Inherits DataGridColumnStyle

    Public Event PaintCell(ByVal x As Double, ByVal y As Double, ByRef szData As String, ByRef bruFore As Brush, ByRef bruBack As Brush, ByVal szMappingName As String)
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        Dim szData As String = ""
        Try
            ' Passes the cell centre; handlers may replace text and both brushes by reference.
            ' With no handler, the text stays empty.
            RaiseEvent PaintCell(bounds.X + (bounds.Width / 2), bounds.Y + (bounds.Height / 2), szData, foreBrush, backBrush, MappingName)

            Dim sizestring As SizeF
            Do
                sizestring = g.MeasureString(szData, New Font("Tahoma", 9.0, FontStyle.Regular))
                ' Drops one trailing character per pass until the text is strictly narrower than
                ' the cell.
                If sizestring.Width < bounds.Width Then
                    Exit Do
                End If
                szData = Mid(szData, 1, szData.Length - 1)
            Loop

            ' Uses the brush the handler may have swapped.
            g.FillRectangle(backBrush, bounds)

            g.DrawString(szData, New Font("Tahoma", 9.0, FontStyle.Regular), foreBrush, bounds.X, bounds.Y)
        Catch ex As Exception
        End Try

    End Sub
End Class
