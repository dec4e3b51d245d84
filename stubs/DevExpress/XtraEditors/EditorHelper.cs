// Part of the DevExpress.XtraEditors stand-in (DevExpress is not served): helpers the stand-in editors share.
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    internal static class EditorHelper
    {
        /// <summary>Gives the control the appearance's font and colours that are switched on.</summary>
        public static void ApplyAppearance(Control c, AppearanceObject a)
        {
            if (a == null) return;
            if (a.Options.UseFont && a.Font != null && !a.Font.Equals(c.Font)) c.Font = a.Font;
            if (a.Options.UseBackColor && !a.BackColor.IsEmpty && a.BackColor != c.BackColor) c.BackColor = a.BackColor;
            if (a.Options.UseForeColor && !a.ForeColor.IsEmpty && a.ForeColor != c.ForeColor) c.ForeColor = a.ForeColor;
        }

        /// <summary>Equal values, numbers compared by value whatever their type (5 equals 5L).</summary>
        public static bool SameValue(object a, object b)
        {
            if (Equals(a, b)) return true;
            if (a == null || b == null || a is string || b is string || !(a is IConvertible) || !(b is IConvertible)) return false;
            try { return Convert.ToDecimal(a) == Convert.ToDecimal(b); } catch { return false; }
        }

        public static ContentAlignment ToContentAlignment(ImageLocation location)
        {
            switch (location)
            {
                case ImageLocation.MiddleCenter: return ContentAlignment.MiddleCenter;
                case ImageLocation.TopCenter: return ContentAlignment.TopCenter;
                default: return ContentAlignment.MiddleLeft;
            }
        }
    }
}
