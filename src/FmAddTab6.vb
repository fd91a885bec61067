' Asks the user for a criteria name, starting with the tab name already held in the shared
' SaveTab. Next cleans the name and rejects it if empty; otherwise it stores the name and opens
' the following step modally. A cancel from that step closes this form too, otherwise it
' reappears.
Option Strict Off
Option Explicit On

Public Class FmAddTab6
	Inherits System.Windows.Forms.Form
	
    Public SaveTab As CSaveTab
    Public CancelFlag As Boolean = False ' Set to true from child form if cancel is clicked

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub FmAddTab6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnCriteria.Text = SaveTab.TabName
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        CancelFlag = True
        Me.Close()
    End Sub


    Private Sub PBBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBBack.Click
        Me.Close()
    End Sub


    Private Sub PBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBNext.Click
        Dim FmAddTab7 As FmAddTab7

        ' DeQuote's result is trimmed and written back to the box, so a name that is blank after
        ' cleaning is rejected.
        EnCriteria.Text = Trim(DeQuote(EnCriteria.Text, False))
        If Len(EnCriteria.Text) < 1 Then
            MsgBox("A valid name must be entered for the criteria.", MsgBoxStyle.OkOnly, Security.Title)
        Else
            SaveTab.CriteriaName = EnCriteria.Text

            FmAddTab7 = New FmAddTab7
            FmAddTab7.SaveTab = SaveTab
            Me.Hide()
            FmAddTab7.Owner = FBase
            FmAddTab7.ShowDialog()
            FmAddTab7.Dispose()
            ' The child's flag is copied so the cancel also reaches the form that opened this one.
            If FmAddTab7.CancelFlag = True Then
                CancelFlag = True
                Me.Close()
            Else
                Me.Show()
            End If
        End If
    End Sub

End Class
