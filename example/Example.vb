''' <summary>
''' The library's one short example: a form holding every control, after the two web controls'
''' HTML is written to the console.
''' </summary>
Module Example
    Sub Main()
        Dim html As New IO.StringWriter()
        Dim writer As New Web.UI.HtmlTextWriter(html)
        Dim textWriter As New myControl.TextWriter()
        textWriter.Text = "Text from TextWriter"
        textWriter.RenderControl(writer)
        writer.WriteLine()
        Dim button As New StudyCsharp.MyControl()
        button.Text = "Caption of MyControl"
        button.RenderControl(writer)
        Console.WriteLine(html)

        Dim table As New DataTable("Orders")
        table.Columns.Add("Done", GetType(Boolean))
        table.Columns.Add("Fruit", GetType(String))
        table.Columns.Add("Day", GetType(Date))
        table.Columns.Add("Note", GetType(String))
        table.Columns.Add("Count", GetType(Integer))
        table.Rows.Add(True, "Apple", #1/2/2026#, "first", 3)
        table.Rows.Add(False, "Pear", #2/3/2026#, "second", 5)
        table.Rows.Add(DBNull.Value, "Plum", DBNull.Value, "third", 7)

        Dim fruit As New myContrl.DataGridColumnComBox()
        fruit.comBox.Items.AddRange(New Object() {"Apple", "Pear", "Plum"})
        Dim day As New myContrl.DataGridColumnDateTimePicker()
        day.format = "yyyy-MM-dd"
        Dim count As New myContrl.DataGridColumnTextBox()
        AddHandler count.CheckCellColor, AddressOf TintOddRows
        Dim style As New DataGridTableStyle()
        style.MappingName = "Orders"
        style.GridColumnStyles.AddRange(New DataGridColumnStyle() {New myContrl.DataGridBoolColumn(), fruit, day, New myContrl.DataGridColumnMyTextBox(), count})
        Dim names() As String = {"Done", "Fruit", "Day", "Note", "Count"}
        For i As Integer = 0 To 4
            style.GridColumnStyles(i).MappingName = names(i)
            style.GridColumnStyles(i).HeaderText = names(i)
        Next
        Dim grid As New DataGrid()
        grid.Dock = DockStyle.Fill
        grid.TableStyles.Add(style)
        grid.DataSource = table

        Dim codes As New DataTable()
        codes.Columns.Add("Code")
        codes.Columns.Add("Name")
        codes.Rows.Add("A", "Apple")
        codes.Rows.Add("P", "Pear")
        Dim multi As New myContrl.multiComboBox()
        multi.DataSource = codes
        multi.DisplayMember = "Name"
        multi.cols = "Code,Name"
        multi.colWidths = "40,120"
        Dim xCombo As New myContrl.XComBo()
        xCombo.Items.AddRange(New Object() {"one", "two", "three"})
        Dim exCombox As New MyControl.exCombox()
        exCombox.Items.Add("entry 0")
        exCombox.setTag(0, "code0")
        Dim exList As New MyControl.exList()
        exList.Items.AddRange(New Object() {"entry 0", "entry 1"})
        exList.setTag(1, New String() {"a", "b"})

        Dim side As New FlowLayoutPanel()
        side.Dock = DockStyle.Right
        side.Width = 180
        side.Controls.AddRange(New Control() {New myContrl.myTextBox(), multi, xCombo, New MyControl.UserControl1(), exCombox, exList})
        Dim form As New Form()
        form.Text = "myContrl example"
        form.Size = New Size(720, 480)
        form.Controls.AddRange(New Control() {grid, side})
        Application.Run(form)
    End Sub

    Private Sub TintOddRows(ByVal rowNum As Integer, ByVal dataGridTableStyle As DataGridTableStyle, ByRef myBrush As Brush)
        If rowNum Mod 2 = 1 Then myBrush = Brushes.LightYellow
    End Sub
End Module
