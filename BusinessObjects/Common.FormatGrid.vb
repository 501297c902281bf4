Partial Public Module Common
    Public Sub FormatGrid(ByVal dt As DataTable, ByVal grd As System.Windows.Forms.DataGrid)
        ' Create a new DataGridTableStyle object for
        ' the table (default is no name for <=v1.1).
        Dim tableStyle As New System.Windows.Forms.DataGridTableStyle
        tableStyle.MappingName = dt.TableName

        ' Now create a DataGridTextBoxColumn object for each column in
        ' the table and add to collection. 
        For Each objColumn As DataColumn In dt.Columns

            Dim columnStyle As New System.Windows.Forms.DataGridTextBoxColumn
            With columnStyle
                .MappingName = objColumn.Caption
                .HeaderText = objColumn.Caption
                If Microsoft.VisualBasic.Right(objColumn.Caption, 2) = "ID" Then
                    .Width = 0
                Else
                    If grd.RowHeadersVisible Then
                        .Width = CInt(grd.Width / dt.Columns.Count) - 10
                    Else
                        .Width = CInt(grd.Width / dt.Columns.Count) - 5
                    End If
                    Select Case objColumn.Caption
                        Case "PackRun"
                            .Width = .Width + 60
                        Case "Grower"
                            .Width = .Width - 8
                        Case "MaturityArea"
                            .Width = .Width - 20
                        Case "PackCount"
                            .Width = .Width - 20
                        Case "Description"
                            .Width = .Width + 50
                        Case "DefectQty"
                            .Width = .Width - 50
                        Case "Pack Qty"
                            .Width = .Width + 20
                        Case "Pick Date"
                            .Width = .Width + 25
                        Case "Tally"
                            .Width = .Width - 10
                        Case "Actual"
                            .Width = .Width - 10
                    End Select
                End If

            End With
            tableStyle.GridColumnStyles.Add(columnStyle)
        Next

        ' The device's grid shows no caption, takes no edits and keeps its own row headers; the
        ' desktop grid needs that said.
        tableStyle.RowHeadersVisible = grd.RowHeadersVisible
        grd.CaptionVisible = False
        grd.ReadOnly = True

        ' Add the DataGridTableStyle element to the collection.
        grd.TableStyles.Add(tableStyle)
    End Sub

End Module
