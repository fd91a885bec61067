Imports System.ComponentModel
Public Class FmShowTabs
    Dim Changed As Boolean
   Private DsTabs As New CADORecordset

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub RefreshTabs()
        Dim sQlstring As String

        sQlstring = "Select VisibleFlag, Name, TabId, TabOrder from Tabs where "

        If Security.Program = "A" Then        'if the active version
            sQlstring = sQlstring & "ActiveFlag = True "        'retrieve only the active tabs
        ElseIf Security.Program = "P" Then   'if the professional version
            sQlstring = sQlstring & "ProFlag = True "        'retrieve only the active tabs
        ElseIf Security.Program = "E" Then   'if the expert version
            sQlstring = sQlstring & "ExpertFlag = True "        'retrieve only the active tabs
        ElseIf Security.Program = "T" Or Security.Program = "B" Then   'if the theraband version
            sQlstring = sQlstring & "TherabandFlag = True "        'retrieve only the active tabs
        End If
        sQlstring = sQlstring & "order by " & IIf(Security.Program = "B", "TabOrder2", "TabOrder")

        DsTabs.Open((sQlstring), DB, "", False)
        LBTabs.Items.Clear()
        Do While Not DsTabs.EOF
            LBTabs.Items.Add(DsTabs.Fields("Name").value, DsTabs.Fields("VisibleFlag").value)
            DsTabs.MoveNext()
        Loop
    End Sub

    Private Sub FmShowTabs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshTabs()
        ' Reset after the list is filled so the dialog starts as unchanged.
        Changed = 0
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Close()
    End Sub

    Private Sub LBTabs_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBTabs.SelectedValueChanged
        Changed = True
    End Sub

    Private Sub FmShowTabs_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Changed Then             '(If the Order has changed...)
            If MsgBox("Are you sure you want to close without saving changes?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.No Then   'If the user does not want to exit...
                e.Cancel = True     'Then cancel the closing event
            Else
                'The user wants to exit, changes lost
            End If
        Else
            'they havent changed anything
        End If
    End Sub

    Private Sub SaveTabs()
        Dim i As Short

        For i = 0 To LBTabs.Items.Count - 1
            Dim sQlstring As String
            sQlstring = "Update Tabs Set VisibleFlag = " & IIf(LBTabs.GetItemChecked(i), "-1", "0")
            ' Quotes are doubled so names containing an apostrophe still match. The edition filter
            ' keeps rows of other editions with the same name unchanged.
            sQlstring = sQlstring & " where Name = '" & Replace(CStr(LBTabs.Items.Item(i)), "'", "''") & "' and "
            If Security.Program = "A" Then        'if the active version
                sQlstring = sQlstring & "ActiveFlag <> 0 "
            ElseIf Security.Program = "P" Then   'if the professional version
                sQlstring = sQlstring & "ProFlag <> 0 "
            ElseIf Security.Program = "E" Then   'if the expert version
                sQlstring = sQlstring & "ExpertFlag <> 0 "
            ElseIf Security.Program = "T" Or Security.Program = "B" Then   'if the theraband version
                sQlstring = sQlstring & "TherabandFlag <> 0 "   '-1 is True and could have been the default value coming from the access database for the SQL server server database
            End If

            DC.Execute((sQlstring))
        Next i
    End Sub

    Private Sub PBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOk.Click
        SaveTabs()
        ' Cleared before Close so the Closing handler does not ask for confirmation after a save.
        Changed = False
        Close()
    End Sub

    Private Sub PBUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBUp.Click
        Dim i As Integer, Checked As Boolean
        If LBTabs.SelectedIndex = -1 Then      'if nothing is selected
            MsgBox("A tab must be selected in order to move it.", , Security.Title)
        ElseIf LBTabs.SelectedIndex = 0 Then   'nothing to do, its first
            MsgBox("The tab is already at the top of the list.", , Security.Title)
        Else
            ' Insert adds an unchecked item, so the neighbour's check state is read first and put
            ' back on the copy.
            Checked = LBTabs.GetItemChecked(LBTabs.SelectedIndex - 1)
            ' The neighbour is copied below the selected item, then the original above is removed.
            ' The selected item moves up one.
            ' (Mono's list neither moves the selection with the item nor keeps the tick of a copy
            ' whose twin is removed, so the index is taken first and the tick set last.)
            LBTabs.Items.Insert(LBTabs.SelectedIndex + 1, LBTabs.Items(LBTabs.SelectedIndex - 1))
            i = LBTabs.SelectedIndex - 1
            LBTabs.Items.RemoveAt(i)
            LBTabs.SetItemChecked(i + 1, Checked)
            SetOrder()
            LBTabs.SelectedIndex = i
        End If
    End Sub

    Private Sub PBDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDown.Click
        Dim i As Integer, Checked As Boolean
        If LBTabs.SelectedIndex = -1 Then      'if nothing is selected
            MsgBox("A tab must be selected in order to move it.", , Security.Title)
        ElseIf LBTabs.SelectedIndex = LBTabs.Items.Count - 1 Then   'nothing to do, its last
            MsgBox("The tab is already at the bottom of the list.", , Security.Title)
        Else
            ' The neighbour is copied above the selected item, then the original below is removed.
            ' The code relies on the selection following the selected item as rows are inserted
            ' before it.
            i = LBTabs.SelectedIndex + 1
            Checked = LBTabs.GetItemChecked(i)
            LBTabs.Items.Insert(i - 1, LBTabs.Items(i))
            LBTabs.Items.RemoveAt(i + 1)
            LBTabs.SetItemChecked(i - 1, Checked)
            SetOrder()
            LBTabs.SelectedIndex = i
        End If
    End Sub
    ''' <summary>
    ''' Order numbers are written from 1 in list order, so tabs A, B, C get TabOrder 1, 2, 3. Check
    ''' states are saved first because RefreshTabs reloads VisibleFlag from the database and would
    ''' drop unsaved ticks. Moves are therefore written at once and are not undone by Cancel.
    ''' </summary>
    Private Sub SetOrder()
        Dim i As Integer = 0, j As Integer = 1
        SaveTabs()     'First save which tabs are checked or not
        For i = 0 To LBTabs.Items.Count - 1  'Loop through each tab in the list box in order 
            DsTabs.MoveFirst()
            ' Each list entry is matched to its TabId by name, so names must be unique within the
            ' edition's rows.
            Do While DsTabs.Fields("Name").Value <> LBTabs.Items(i)
                DsTabs.MoveNext()
            Loop
            Dim sQlstring As String
            sQlstring = "Update Tabs Set " & IIf(Security.Program = "B", "TabOrder2", "TabOrder") & " = " & j & " where TabId = "
            sQlstring = sQlstring & DsTabs.Fields("TabId").Value
            DC.Execute((sQlstring))
            j = j + 1               'increment tab order number
        Next i
        ' The list is cleared and refilled here, which is why the callers restore the selection
        ' afterwards.
        RefreshTabs()
    End Sub
End Class
