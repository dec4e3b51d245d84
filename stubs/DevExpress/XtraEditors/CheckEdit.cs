// Stand-in for DevExpress.XtraEditors.CheckEdit (DevExpress is not served): a CheckBox whose text is
// Properties.Caption. Check edits of one parent with the same Properties.RadioGroupIndex (not -1) act
// as radio buttons.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class CheckEdit : CheckBox, ISupportInitialize
    {
        private readonly RepositoryItemCheckEdit properties;
        private int userInput;

        public CheckEdit() : this(new RepositoryItemCheckEdit()) { }

        protected internal CheckEdit(RepositoryItemCheckEdit properties)
        {
            this.properties = properties;
            properties.Changed += (s, e) => Text = properties.Caption;
        }

        public RepositoryItemCheckEdit Properties => properties;
        public object StyleController { get; set; }
        public object MenuManager { get; set; }

        /// <summary>True while the user works in the editor (it has the focus or a click of the user runs).</summary>
        public bool IsEditorActive => ContainsFocus || userInput > 0;

        private bool IsRadio => properties.RadioGroupIndex != -1;

        protected override void OnClick(EventArgs e)
        {
            userInput++;
            try
            {
                // A checked radio button stays checked when clicked.
                if (IsRadio && Checked) AutoCheck = false;
                base.OnClick(e);
            }
            finally { userInput--; AutoCheck = true; }
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            if (IsRadio && Checked && Parent != null)
                foreach (Control c in Parent.Controls)
                    if (c != this && c is CheckEdit other && other.properties.RadioGroupIndex == properties.RadioGroupIndex)
                        other.Checked = false;
            base.OnCheckedChanged(e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
