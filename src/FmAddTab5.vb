' Walks the user through one step of a tab-adding wizard, offering three choices: finish and save,
' go to a custom-criteria step, or go to a filter step. Selecting the finish option switches the
' Next picture to a done image, and the other two options switch it back. Next either saves the
' shared SaveTab or hides this form and opens the chosen step as a modal dialog that shares the
' same SaveTab. When control returns, a set CancelFlag closes this form so the flag reaches its
' own parent; otherwise this form is shown again.
Option Strict Off
Option Explicit On

Public Class FmAddTab5
	Inherits System.Windows.Forms.Form
	
    Public SaveTab As CSaveTab
    ''' <summary>
    ''' Read by the form that opened this one after its ShowDialog returns; Back closes without
    ''' setting it, so that form reappears.
    ''' </summary>
    Public CancelFlag As Boolean = False ' Set to true from child form if cancel is clicked

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub RBDone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBDone.CheckedChanged
        If RBDone.Checked Then
            PBNext.Image = My.Resources.done_63x39
        End If
    End Sub


	Private Sub RBCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCustom.CheckedChanged
		If RBCustom.Checked Then
            PBNext.Image = My.Resources.next_63x39
		End If
	End Sub
	
	
	Private Sub RBFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBFilter.CheckedChanged
		If RBFilter.Checked Then
            PBNext.Image = My.Resources.next_63x39
		End If
	End Sub
	
	
	Private Sub PBBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBBack.Click
		Me.Close()
    End Sub

	Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        CancelFlag = True
		Me.Close()
	End Sub
	
	Private Sub PBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBNext.Click
        Dim FmAddTab6 As FmAddTab6
        Dim FmAddTab4 As FmAddTab4

        ' Finishing sets CancelFlag too, so every earlier step closes as though cancelled once the
        ' save is done.
        If (RBDone.Checked = True) Then
            SaveTab.Save()
            CancelFlag = True
        ElseIf RBCustom.Checked Then
            FmAddTab6 = New FmAddTab6
            FmAddTab6.SaveTab = SaveTab
            ' Hidden rather than closed so it can be shown again if the user comes Back from the
            ' child step.
            Me.Hide()
            FmAddTab6.Owner = FBase
            FmAddTab6.ShowDialog()
            If FmAddTab6.CancelFlag = True Then
                CancelFlag = True
            End If
            FmAddTab6.Dispose()
        Else
            FmAddTab4 = New FmAddTab4
            FmAddTab4.SaveTab = SaveTab
            Me.Hide()
            FmAddTab4.Owner = FBase
            FmAddTab4.ShowDialog()
            If FmAddTab4.CancelFlag = True Then
                CancelFlag = True
            End If
            FmAddTab4.Dispose()
        End If

        If CancelFlag Then
            Me.Close()
        Else
            Me.Show()
        End If
	End Sub
End Class
