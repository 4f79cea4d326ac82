/*
 * ASP.NET web control whose only output is the string held in Text, written straight into the page
 * when it renders.
 */
using System.ComponentModel;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace myControl
{
    [DefaultProperty("Text"), ToolboxData("<{0}:TextWriter runat=server></{0}:TextWriter>")]
    public partial class TextWriter : System.Web.UI.WebControls.WebControl
    {
        private string text;

        [Bindable(true), Category("Appearance"), DefaultValue("")]
        public string Text
        {
            get => text;
            set => text = value;
        }
        /// <summary>
        /// Overriding Render without calling the base skips WebControl's outer tag and style
        /// attributes, so only Text is emitted; a null Text writes nothing.
        /// </summary>
        protected override void Render(HtmlTextWriter output) => output.Write(Text);
    }
}
