using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace MyControl
{
	/// <summary>
	/// Draws ControlText centred in the client area; setting ControlText repaints and raises
	/// MyTextChanged.
	/// </summary>
	public class UserControl1 : System.Windows.Forms.UserControl
	{
		private string MyText;
		private EventHandler OnMyTextChanged;

		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public UserControl1()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
			MyText = "自制控件文本";
			OnMyTextChanged = null;
		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.Name = "UserControl1";
			this.Size = new System.Drawing.Size(136, 128);
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.UserControl1_Paint);
		}
		#endregion

		private void UserControl1_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			// Centring uses the measured text size, so x or y go negative when the text is larger
			// than the client area.
			SizeF size = e.Graphics.MeasureString(MyText, this.Font);
			float x = this.ClientRectangle.Width / 2 - size.Width / 2;
			float y = this.ClientRectangle.Height/ 2 - size.Height/ 2;
			e.Graphics.DrawString(MyText, this.Font, Brushes.Black, x, y);
			// BackColor is set inside Paint, so the green background only applies after the first
			// paint.
			this.BackColor = System.Drawing.Color.Green;
		}
		public string ControlText
		{
			get
			{
				return MyText;
			}
			set
			{
				MyText = value;
				// Invalidate only queues a repaint, so subscribers run before the new text is
				// drawn.
				this.Invalidate();//通知框架重绘控件
				if (OnMyTextChanged != null) OnMyTextChanged(this, EventArgs.Empty);
			}
		}
		/// <summary>
		/// Handlers are kept in a private delegate so ControlText can raise the event itself.
		/// </summary>
		public event EventHandler MyTextChanged 
		{
			add
			{
				OnMyTextChanged += value;
			}
			remove
			{
				OnMyTextChanged -= value;
			}

		}
	}
}
