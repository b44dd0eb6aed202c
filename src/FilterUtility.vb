Imports System.Text

''' <summary>
''' Filters a table's default view by the text typed in a text box.
''' </summary>
Friend Module FilterUtility

    ''' <summary>
    ''' As piTextBox changes, piTable's default view keeps the rows in which some column's text
    ''' holds what was typed, ignoring case; an empty box shows every row.
    ''' </summary>
    Friend Sub RegisterFilter(ByVal piTextBox As TextBox, ByVal piTable As DataTable)
        Dim loHandler As EventHandler = Sub() piTable.DefaultView.RowFilter = GetRowFilter(piTextBox.Text, piTable)

        AddHandler piTextBox.TextChanged, loHandler
        ' A table bound later takes the text already in the box.
        loHandler.Invoke(piTextBox, EventArgs.Empty)
    End Sub

    Private Function GetRowFilter(ByVal piText As String, ByVal piTable As DataTable) As String
        If String.IsNullOrEmpty(piText) Then
            Return String.Empty
        End If

        ' Wildcards and brackets go inside brackets and quotes are doubled, so that all of them
        ' match literally.
        Dim loPattern As New StringBuilder

        For Each lcChar As Char In piText
            Select Case lcChar
                Case "*"c, "%"c, "["c, "]"c
                    loPattern.Append("[").Append(lcChar).Append("]")
                Case "'"c
                    loPattern.Append("''")
                Case Else
                    loPattern.Append(lcChar)
            End Select
        Next

        Dim laConditions As New List(Of String)

        For Each loColumn As DataColumn In piTable.Columns
            laConditions.Add(String.Format("Convert([{0}], 'System.String') LIKE '%{1}%'", loColumn.ColumnName, loPattern))
        Next

        Return String.Join(" OR ", laConditions.ToArray())
    End Function

End Module
