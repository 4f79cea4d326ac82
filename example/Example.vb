' The library's one short example: prints the two web controls' HTML, then shows every control.
Module Example
    Sub Main()
        ' The HtmlTextWriter wraps standard output, so each RenderControl call writes that web
        ' control's markup to the console. The WriteLine after each call puts the next output on a
        ' new line.
        Dim html As New Web.UI.HtmlTextWriter(Console.Out)
        Dim textWriter As New myControl.TextWriter()
        textWriter.Text = "Text from TextWriter"
        textWriter.RenderControl(html)
        html.WriteLine()
        Dim button As New StudyCsharp.MyControl()
        button.Text = "Caption of MyControl"
        button.RenderControl(html)
        html.WriteLine()

        ' The table is named "Orders" to match style.MappingName below, since the grid applies a
        ' table style only when the names match. The third row holds DBNull in Done and Day, so
        ' the grid shows how those columns handle null cells.
        Dim table As New DataTable("Orders")
        table.Columns.Add("Done", GetType(Boolean))
        table.Columns.Add("Fruit")
        table.Columns.Add("Day", GetType(Date))
        table.Columns.Add("Note")
        table.Columns.Add("Count", GetType(Integer))
        table.Rows.Add(True, "Apple", #1/2/2026#, "first", 3)
        table.Rows.Add(False, "Pear", #2/3/2026#, "second", 5)
        table.Rows.Add(DBNull.Value, "Plum", DBNull.Value, "third", 7)
        Dim fruit As New myContrl.DataGridColumnComBox()
        fruit.comBox.Items.AddRange(New Object() {"Apple", "Pear", "Plum"})
        Dim day As New myContrl.DataGridColumnDateTimePicker()
        day.format = "yyyy-MM-dd"
        Dim count As New myContrl.DataGridColumnTextBox()
        ' TintOddRows may replace the brush that the Count column uses to fill each row's cell.
        AddHandler count.CheckCellColor, AddressOf TintOddRows
        Dim style As New DataGridTableStyle()
        style.MappingName = "Orders"
        ' The column styles are listed in the same order as the table's columns, because the loop
        ' below maps each style to the column with the same ordinal. Changing the order or the
        ' count would map a style to the wrong column or index past the end.
        style.GridColumnStyles.AddRange(New DataGridColumnStyle() {New myContrl.DataGridBoolColumn(), fruit, day, New myContrl.DataGridColumnMyTextBox(), count})
        For Each column As DataColumn In table.Columns
            style.GridColumnStyles(column.Ordinal).MappingName = column.ColumnName
            style.GridColumnStyles(column.Ordinal).HeaderText = column.ColumnName
        Next
        Dim grid As New DataGrid()
        ' The grid is added to the form first, so it is docked last and fills whatever space is
        ' left after the side panel takes the right edge.
        grid.Dock = DockStyle.Fill
        grid.TableStyles.Add(style)
        grid.DataSource = table

        Dim multi As New myContrl.multiComboBox()
        multi.DataSource = table
        multi.DisplayMember = "Fruit"
        multi.cols = "Fruit,Note"
        multi.colWidths = "60,80"
        Dim xCombo As New myContrl.XComBo()
        xCombo.Items.AddRange(New Object() {"one", "two"})
        Dim exList As New MyControl.exList()
        exList.Items.AddRange(New Object() {"entry 0", "entry 1"})
        Dim side As New FlowLayoutPanel()
        side.Dock = DockStyle.Right
        side.Controls.AddRange(New Control() {New myContrl.myTextBox(), multi, xCombo, New MyControl.UserControl1(), New MyControl.exCombox(), exList})
        Dim form As New Form()
        form.Size = New Size(720, 480)
        form.Controls.AddRange(New Control() {grid, side})
        ' The call blocks, pumping messages until the form is closed.
        Application.Run(form)
    End Sub

    ''' <summary>
    ''' The brush is passed ByRef, so assigning to it changes what the column paints. Odd rows
    ''' become light yellow (row 1: 1 Mod 2 = 1), and rows 0 and 2 keep the brush they came with.
    ''' </summary>
    Private Sub TintOddRows(ByVal rowNum As Integer, ByVal dataGridTableStyle As DataGridTableStyle, ByRef myBrush As Brush)
        If rowNum Mod 2 = 1 Then myBrush = Brushes.LightYellow
    End Sub
End Module
