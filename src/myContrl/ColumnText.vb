Namespace myContrl
''' <summary>
''' Cell painting shared by the text-showing column styles.
''' </summary>
Friend Module ColumnText
    ''' <summary>
    ''' Fills the cell and draws its value: NullText for DBNull, else in format where a caller set one.
    ''' </summary>
    Sub PaintText(ByVal column As DataGridColumnStyle, ByVal g As Graphics, ByVal bounds As Rectangle, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal value As Object, ByVal format As String, ByVal strFrm As StringFormat)
        Dim text As String = Convert.ToString(value)
        If IsDBNull(value) Then
            text = column.NullText
        ElseIf format <> "" Then
            text = String.Format("{0:" & format & "}", value)
        End If
        g.FillRectangle(backBrush, bounds)
        g.DrawString(text, column.DataGridTableStyle.DataGrid.Font, foreBrush, bounds, strFrm)
    End Sub
End Module
End Namespace
