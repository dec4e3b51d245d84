// Stand-in for DevExpress.XtraEditors.ProgressBarControl (DevExpress is not served): a ProgressBar whose
// Position is its value (kept within Properties.Minimum..Maximum, 0..100 unless set).
using System;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class ProgressBarControl : ProgressBar, ISupportInitialize
    {
        private readonly RepositoryItemProgressBar properties = new RepositoryItemProgressBar();

        public ProgressBarControl()
        {
            properties.Changed += (s, e) => { Minimum = properties.Minimum; Maximum = Math.Max(properties.Minimum, properties.Maximum); };
        }

        public RepositoryItemProgressBar Properties => properties;
        public object StyleController { get; set; }
        public object MenuManager { get; set; }

        public int Position
        {
            get => Value;
            set => Value = Math.Max(Minimum, Math.Min(Maximum, value));
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
