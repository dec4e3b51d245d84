// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItem (DevExpress is not served): the settings
// object behind an editor's Properties; a change or EndInit tells the editor to apply them.
using System;
using System.ComponentModel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItem : Component, ISupportInitialize
    {
        private bool readOnly;
        private int initCount;

        /// <summary>Raised when a setting the editor shows changes, and at EndInit.</summary>
        internal event EventHandler Changed;

        public string Name { get; set; } = "";
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public bool AllowFocused { get; set; } = true;
        public bool AllowMouseWheel { get; set; } = true;
        public bool AutoHeight { get; set; } = true;
        public BorderStyles BorderStyle { get; set; }
        public bool ReadOnly { get => readOnly; set { readOnly = value; OnChanged(); } }

        protected internal void OnChanged() { if (initCount == 0) Changed?.Invoke(this, EventArgs.Empty); }

        public void BeginInit() => initCount++;

        public void EndInit()
        {
            if (initCount > 0) initCount--;
            OnChanged();
        }

        /// <summary>A new editor control that uses this item as its Properties (for hosts such as bar items).</summary>
        public virtual System.Windows.Forms.Control CreateEditor() => null;
    }
}
