Partial Public Class frmSystemPref
    Inherits clsP3DetailForm
End Class
