/*
 * Renders a Button as a button element and writes the Text property as its inner content.
 */
using System.Web.UI.WebControls;

namespace StudyCsharp
{
    // Custom control.
    // e.g., <tagPrefix:ctrlname id="control_id" runat="server" />
    public class MyControl : Button
    {
        public string Text { get; set; }

        /// <summary>
        /// Switches the outer tag from the Button's usual input element to a button element.
        /// </summary>
        protected override System.Web.UI.HtmlTextWriterTag TagKey => System.Web.UI.HtmlTextWriterTag.Button;

        protected override void RenderContents(System.Web.UI.HtmlTextWriter output)
        {
            output.Write(this.Text);
        }
    }
}
