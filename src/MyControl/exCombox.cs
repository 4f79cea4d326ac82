/*
 * Extends ComboBox with a table of per-item tags. The table is a SortedList keyed by the int
 * passed to setTag, holding either a trimmed string or a string array. Reads go by sorted
 * position, not by key.
 */
namespace MyControl
{
    using System;
    using System.Collections;
    using System.ComponentModel;
    using System.Windows.Forms;

    public class exCombox : System.Windows.Forms.ComboBox
    {
        private System.ComponentModel.Container components = null;
        private SortedList st = null;

        public exCombox()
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

		/// <summary>
		/// GetByIndex reads by sorted position, so with keys 0 and 5 set, getTag(1) returns key 5's
		/// tag.
		/// </summary>
		public string getTag(int index) { return st.GetByIndex(index).ToString(); }
		public string[] getTags(int index) { return (string[])st.GetByIndex(index); }
		public void setTag(int index, string aCode)
		{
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
        /// <summary>
        /// Returns a sorted position, or -1 when no string tag equals sKey.
        /// </summary>
        public int getIndex(string sKey)
        {
            return st.IndexOfValue(sKey);
        }
    }
}
