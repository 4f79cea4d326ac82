/*
 * xUnit tests for Windows Forms and ASP.NET controls. Windows Forms tests build a control, change
 * it and check the raised event, painted pixels or stored codes. Web tests render markup to a
 * string through Render and compare it.
 */
using System;
using System.Drawing;
using System.IO;
using System.Web.UI;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class ControlTests
{
    [Fact]
    public void UserControl1RaisesMyTextChangedAndPaintsGreen()
    {
        var control = new MyControl.UserControl1();
        var form = new Form();
        form.Controls.Add(control);
        form.Show();
        int raised = 0;
        // The handler is attached only after Show, so the count covers just the single ControlText
        // assignment.
        control.MyTextChanged += (s, e) => raised++;
        control.ControlText = "abc";
        Assert.Equal(1, raised);
        control.Refresh();
        var image = new Bitmap(control.Width, control.Height);
        control.DrawToBitmap(image, new Rectangle(0, 0, control.Width, control.Height));
        // Compares ARGB integers, because Color equality would also compare color names.
        Assert.Equal(Color.Green.ToArgb(), image.GetPixel(1, 1).ToArgb());
        form.Close();
    }

    // exCombox and exList share their code keeping: setTag stores trimmed codes or code sets per entry.
    static void KeepsCodesPerEntry(dynamic box)
    {
        box.setTag(0, " a1 ");
        box.setTag(1, new[] { "x", "y" });
        Assert.Equal("a1", box.getTag(0));
        Assert.Equal(new[] { "x", "y" }, box.getTags(1));
        box.setTag(0, "b2");
        Assert.Equal("b2", box.getTag(0));
        // Entry 0 now holds a single code, which getTags rejects, so setTag replaces an entry
        // rather than adding to it.
        Assert.Throws<InvalidCastException>(() => box.getTags(0));
    }

    [Fact]
    public void ExComboxKeepsCodesAndFindsThem()
    {
        var combo = new MyControl.exCombox();
        KeepsCodesPerEntry(combo);
        Assert.Equal(0, combo.getIndex("b2"));
        // "a1" was overwritten by "b2", so getIndex returns -1.
        Assert.Equal(-1, combo.getIndex("a1"));
    }

    [Fact]
    public void ExListKeepsCodes() => KeepsCodesPerEntry(new MyControl.exList());

    static string Render(System.Web.UI.Control control)
    {
        var text = new StringWriter();
        control.RenderControl(new HtmlTextWriter(text));
        return text.ToString();
    }

    [Fact]
    public void TextWriterRendersOnlyItsText()
    {
        Assert.Equal("hello", Render(new myControl.TextWriter { Text = "hello" }));
    }

    [Fact]
    public void StudyButtonRendersItsCaption()
    {
        // Only the caption and closing tag are checked; the opening tag's attributes are not
        // asserted.
        Assert.EndsWith(">Press</button>", Render(new StudyCsharp.MyControl { Text = "Press" }));
    }
}
