' Adds one toolbar button field to the form class, declared WithEvents so that methods can bind
' its events with Handles clauses.
Partial Public Class P3Mdi
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Public WithEvents tlSearch As System.Windows.Forms.ToolBarButton

#End Region

End Class
