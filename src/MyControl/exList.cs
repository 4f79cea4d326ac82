/*
 * Extends ListBox with the same tag table as exCombox: a SortedList keyed by int that holds
 * trimmed strings or string arrays, without a reverse lookup.
 */
namespace MyControl
{
    using System;
    using System.Collections;
    using System.ComponentModel;
    using System.Windows.Forms;
	
	public class exList : System.Windows.Forms.ListBox
	{
		private System.ComponentModel.Container components = null;
		private SortedList st = null;
		
		public exList()
		{
			InitializeComponent();

			st = new SortedList();
		}

        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if(components != null)
                    components.Dispose();
            }
            base.Dispose( disposing );
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }

		public string getTag(int index) { return st.GetByIndex(index).ToString(); }
		/// <summary>
		/// The cast throws InvalidCastException when the entry was stored by the string overload of
		/// setTag.
		/// </summary>
		public string[] getTags(int index) { return (string[])st.GetByIndex(index); }
		public void setTag(int index, string aCode)
		{
			// Removing first lets a repeated key replace its tag, since SortedList.Add throws on a
			// duplicate key.
			if (st.ContainsKey(index))
				st.Remove(index);
			st.Add(index, aCode.Trim());
		}
        public void setTag(int index, string[] aCode)
        {
            if (st.ContainsKey(index))
                st.Remove(index);
            st.Add(index, aCode);
        }
    }
}
