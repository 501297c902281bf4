''' <summary>
''' A grid column whose cell text and colours come from a PaintCell event handler rather than from
''' the bound data source, which is never read. The full Paint overload raises the event, trims the
''' returned text to fit, fills the background and draws the text. The shorter overloads pass their
''' calls down into it, supplying a white background and a black foreground. Editing does nothing,
''' and rows are a fixed 16 pixels high.
''' </summary>
Public Class myDataGridColumnStyle : Inherits DataGridColumnStyle

    ''' <summary>
    ''' x and y are Doubles because the / operator divides in floating point; a cell at X 10 with
    ''' width 75 gives x 47.5.
    ''' </summary>
    Public Event PaintCell(ByVal x As Double, ByVal y As Double, ByRef szData As String, ByRef bruFore As Brush, ByRef bruBack As Brush, ByVal szMappingName As String)
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        Dim szData As String = ""
        Try
            ' Passes the cell centre; handlers may replace text and both brushes by reference.
            ' With no handler, the text stays empty.
            RaiseEvent PaintCell(bounds.X + (bounds.Width / 2), bounds.Y + (bounds.Height / 2), szData, foreBrush, backBrush, MappingName)

            Dim sizestring As SizeF
            ' A new font is built for each painted cell and disposed of by Using.
            Using cellFont As New Font("Tahoma", 9.0, FontStyle.Regular)
                ' If the cell width is zero or less, even empty text never fits, so Mid gets
                ' length -1 and throws; the empty Catch then leaves the cell unpainted.
                Do
                    sizestring = g.MeasureString(szData, cellFont)
                    ' Drops one trailing character per pass until the text is strictly narrower than
                    ' the cell.
                    If sizestring.Width < bounds.Width Then
                        Exit Do
                    End If
                    szData = Mid(szData, 1, szData.Length - 1)
                Loop

                ' Uses the brush the handler may have swapped.
                g.FillRectangle(backBrush, bounds)

                ' alignToRight is ignored, and the text is always placed at the cell's top-left
                ' corner.
                g.DrawString(szData, cellFont, foreBrush, bounds.X, bounds.Y)
            End Using
        Catch ex As Exception
        End Try

    End Sub

    ' The desktop DataGridColumnStyle also asks for these; a cell is painted by the Paint above.
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer)
        ' Passes False, which the next overload forwards unchanged.
        Paint(g, bounds, source, rowNum, False)
    End Sub
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal alignToRight As Boolean)
        Paint(g, bounds, source, rowNum, Brushes.White, Brushes.Black, alignToRight)
    End Sub
    Protected Overrides Sub Abort(ByVal rowNum As Integer)
    End Sub
    ''' <summary>
    ''' Reports every commit as successful, so the grid has nothing to roll back.
    ''' </summary>
    Protected Overrides Function Commit(ByVal dataSource As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer) As Boolean
        Return True
    End Function
    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
    End Sub
    Protected Overrides Function GetMinimumHeight() As Integer
        ' GetPreferredHeight ignores its arguments, so passing Nothing still yields 16.
        Return GetPreferredHeight(Nothing, Nothing)
    End Function
    Protected Overrides Function GetPreferredHeight(ByVal g As System.Drawing.Graphics, ByVal value As Object) As Integer
        Return 16
    End Function
    Protected Overrides Function GetPreferredSize(ByVal g As System.Drawing.Graphics, ByVal value As Object) As System.Drawing.Size
        ' Width is the column's current width, so only the height is fixed.
        Return New System.Drawing.Size(Width, GetPreferredHeight(g, value))
    End Function
End Class
