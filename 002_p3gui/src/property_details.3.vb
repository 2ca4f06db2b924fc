Partial Public Class property_details
    Inherits p3_gui.clsP3DetailForm


End Class
