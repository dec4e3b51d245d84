// Stand-ins for the event arguments of DevExpress.XtraEditors.Controls (DevExpress is not served).
using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors.Controls
{
    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }

    public class ChangingEventArgs : CancelEventArgs
    {
        public ChangingEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; }
        public object NewValue { get; }
    }

    public class CloseUpEventArgs : EventArgs
    {
        public CloseUpEventArgs(object value) { Value = value; }
        public object Value { get; set; }
        public bool AcceptValue { get; set; } = true;
    }

    /// <summary>
    /// This stub carries no close mode, unlike DevExpress, whose arguments tell how the drop-down
    /// closed.
    /// </summary>
    public class ClosedEventArgs : EventArgs
    {
    }
}
