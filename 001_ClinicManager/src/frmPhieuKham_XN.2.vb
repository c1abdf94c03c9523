Partial Public Class frmPhieuKham_XN
    Inherits System.Windows.Forms.Form

End Class
