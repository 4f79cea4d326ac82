<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute above turns off parallel runs, so each test opens and closes its own
''' forms while no other test is running.
''' </summary>
Public Class ControlTests
    ''' <summary>
    ''' Showing the form and pumping messages creates the handles and runs layout before any assert
    ''' reads sizes or visibility. The caller must close the returned form.
    ''' </summary>
    Private Shared Function Show(ByVal control As Control) As Form
        Dim form As New Form()
        form.Controls.Add(control)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub XComBoIsCreatedAndHoldsItems()
        Dim combo As New XComBo()
        combo.Items.AddRange(New Object() {"a", "b"})
        Assert.Equal(2, combo.Items.Count)
    End Sub

    <Fact>
    Public Sub MyTextBoxShowsAButtonRightOfItsTextBox()
        Dim box As New myTextBox()
        Dim clicked As Boolean
        AddHandler box.Button1.Click, Sub() clicked = True
        Dim form = Show(box)
        Assert.True(box.TextBox1.Visible)
        Assert.True(box.Button1.Visible)
        ' The button sits flush against the text box's right edge and ends at the control's client
        ' edge.
        Assert.Equal(box.TextBox1.Right, box.Button1.Left)
        Assert.Equal(box.ClientSize.Width, box.Button1.Right)
        box.Button1.PerformClick()
        Assert.True(clicked)
        form.Close()
    End Sub

    ''' <summary>
    ''' This subclass makes the protected OnDrawItem callable, so the test can paint an item into a
    ''' bitmap without opening the drop-down.
    ''' </summary>
    Private Class DrawnCombo
        Inherits multiComboBox
        Public Sub Draw(ByVal e As DrawItemEventArgs)
            OnDrawItem(e)
        End Sub
    End Class

    <Fact>
    Public Sub MultiComboBoxDrawsTheNamedColumnsSideBySide()
        Dim t As New DataTable()
        t.Columns.Add("Code")
        t.Columns.Add("Name")
        t.Rows.Add("A1", "Alpha")
        Dim combo As New DrawnCombo()
        combo.DataSource = t
        combo.cols = "Code,Name"
        combo.colWidths = "40,120"
        Dim form = Show(combo)
        ' The drop-down width is the sum of colWidths, here 40 + 120 = 160.
        Assert.Equal(160, combo.DropDownWidth)
        Dim drawn As New Bitmap(160, 16), expected As New Bitmap(160, 16)
        ' Item index 0 is the table's only row, "A1" and "Alpha".
        Dim e As New DrawItemEventArgs(Graphics.FromImage(drawn), combo.Font, New Rectangle(0, 0, 160, 16), 0, DrawItemState.None)
        combo.Draw(e)
        ' The expected image fills the background, then draws each column's text at the sum of the
        ' widths before it: "A1" at x 0 and "Alpha" at x 40. Every pixel must match.
        Using g = Graphics.FromImage(expected)
            g.FillRectangle(New SolidBrush(e.BackColor), 0, 0, 160, 16)
            g.DrawString("A1", combo.Font, New SolidBrush(e.ForeColor), 0, 0)
            g.DrawString("Alpha", combo.Font, New SolidBrush(e.ForeColor), 40, 0)
        End Using
        For x As Integer = 0 To 159
            For y As Integer = 0 To 15
                Assert.Equal(expected.GetPixel(x, y), drawn.GetPixel(x, y))
            Next
        Next
        form.Close()
    End Sub
End Class
