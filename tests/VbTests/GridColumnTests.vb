Public Class GridColumnTests
    ' Shows a DataGrid bound to a one-column table through a table style holding column.
    Private Shared Function ShowGrid(ByVal table As DataTable, ByVal column As DataGridColumnStyle) As DataGrid
        Dim style As New DataGridTableStyle()
        style.MappingName = table.TableName
        column.MappingName = table.Columns(0).ColumnName
        style.GridColumnStyles.Add(column)
        Dim grid As New DataGrid()
        grid.Size = New Size(300, 200)
        grid.TableStyles.Add(style)
        grid.DataSource = table
        Dim form As New Form()
        form.Controls.Add(grid)
        form.Show()
        Application.DoEvents()
        Return grid
    End Function

    Private Shared Function Table(ByVal type As Type, ByVal ParamArray values() As Object) As DataTable
        Dim t As New DataTable("T")
        t.Columns.Add("A", type)
        For Each v As Object In values
            t.Rows.Add(v)
        Next
        Return t
    End Function

    <Fact>
    Public Sub BoolColumnEditsWithCheckBox()
        Dim t = Table(GetType(Boolean), True, False)
        Dim column As New myContrl.DataGridBoolColumn()
        Dim grid = ShowGrid(t, column)
        grid.CurrentCell = New DataGridCell(0, 0)
        Assert.True(column.checkBox.Visible)
        Assert.True(column.checkBox.Checked)
        column.checkBox.Checked = False
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal(False, t.Rows(0)(0))
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub ComBoxColumnEditsWithDropDown()
        Dim t = Table(GetType(String), "b", "c")
        Dim column As New DataGridColumnComBox()
        column.comBox.Items.AddRange(New Object() {"a", "b", "c"})
        Dim grid = ShowGrid(t, column)
        grid.CurrentCell = New DataGridCell(0, 0)
        Assert.True(column.comBox.Visible)
        Assert.Equal(1, column.comBox.SelectedIndex)
        column.comBox.SelectedIndex = 0
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal("a", t.Rows(0)(0))
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub DateTimePickerColumnEditsWithPicker()
        Dim t = Table(GetType(Date), #1/2/2020#, #3/4/2021#)
        Dim column As New DataGridColumnDateTimePicker()
        Dim grid = ShowGrid(t, column)
        grid.CurrentCell = New DataGridCell(0, 0)
        Assert.True(column.timePicker.Visible)
        Assert.Equal(#1/2/2020#, column.timePicker.Value)
        column.timePicker.Value = #5/6/2022#
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal(#5/6/2022#, t.Rows(0)(0))
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub MyTextBoxColumnEditsThroughTextBox1()
        Dim t = Table(GetType(String), "one", "two")
        Dim column As New DataGridColumnMyTextBox()
        Dim grid = ShowGrid(t, column)
        grid.CurrentCell = New DataGridCell(0, 0)
        Assert.True(column.textBox.Visible)
        Assert.Equal("one", column.textBox.TextBox1.Text)
        column.textBox.TextBox1.Text = "uno"
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal("uno", t.Rows(0)(0))
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub TextBoxColumnEditsWithTextBox()
        Dim t = Table(GetType(String), "one", "two")
        Dim column As New DataGridColumnTextBox()
        Dim grid = ShowGrid(t, column)
        grid.CurrentCell = New DataGridCell(0, 0)
        Assert.True(column.textBox.Visible)
        Assert.Equal("one", column.textBox.Text)
        column.textBox.Text = "uno"
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal("uno", t.Rows(0)(0))
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub EndEditWithAbortKeepsTheOldValue()
        Dim t = Table(GetType(String), "one", "two")
        Dim column As New DataGridColumnTextBox()
        Dim grid = ShowGrid(t, column)
        grid.CurrentCell = New DataGridCell(0, 0)
        column.textBox.Text = "uno"
        grid.EndEdit(column, 0, True)
        Assert.Equal("one", column.textBox.Text)
        Assert.False(column.textBox.Visible)
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal("one", t.Rows(0)(0))
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub CheckCellColorSwapsTheRowsBrush()
        Dim t = Table(GetType(String), "one", "two")
        Dim column As New DataGridColumnTextBox()
        Dim painted As New List(Of Integer)
        AddHandler column.CheckCellColor,
            Sub(rowNum As Integer, style As DataGridTableStyle, ByRef myBrush As Brush)
                painted.Add(rowNum)
                If rowNum = 1 Then myBrush = Brushes.Red
            End Sub
        Dim grid = ShowGrid(t, column)
        Dim image As New Bitmap(grid.Width, grid.Height)
        grid.DrawToBitmap(image, New Rectangle(0, 0, grid.Width, grid.Height))
        Assert.Contains(0, painted)
        Assert.Contains(1, painted)
        Dim cell = grid.GetCellBounds(1, 0)
        Assert.Equal(Color.Red.ToArgb(), image.GetPixel(cell.Right - 3, cell.Bottom - 3).ToArgb())
        cell = grid.GetCellBounds(0, 0)
        Assert.NotEqual(Color.Red.ToArgb(), image.GetPixel(cell.Right - 3, cell.Bottom - 3).ToArgb())
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub DBNullEditsAsUncheckedOrToday()
        Dim bools As New myContrl.DataGridBoolColumn()
        Dim grid = ShowGrid(Table(GetType(Boolean), True, DBNull.Value), bools)
        Assert.True(bools.checkBox.Checked)
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.False(bools.checkBox.Checked)
        grid.FindForm().Close()
        Dim dates As New DataGridColumnDateTimePicker()
        grid = ShowGrid(Table(GetType(Date), #1/2/2020#, DBNull.Value), dates)
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal(Date.Today, dates.timePicker.Value.Date)
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub TextThatDoesNotConvertLeavesTheValue()
        Dim t = Table(GetType(Integer), 5, 6)
        Dim column As New DataGridColumnTextBox()
        Dim grid = ShowGrid(t, column)
        grid.CurrentCell = New DataGridCell(0, 0)
        column.textBox.Text = "abc"
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal(5, t.Rows(0)(0))
        grid.FindForm().Close()
    End Sub
End Class
