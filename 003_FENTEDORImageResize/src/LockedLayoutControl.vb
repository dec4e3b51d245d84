' The layout control the forms and editors of this program lay their fields out with.
Public Class LockedLayoutControl
    Inherits DevExpress.XtraLayout.LayoutControl
End Class
