''' <summary>
''' Lets the user choose the search criteria for a tab, as one step of a chain of dialogs. On load
''' it creates a CSearchGroups for this form and adds a select-all button under each visible
''' criteria group box. Those buttons check every enabled box in their group, and for yoga or
''' pediatric boxes they also run CB_Click so a dependent group is cleared when its category is
''' unchecked. Next writes the criteria onto the shared SaveTab, hides this form and shows FmAddTab5
''' modally. A cancel there also closes this step through CancelFlag; otherwise this form is shown
''' again.
''' </summary>
Public Class FmAddTab3
    ''' <summary>
    ''' Must be set before Next is clicked, because PBNext_Click writes the criteria here and passes
    ''' the same object to FmAddTab5.
    ''' </summary>
    Public SaveTab As CSaveTab
    ''' <summary>
    ''' Set to True by Cancel here or in a later step; Prev closes the form and leaves it False.
    ''' </summary>
    Public CancelFlag As Boolean = False
    Dim Criteria As String = ""
    Dim CSGroups As CSearchGroups

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "  CheckAll Sub"
    ''' <summary>
    ''' The button's Tag holds the name of its group box. If that group is disabled, a warning is
    ''' shown and no box is checked.
    ''' </summary>
    Private Sub PB_Click(ByVal sender As Object, ByVal E As EventArgs)
        With CType(sender, Button)
            For Each C As Control In Me.Controls
                If C.Name = .Tag Then
                    If C.Enabled = False Then
                        MsgBox("Unable to select check boxes because the specialized category has not been selected.", MsgBoxStyle.OkOnly, Security.Title)
                        Exit Sub
                    End If
                    For Each CB As CheckBox In C.Controls
                        If CB.Enabled = True Then
                            CB.Checked = True
                            ' Setting Checked in code does not raise Click, so CB_Click is called
                            ' directly to apply the same clearing rules.
                            If CB.Name = "CBYoga" Or CB.Name.StartsWith("CBPed") Then
                                CB_Click(CB, Nothing)
                            End If
                        End If
                    Next
                End If
            Next
        End With
    End Sub

    Friend Sub CB_Click(ByVal sender As Object, ByVal E As EventArgs)
        With CType(sender, CheckBox)
            Dim CB1 As CheckBox = Nothing
            Dim G1 As GroupBox
            ' Only boxes tagged with these flags control a dependent group box.
            If .Tag = "[Infant_Flag]" Or .Tag = "[Child_Flag]" Or .Tag = "[Yoga_Flag]" Then
                For Each G As Control In Me.Controls
                    If G.GetType.ToString = "System.Windows.Forms.GroupBox" Then
                        G1 = CType(G, GroupBox)
                        ' The Pediatric Type group is cleared only when neither pediatric box is
                        ' checked. For example, unchecking infant while child is still checked
                        ' leaves it as it is.
                        If G.Text = "Pediatric Type:" And .Name.StartsWith("CBPed") Then
                            For Each C As Control In Me.Controls
                                If C.Name = "GSpecialized" Then
                                    For Each C1 As Control In C.Controls
                                        If C1.Name.StartsWith("CBPed") And C1.Name <> .Name Then
                                            CB1 = CType(C1, CheckBox)
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next
                            If .Checked = True Or CB1.Checked = True Then
                            Else
                                For Each C As CheckBox In G1.Controls
                                    C.Checked = False
                                Next
                            End If
                            Exit For
                        ElseIf G.Text = "Yoga Pos.:" And .Name = "CBYoga" Then
                            If .Checked = True Then
                            Else
                                For Each C As CheckBox In G1.Controls
                                    C.Checked = False
                                Next
                            End If
                            Exit For
                        End If
                    End If
                Next
            End If
        End With
    End Sub

#End Region
    ''' <summary>
    ''' The new button is named "PB" plus the group's name and placed one pixel below the group,
    ''' centred on it. For a group at Left 100 and Width 200, Left is 100 + (200 - 65) \ 2 = 167.
    ''' </summary>
    Private Sub AddSelectAll()
        Dim PB As Button
        For Each C As Control In Me.Controls
            If C.Name.StartsWith("G") And C.Name <> "GSearchType" And _
                C.Name <> "GSearchResults" And C.Name <> "GName" And C.Visible = True Then
                PB = New Button
                PB.Name = "PB" & C.Name
                PB.Tag = C.Name
                PB.Top = C.Top + C.Height + 1
                PB.Left = C.Left + (C.Width - 65) \ 2
                PB.Image = My.Resources._63X23_select_all
                PB.Width = 65
                PB.Height = 25
                AddHandler PB.Click, AddressOf PB_Click
                Me.Controls.Add(PB)
            End If
        Next

    End Sub
    Private Sub FmTabCriteria_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Created before AddSelectAll, which reads the group boxes' Visible, Top and Height at
        ' that moment.
        CSGroups = New CSearchGroups(-8, Me, 1, 25, 788, 590)
        AddSelectAll()
        For Each CSG As Control In Me.Controls
            If CSG.Name.StartsWith("GPed") Or CSG.Name.StartsWith("GYoga") Then
            End If
        Next
    End Sub
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
    End Sub

    Private Sub PBPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPrev.Click
        Me.Close()
    End Sub
    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        CancelFlag = True
        Me.Close()
    End Sub
    Private Sub PBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBNext.Click
        ' An empty result means nothing is selected, so the step does not advance.
        Dim NextGroups As String = CSGroups.GetCriteria
        If Len(NextGroups) < 1 Then
            MsgBox("At least one criteria must be selected for the tab.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If
        SaveTab.TabCriteria = NextGroups
        SaveTab.TabExclusiveCriteria = CSGroups.GetExclusiveCriteria
        Dim OBJ As New FmAddTab5
        OBJ.SaveTab = SaveTab
        OBJ.Owner = FBase
        ' ShowDialog blocks until FmAddTab5 closes.
        Me.Hide()
        OBJ.ShowDialog()
        OBJ.Dispose()
        ' A cancel in the later step closes this step as well.
        If OBJ.CancelFlag = True Then
            CancelFlag = True
            Me.Close()
            Exit Sub
        Else
            Me.Show()
        End If
    End Sub
End Class
