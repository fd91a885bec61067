''' <summary>
''' Stores the chosen tab type's code on the SaveTab object, then passes that same object to
''' FmAddTab3, which is shown modally while this form is hidden. CancelFlag tells Cancel apart from
''' Back: Cancel, or a cancel in FmAddTab3, sets it before closing, while Back closes with it
''' unchanged.
''' </summary>
Public Class FmAddTab2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be assigned before Next is pressed, because PBNext_Click writes to it and hands it on.
    ''' </summary>
    Public SaveTab As CSaveTab

    Public CancelFlag As Boolean

    Public Sub New()
        MyBase.New()
        CancelFlag = False
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Event Procedures"

    Private Sub PBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBNext.Click
        ' If no radio button is checked, TabType keeps its earlier value.
        If RBBodyPic.Checked Then
            SaveTab.TabType = "B"
        ElseIf RBCheckBox.Checked Then
            SaveTab.TabType = "CB"
        ElseIf RBDropDown.Checked Then
            SaveTab.TabType = "DD"
        ElseIf RBMuscle.Checked Then
            SaveTab.TabType = "M"
        ElseIf RBMuscleCategory.Checked Then
            SaveTab.TabType = "MC"
        End If

        Dim FAddTab As New FmAddTab3
        FAddTab.SaveTab = SaveTab
        Me.Hide()
        FAddTab.Owner = FBase
        FAddTab.ShowDialog()
        ' A cancel in the next form closes this one too; otherwise this step is shown again.
        If FAddTab.CancelFlag Then
            Me.CancelFlag = True
            Me.Close()
        Else
            Me.Show()
        End If
        FAddTab.Dispose()
    End Sub

    Private Sub PBBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBBack.Click
        ' CancelFlag stays False here, unlike Cancel.
        Me.Close()
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.CancelFlag = True
        Me.Close()
    End Sub

#End Region

End Class
