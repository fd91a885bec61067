' Creates or edits one row of the Tabs table from a name and a description. TabId selects the
' mode: -1 means no row yet, and together with an empty TabType it gives a creation form that
' offers only Next; otherwise Load reads the existing row and hides Next. SaveTab validates the
' input and then inserts or updates. The buttons call SaveTab before opening the filter or
' criteria dialogs or closing. The Changed flag, set by edits and cleared on load and save,
' decides whether Closing prompts to save.
Imports System.ComponentModel

Public Class FMTabName

    ''' <summary>
    ''' Holds -1 until the first successful SaveTab stores the new row's id here, so later saves
    ''' update that row instead of inserting again.
    ''' </summary>
    Public TabId As Short
    Public TabType As String = ""
    Private Changed As Boolean

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub FMTabName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQLSTR As String
        Dim TmpRs As New CADORecordset

        If TabId = -1 And TabType = "" Then
            PBCriteria.Visible = False
            PBFilter.Visible = False
            PBOK.Visible = False
        Else
            Me.Text = "Edit Tab"
            SQLSTR = "Select Name, Description from Tabs where TabId = " & TabId
            TmpRs.Open(SQLSTR, DB)

            Me.EnDescription.Text = TmpRs.Fields("Description").Value
            Me.EnTabName.Text = TmpRs.Fields("Name").Value
            TmpRs.Close()

            PBNext.Visible = False
        End If
        ' Filling the text boxes above raises TextChanged, so the flag is reset here or the form
        ' would report unsaved changes at once.
        Changed = False
    End Sub

    Private Sub FMTabName_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim SValue As Integer
        ' Check if tab already exists
        If TabId = -1 Then
            ' No tab exists - check to see if cancel.
            If MsgBoxResult.No = MsgBox("Are you sure you want to cancel tab creation?", MsgBoxStyle.YesNo, Security.Title) Then
                e.Cancel = True
            End If
        Else
            If Changed Then
                SValue = MsgBox("Do you wish to save the changes before exiting?", MsgBoxStyle.YesNoCancel, Security.Title)
                If SValue = MsgBoxResult.Cancel Then
                    e.Cancel = True
                ElseIf SValue = MsgBoxResult.Yes Then
                    ' A failed validation inside SaveTab also keeps the form open, so the user can
                    ' correct the field it focused.
                    If Not SaveTab() Then
                        e.Cancel = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub EnTabName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnTabName.TextChanged
        Changed = True
    End Sub

    Private Sub EnDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnDescription.TextChanged
        Changed = True
    End Sub

    Private Function SaveTab() As Boolean
        Dim TmpRs As New CADORecordset
        Dim TabOrder As Short
        Dim SQLSTR As String

        If Len(Trim(EnTabName.Text)) < 1 Then
            MsgBox("A valid name must be entered for the tab.", , Security.Title)
            SaveTab = False
            EnTabName.Focus()
            Exit Function
        End If

        If Len(Trim(EnDescription.Text)) < 1 Then
            MsgBox("A valid description must be entered for the tab.", , Security.Title)
            SaveTab = False
            EnDescription.Focus()
            Exit Function
        End If

        ' New ids are the current maxima plus one. For example, a max TabId of 7 and a max
        ' TabOrder of 5 give TabId 8 and TabOrder 6. On an empty table Max returns null and both
        ' start at 1; only the first column is tested for null.
        If TabId = -1 Then
            SQLSTR = "Select Max(TabId), Max(TabOrder) from Tabs"
            TmpRs.Open(SQLSTR, DB)

            If IsDBNull(TmpRs.Fields(0).Value) Then
                TabId = 1
                TabOrder = 1
            Else
                TabId = TmpRs.Fields(0).Value + 1
                TabOrder = TmpRs.Fields(1).Value + 1
            End If
            TmpRs.Close()

            SQLSTR = "Insert into Tabs (TabId, Name, Description, TabOrder, ProFlag, ActiveFlag, "
            ' Single quotes are doubled so names containing apostrophes stay valid SQL literals.
            SQLSTR = SQLSTR & "ExpertFlag) Values (" & TabId & ", '" & Replace(Trim(Me.EnTabName.Text), "'", "''")
            SQLSTR = SQLSTR & "', '" & Replace(Trim(Me.EnDescription.Text), "'", "''")
            SQLSTR = SQLSTR & "', " & TabOrder & ", "
            ' Exactly one of the three flags is True, chosen by Security.Program being "P", "A" or
            ' "E"; any other value leaves all three False.
            SQLSTR = SQLSTR & IIf(Security.Program = "P", "True", "False") & ", "
            SQLSTR = SQLSTR & IIf(Security.Program = "A", "True", "False") & ", "
            SQLSTR = SQLSTR & IIf(Security.Program = "E", "True", "False") & ")"

            DC.Execute(SQLSTR)
        Else
            SQLSTR = "Update Tabs Set Name = '" & Replace(Trim(Me.EnTabName.Text), "'", "''") & "', Description = '"
            SQLSTR = SQLSTR & Replace(Trim(Me.EnDescription.Text), "'", "''") & "' where TabId = " & TabId

            DC.Execute(SQLSTR)
        End If
        ' Clearing the flag lets a following Close pass through Closing without another save
        ' prompt.
        Changed = False
        SaveTab = True
    End Function

    Private Sub PBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBNext.Click
        Dim Frm As FmTabFilter
        If SaveTab() Then
            Frm = New FmTabFilter
            Frm.TabId = TabId
            Frm.TabType = "N"
            Frm.ShowDialog()

            ' The child dialog's TabType is read after it closes; "B" keeps this form open, and
            ' any other value closes it. Close raises Closing, but TabId is now set and Changed is
            ' False, so no prompt appears.
            If Frm.TabType <> "B" Then Me.Close()
            Frm.Dispose()
        End If
    End Sub

    Private Sub PBOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOK.Click
        If SaveTab() Then Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "customtab_name.htm")
    End Sub

    Private Sub PBFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBFilter.Click
        ' Saving first guarantees the filter dialog receives a TabId that already exists in Tabs;
        ' "E" opens it in edit mode.
        If SaveTab() Then
            Dim Frm As New FmTabFilter
            Frm.TabId = TabId
            Frm.TabType = "E"
            Frm.ShowDialog()
            Frm.Dispose()
        End If
    End Sub

    Private Sub PBCriteria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCriteria.Click
        ' Same pattern as the filter button: save so the id exists, then open the criteria dialog
        ' in edit mode.
        If SaveTab() Then
            Dim Frm As New FmTabCriteria
            Frm.TabId = TabId
            Frm.TabType = "E"
            Frm.ShowDialog()
            Frm.Dispose()
        End If
    End Sub


End Class
