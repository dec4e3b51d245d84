// Stand-in for DevExpress.XtraSplashScreen.SplashScreenManager (DevExpress is not served): ShowWaitForm shows an
// instance of the given form type over its owner, CloseWaitForm closes it.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraSplashScreen
{
    public class SplashScreenManager : Component
    {
        private readonly Form _owner;
        private readonly Type _formType;
        private Form _waitForm;

        /// <summary>
        /// The two fade flags are ignored in this stub, so the wait form appears and closes at once
        /// instead of fading in and out as DevExpress does when they are true.
        /// </summary>
        public SplashScreenManager(Form parentForm, Type splashFormType, bool useFadeIn, bool useFadeOut)
        {
            _owner = parentForm;
            _formType = splashFormType;
        }

        public int ClosingDelay { get; set; }

        public bool IsSplashFormVisible => _waitForm != null;

        public void ShowWaitForm() => OnOwnerThread(() =>
        {
            if (_waitForm != null)
                return;
            _waitForm = (Form)Activator.CreateInstance(_formType);
            _waitForm.StartPosition = FormStartPosition.Manual;
            bool ownerShown = _owner != null && _owner.IsHandleCreated && _owner.Visible;
            Rectangle area = ownerShown ? _owner.Bounds : Screen.PrimaryScreen.WorkingArea;
            _waitForm.Location = new Point(area.Left + (area.Width - _waitForm.Width) / 2, area.Top + (area.Height - _waitForm.Height) / 2);
            if (ownerShown)
                _waitForm.Show(_owner);
            else
                _waitForm.Show();
            _waitForm.Update();
        });

        public void CloseWaitForm() => OnOwnerThread(() =>
        {
            if (_waitForm == null)
                return;
            _waitForm.Close();
            _waitForm.Dispose();
            _waitForm = null;
        });

        private void OnOwnerThread(Action action)
        {
            if (_owner != null && _owner.IsHandleCreated && _owner.InvokeRequired)
                _owner.Invoke(action);
            else
                action();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                CloseWaitForm();
            base.Dispose(disposing);
        }
    }
}
