// Stand-in for DevExpress.XtraEditors.SpinEdit (DevExpress is not served): a NumericUpDown whose range
// comes from Properties.MinValue/MaxValue (both 0: no limit) and whose Value/EditValue changes are
// announced by EditValueChanging (cancelable) and EditValueChanged. A value set before the range allows
// it (designers set EditValue before MaxValue) is kept and applied once the range widens.
using System;
using System.ComponentModel;
using System.Globalization;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class SpinEdit : NumericUpDown
    {
        private readonly RepositoryItemSpinEdit properties;
        private decimal? wanted;
        private int userInput;
        private bool settingText, busy;

        public SpinEdit() : this(new RepositoryItemSpinEdit()) { }

        protected internal SpinEdit(RepositoryItemSpinEdit properties)
        {
            this.properties = properties;
            properties.Changed += (s, e) => ApplyProperties();
            ApplyProperties();
        }

        public RepositoryItemSpinEdit Properties => properties;
        public object StyleController { get; set; }

        public event EventHandler<ChangingEventArgs> EditValueChanging;
        public event EventHandler EditValueChanged;

        public bool IsEditorActive => ContainsFocus || userInput > 0;

        public new decimal Value
        {
            get
            {
                if (UserEdit && ContainsFocus) ValidateEditText();
                return base.Value;
            }
            set => SetValue(value);
        }

        public object EditValue
        {
            get => Value;
            set => SetValue(value == null ? 0m : Convert.ToDecimal(value, CultureInfo.CurrentCulture));
        }

        public override string Text
        {
            get => base.Text;
            set
            {
                if (properties == null || busy) { base.Text = value; return; }
                // Text given by code is taken as the value at once.
                settingText = true;
                try
                {
                    base.Text = value;
                    UserEdit = true;
                    ValidateEditText();
                }
                finally { settingText = false; }
            }
        }

        private void SetValue(decimal value)
        {
            decimal v = Math.Max(Minimum, Math.Min(Maximum, value));
            wanted = v == value ? (decimal?)null : value;
            if (v == base.Value) { Guarded(UpdateEditText); return; }
            var e = new ChangingEventArgs(base.Value, v);
            EditValueChanging?.Invoke(this, e);
            if (e.Cancel) { Guarded(UpdateEditText); return; }
            Guarded(() => base.Value = v);
        }

        private void ApplyProperties()
        {
            decimal min = properties.MinValue, max = properties.MaxValue;
            if (min == 0 && max == 0) { min = int.MinValue; max = int.MaxValue; }
            if (max < min) max = int.MaxValue;
            Guarded(() =>
            {
                DecimalPlaces = properties.IsFloatValue ? 2 : 0;
                Minimum = decimal.MinValue;
                Maximum = max;
                Minimum = min;
            });
            if (wanted.HasValue) SetValue(wanted.Value);
        }

        /// <summary>Runs a change of value or range during which the shown text is not read back.</summary>
        private void Guarded(Action change)
        {
            bool was = busy;
            busy = true;
            try { change(); } finally { busy = was; }
        }

        protected override void OnValueChanged(EventArgs e)
        {
            base.OnValueChanged(e);
            EditValueChanged?.Invoke(this, EventArgs.Empty);
        }

        public override void UpButton() => UserStep(Increment);
        public override void DownButton() => UserStep(-Increment);

        private void UserStep(decimal step)
        {
            if (UserEdit) ValidateEditText();
            userInput++;
            try { SetValue(Math.Max(Minimum, Math.Min(Maximum, base.Value + step))); } finally { userInput--; }
        }

        protected override void ValidateEditText()
        {
            if (busy || properties == null) return;
            // Unless code set the text, the user typed it.
            busy = true;
            if (!settingText) userInput++;
            try
            {
                string text = base.Text;
                UserEdit = false;
                if (decimal.TryParse(text, NumberStyles.Number, CultureInfo.CurrentCulture, out decimal d)) SetValue(d);
                UpdateEditText();
            }
            finally
            {
                if (!settingText) userInput--;
                busy = false;
            }
        }

        protected override void UpdateEditText()
        {
            // Text typed and left (Mono's NumericUpDown takes it here on losing focus) is the user's edit.
            if (UserEdit && !busy && properties != null) ValidateEditText();
            else base.UpdateEditText();
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            if (properties.AllowMouseWheel) base.OnMouseWheel(e);
        }
    }
}
