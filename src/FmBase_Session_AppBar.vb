Partial Class FmBase
    Inherits System.Windows.Forms.Form
#Region "-- App bar --"

#End Region
End Class
