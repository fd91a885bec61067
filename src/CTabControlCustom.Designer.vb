Partial Public Class CTabControlCustom
    Inherits System.Windows.Forms.TabControl

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        brTabForeColorBrush.Dispose()
        brTabBackColorBrush.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'Do not modify the following procedure
    'Use the Windows Form Designer to modify this procedure.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'CTabControlCustom
        '
        Me.Name = "CTabControlCustom"

    End Sub

End Class
