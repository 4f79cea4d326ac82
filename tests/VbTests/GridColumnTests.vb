''' <summary>
''' These tests check each custom DataGrid column style by binding it to a one-column table, moving
''' the current cell, and comparing the editor control with the table. ShowGrid builds the table,
''' the table style and a visible form. Cell reads the bound table directly, so asserts see stored
''' values rather than the editor's. EditsAndWritesBack is the shared round trip: entering row 1
''' shows the editor with the stored value, and a changed editor value reaches the table only when
''' the cell is left. Other tests cover aborted edits, DBNull starting values, per-row brushes and
''' text that fails conversion.
''' </summary>
Public Class GridColumnTests
    ' Shows a DataGrid bound to a one-column table of values, through a table style holding column.
    Private Shared Function ShowGrid(ByVal column As DataGridColumnStyle, ByVal type As Type, ByVal ParamArray values() As Object) As DataGrid
        ' The table name "T" and column name "A" must match the mapping names below. Otherwise the
        ' grid falls back to a default style, and the column under test is never used.
        Dim t As New DataTable("T")
        t.Columns.Add("A", type)
        For Each v As Object In values
            t.Rows.Add(v)
        Next
        Dim style As New DataGridTableStyle()
        style.MappingName = "T"
        column.MappingName = "A"
        style.GridColumnStyles.Add(column)
        Dim grid As New DataGrid()
        grid.TableStyles.Add(style)
        grid.DataSource = t
        Dim form As New Form()
        form.Controls.Add(grid)
        form.Show()
        ' Pumping messages lets the grid create its handles and lay out, so editors can be shown.
        Application.DoEvents()
        Return grid
    End Function

    Private Shared Function Cell(ByVal grid As DataGrid, ByVal row As Integer) As Object
        ' This reads column 0 of the bound table directly, without going through the column style.
        Return CType(grid.DataSource, DataTable).Rows(row)(0)
    End Function

    ' Moves onto row 1: editor shows, read gives the cell; change edits, moving away writes it.
    Private Shared Sub EditsAndWritesBack(ByVal grid As DataGrid, ByVal editor As Control, ByVal read As Func(Of Object), ByVal change As Action)
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.True(editor.Visible)
        Assert.Equal(Cell(grid, 1), read())
        change()
        Dim changed As Object = read()
        ' The table still holds the old value here, which shows that changing the editor does not
        ' write the value at once.
        Assert.NotEqual(Cell(grid, 1), changed)
        ' Leaving row 1 commits the edit to the table.
        grid.CurrentCell = New DataGridCell(0, 0)
        Assert.Equal(changed, Cell(grid, 1))
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub BoolColumnEditsWithCheckBox()
        Dim column As New myContrl.DataGridBoolColumn()
        ' Row 1 holds True, so setting the check box to False gives a different value.
        EditsAndWritesBack(ShowGrid(column, GetType(Boolean), False, True), column.checkBox, Function() column.checkBox.Checked, Sub() column.checkBox.Checked = False)
    End Sub

    <Fact>
    Public Sub ComBoxColumnEditsWithDropDown()
        Dim column As New DataGridColumnComBox()
        column.comBox.Items.AddRange(New Object() {"a", "b", "c"})
        ' Row 1 holds "c", and SelectedIndex 1 picks "b", which differs from it.
        EditsAndWritesBack(ShowGrid(column, GetType(String), "a", "c"), column.comBox, Function() column.comBox.SelectedItem, Sub() column.comBox.SelectedIndex = 1)
    End Sub

    <Fact>
    Public Sub DateTimePickerColumnEditsWithPicker()
        Dim column As New DataGridColumnDateTimePicker()
        EditsAndWritesBack(ShowGrid(column, GetType(Date), #1/2/2020#, #3/4/2021#), column.timePicker, Function() column.timePicker.Value, Sub() column.timePicker.Value = #5/6/2022#)
    End Sub

    <Fact>
    Public Sub MyTextBoxColumnEditsThroughTextBox1()
        Dim column As New DataGridColumnMyTextBox()
        EditsAndWritesBack(ShowGrid(column, GetType(String), "one", "two"), column.textBox, Function() column.textBox.TextBox1.Text, Sub() column.textBox.TextBox1.Text = "dos")
    End Sub

    <Fact>
    Public Sub TextBoxColumnEditsWithTextBox()
        Dim column As New DataGridColumnTextBox()
        EditsAndWritesBack(ShowGrid(column, GetType(String), "one", "two"), column.textBox, Function() column.textBox.Text, Sub() column.textBox.Text = "dos")
    End Sub

    <Fact>
    Public Sub EndEditWithAbortKeepsTheOldValue()
        Dim column As New DataGridColumnTextBox()
        Dim grid = ShowGrid(column, GetType(String), "one", "two")
        column.textBox.Text = "uno"
        ' The grid starts on cell 0,0, so the typed "uno" is an edit of row 0. Aborting restores
        ' the stored "one" into the editor and hides it, and moving away afterwards writes
        ' nothing.
        grid.EndEdit(column, 0, True)
        Assert.Equal("one", column.textBox.Text)
        Assert.False(column.textBox.Visible)
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal("one", Cell(grid, 0))
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub CheckCellColorSwapsTheRowsBrush()
        Dim column As New DataGridColumnTextBox()
        Dim painted As New List(Of Integer)
        AddHandler column.CheckCellColor,
            Sub(rowNum As Integer, style As DataGridTableStyle, ByRef myBrush As Brush)
                painted.Add(rowNum)
                If rowNum = 1 Then myBrush = Brushes.Red
            End Sub
        Dim grid = ShowGrid(column, GetType(String), "one", "two")
        Dim image As New Bitmap(grid.Width, grid.Height)
        ' Drawing the grid to a bitmap paints each visible row, which raises CheckCellColor once
        ' per row.
        grid.DrawToBitmap(image, grid.ClientRectangle)
        Assert.Contains(0, painted)
        Assert.Contains(1, painted)
        For row As Integer = 0 To 1
            Dim bounds = grid.GetCellBounds(row, 0)
            ' The sampled pixel lies just inside the cell's bottom-right corner, away from the
            ' text. Only row 1 should be red there.
            Assert.Equal(row = 1, image.GetPixel(bounds.Right - 3, bounds.Bottom - 3).ToArgb() = Color.Red.ToArgb())
        Next
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub DBNullEditsAsUncheckedOrToday()
        Dim bools As New myContrl.DataGridBoolColumn()
        Dim grid = ShowGrid(bools, GetType(Boolean), True, DBNull.Value)
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.False(bools.checkBox.Checked)
        grid.FindForm().Close()
        Dim dates As New DataGridColumnDateTimePicker()
        grid = ShowGrid(dates, GetType(Date), #1/2/2020#, DBNull.Value)
        grid.CurrentCell = New DataGridCell(1, 0)
        ' Only the date part is compared, because the picker's time of day can differ from
        ' midnight.
        Assert.Equal(Date.Today, dates.timePicker.Value.Date)
        grid.FindForm().Close()
    End Sub

    <Fact>
    Public Sub TextThatDoesNotConvertLeavesTheValue()
        Dim column As New DataGridColumnTextBox()
        Dim grid = ShowGrid(column, GetType(Integer), 5, 6)
        ' The grid starts on row 0, so this is an edit of row 0. "abc" does not convert to
        ' Integer, so leaving the cell keeps 5.
        column.textBox.Text = "abc"
        grid.CurrentCell = New DataGridCell(1, 0)
        Assert.Equal(5, Cell(grid, 0))
        grid.FindForm().Close()
    End Sub
End Class
