Partial Public Class tenant
    Inherits p3_gui.clsP3DetailForm

#Region "Designer Code"
#End Region

End Class
