''' <summary>
''' The site copy, for where the client exercises: the chart copy's list without pictures, with the
''' client comment.
''' </summary>
Public Class rptSite
    Inherits rptChart

    Protected Overrides ReadOnly Property WithPictures() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub Start()
        MyBase.Start()
        LbTitle.Text = "Site Copy"
        TxComment.Text = Trim(RptSettings.Comment)
    End Sub
End Class
