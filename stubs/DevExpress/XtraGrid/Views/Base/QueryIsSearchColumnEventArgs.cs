// Stand-in for DevExpress.XtraGrid.Views.Base.QueryIsSearchColumnEventArgs (DevExpress is not served):
// asks whether a column's field takes part in a search.
using System;

namespace DevExpress.XtraGrid.Views.Base
{
    public class QueryIsSearchColumnEventArgs : EventArgs
    {
        public QueryIsSearchColumnEventArgs(string fieldName) { FieldName = fieldName; }

        public string FieldName { get; }
        public bool IsSearchColumn { get; set; } = true;
    }
}
