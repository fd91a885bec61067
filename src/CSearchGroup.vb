' Builds one labelled group of check boxes for a search category and turns the user's ticks into
' SQL text. Init reads the category row, picks the category's criteria rows from DsSearchCriteria
' (narrowed by tab, program type and other flags), creates one box per row, and wires each box's
' Click to a handler chosen by TabId. Each box's Tag holds a bracketed column name, which
' GetCriteria, GetUpdateCriteria, GetInsertValues, GetExclusiveCriteria and SetCriteria build into
' or read back from SQL fragments. Every box is added both to Group.Controls and, wrapped in CCB,
' to the inherited List; ClearCriteria and Undo work through List and UndoList, while the other
' members walk Group.Controls.
Option Explicit On

Public Class CSearchGroup
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Assigned only at the very end of Init, so it is Nothing until a constructor has finished.
    ''' </summary>
    Public Group As GroupBox
    ''' <summary>
    ''' Holds the column count last passed to Resize; Init itself stacks all boxes in one column.
    ''' </summary>
    Public Columns As Short = 1
    ''' <summary>
    ''' Copied from the category's Exclusive field in Init and read by GetCriteria.
    ''' </summary>
    Public Exclusive As Boolean
    Private TabId As Short
    Private TP As TabPage
    ''' <summary>
    ''' Object passed to the constructor; CB_Click2 calls SmartSearch on it late-bound.
    ''' </summary>
    Private Parent As Object
    ''' <summary>
    ''' Holds the wrappers of boxes that ClearCriteria unticked, so Undo can bring them back.
    ''' </summary>
    Dim UndoList As New CUndoList

    ''' <summary>
    ''' Width is the text width plus 20, and height is the text height plus 1, or plus 2 when the
    ''' text holds a descender letter.
    ''' </summary>
    Private Function GetCBSize(ByVal S As String, ByRef G As Graphics, ByRef F As Font) As Size

        GetCBSize.Width = G.MeasureString(S, F).Width + 20
        If InStr(S, "y") > 0 Or InStr(S, "j") > 0 Or InStr(S, "g") > 0 Or InStr(S, "q") > 0 Or InStr(S, "p") > 0 Then
            GetCBSize.Height = G.MeasureString(S, F).Height + 2
        Else
            GetCBSize.Height = G.MeasureString(S, F).Height + 1
        End If

        ' The Graphics is disposed here, so callers pass a fresh CreateGraphics result and must
        ' not use it afterwards.
        G.Dispose()
    End Function


    ''' <summary>
    ''' Uses the same category and tab filter as Init, but without the program and master filters.
    ''' Height is first-name height × row count + row count × 1.1 + 20. Width is the larger of
    ''' caption width + 17 and widest name + 25; this Graphics is also disposed at the end.
    ''' </summary>
    Private Function GetSize(ByVal CategoryId As Short, ByVal TabId As Short, ByRef G As Graphics, ByRef F As Font, ByVal CatName As String) As Size


        'To make the size, just go through the filtered rows
        'and measure the longest string
        Dim MaxH As Integer = 0
        Dim Short1 As Short = 0
        Dim I As Short
        Dim Q As String = ""
        Dim MaxL As Integer
        Dim DR() As DataRow
        Dim DRComparer As DataRowComparer

        DsSearchCriteria.MoveFirst()

        Dim Q2 As String = "CategoryId = " & CategoryId.ToString & ""

        ' DsTabCriteria is scanned to the tab's first row, then its consecutive rows are
        ' collected, so a tab's rows must sit together. For rows 5, 7, 9 this yields "CriteriaId
        ' in (5, 7, 9)".
        If TabId > -1 Then
            DsTabCriteria.MoveFirst()
            While DsTabCriteria.Fields("TabId").value <> TabId
                DsTabCriteria.MoveNext()
            End While

            While Not DsTabCriteria.EOF AndAlso DsTabCriteria.Fields("TabId").value = TabId
                Q = Q + (DsTabCriteria.Fields("CriteriaId").value & ", ")
                DsTabCriteria.MoveNext()
            End While

            Q = Q.Substring(0, Q.Length - 2)
            Q2 = Q2 + " and CriteriaId in (" & Q & ")"
        End If

        ' Rows are sorted with DataRowComparer so that measuring and box creation see the same
        ' order.
        DR = DsSearchCriteria.DataTable.Select(Q2)
        DRComparer = New DataRowComparer()
        Array.Sort(DR, DRComparer)

        If DR.GetUpperBound(0) <= 0 Then
            GetSize.Width = 0
            GetSize.Height = 0
        Else

            Dim TheSize As SizeF

            TheSize = G.MeasureString(DR(0).Item("Name"), F)
            MaxH = TheSize.Height

            TheSize = G.MeasureString(CatName, F)
            MaxL = TheSize.Width + 17
            For I = 0 To DR.GetUpperBound(0)
                Short1 = Short1 + 1

                'MEASURE WITH CRITERIA OFF/CAPTION
                TheSize = G.MeasureString(DR(I).Item("Name"), F)
                If TheSize.Width + 25 > MaxL Then
                    Dim tsize As SizeF = G.MeasureString(DR(I).Item("Name"), F)
                    MaxL = tsize.Width + 25
                End If

            Next I

            ' Example: 4 rows each 13 high give 13×4 + 4.4 + 20 = 76.4, which is stored in an
            ' Integer as 76.
            MaxH = MaxH * Short1 + Short1 * 1.1 + 20
            GetSize.Width = MaxL
            GetSize.Height = MaxH

        End If
        G.Dispose()

    End Function

    ''' <summary>
    ''' Removes spaces, hyphens and slashes so a display name can become part of a control name,
    ''' e.g. "Lower Body/Hip" gives "LowerBodyHip".
    ''' </summary>
    Private Function StripName(ByVal S As String) As String

        StripName = S.Replace(" ", "")
        StripName = StripName.Replace("-", "")
        StripName = StripName.Replace("/", "")

    End Function

    ''' <summary>
    ''' Either F or TabP is Nothing. Whichever is present supplies the Graphics used for measuring.
    ''' </summary>
    Private Sub Init(ByVal CategoryId As Short, ByVal TId As Short, ByVal X As Integer, ByVal Y As Integer, ByRef F As Form, ByRef TabP As TabPage)


        Dim BoxTop As Integer
        Dim BoxLeft As Integer
        Dim Short1 As Short
        Dim Q As String

        Dim DR() As DataRow
        Dim DRComparer As DataRowComparer

        Dim Group As New GroupBox

        Dim FmTF As FmTabFilter = Nothing
        Dim FmCr As FmTabCriteria = Nothing
        Dim FmMe As FmCriteria = Nothing
        Dim FmP1 As FmProt1 = Nothing
        Dim FmR As FmReport = Nothing
        Dim FmAT3 As FmAddTab3 = Nothing
        Dim FmAT4 As FmAddTab4 = Nothing
        Dim NE As CADORecordset = New CADORecordset

        TabId = TId
        TP = TabP

        'ASSIGN F. TO THE RIGHT FORM. AS WE KNOW THE FORM BY THE TABID
        If TabId = -1 Then
            FmTF = F
        ElseIf TabId = -2 Then
            FmCr = F
        ElseIf TabId = -3 Then
            FmMe = F
        ElseIf TabId = -6 Then
            FmP1 = F
        ElseIf TabId = -7 Then
            FmR = F
        ElseIf TabId = -8 Then
            FmAT3 = F
        ElseIf TabId = -9 Then
            FmAT4 = F
        End If

        'FIND CATEGORY NAME
        DsSearchCategory.MoveFirst()
        While DsSearchCategory.Fields("CategoryId").value <> CategoryId
            DsSearchCategory.MoveNext()
        End While

        Group.Name = "G" & StripName(DsSearchCategory.Fields("Name").Value)
        Group.Text = DsSearchCategory.Fields("Name").Value & ":"

        'GET THE EXCLUSIVE FLAG
        Exclusive = DsSearchCategory.Fields("Exclusive").Value


        ' Sets the width from GetSize; the height is reset below as boxes are stacked.
        If TP Is Nothing Then
            Group.Size = GetSize(CategoryId, TabId, F.CreateGraphics, Group.Font, Group.Text)
        Else
            Group.Size = GetSize(CategoryId, TabId, TP.CreateGraphics, Group.Font, Group.Text)
        End If

        Group.Left = X
        Group.Top = Y
            Group.ForeColor = Color.Black

            'CRITERIA IN 2ND GRID
            Q = "CategoryId = " & CategoryId.ToString

        ' In program "E", rows flagged NotExpert are left out.
        If Security.Program = "E" Then
            Q = Q & " and NotExpert = False"
        End If

            ' Unless GlobalMaster is set, criteria 97 and 98 are left out.
            If GlobalMaster = False Then
                Q = Q & " and CriteriaId not in (97,98)"
            End If

            If TabId > -1 Then
                Q = Q & " and CriteriaId in ("
                DsTabCriteria.MoveFirst()
                While DsTabCriteria.Fields("TabId").value <> TabId
                    DsTabCriteria.MoveNext()
                End While

                While Not DsTabCriteria.EOF AndAlso DsTabCriteria.Fields("TabId").value = TabId
                    Q = Q + (DsTabCriteria.Fields("CriteriaId").value & ", ")
                    DsTabCriteria.MoveNext()
                End While

                Q = Q.Substring(0, Q.Length - 2) & ") "
            Else
                ' Tabs -5, -6 and -7 drop fixed criteria pairs for categories 3 and 9 only.
                If (TabId = -5 Or TabId = -6 Or TabId = -7) And CategoryId = 3 Then
                    Q = Q + " and CriteriaId not in (97,98) "
                ElseIf (TabId = -5 Or TabId = -6 Or TabId = -7) And CategoryId = 9 Then
                    Q = Q + " and CriteriaId not in (108,109) "
                End If
            End If


            BoxLeft = 2
            BoxTop = 15

            DR = DsSearchCriteria.DataTable.Select(Q)
            DRComparer = New DataRowComparer()
            Array.Sort(DR, DRComparer)

            ' GetUpperBound is 0 when exactly one row matched; in that case the group is hidden.
            If DR.GetUpperBound(0) = 0 Then
                'CRITERIA ARE NOT VISIBLE, SO HIDE THE GROUP
                Group.Visible = False
            End If

            For Short1 = 0 To DR.GetUpperBound(0)

                Dim NEW_CB As New CheckBox
            NEW_CB.ForeColor = Color.Black

            ' On tab -5 only the caption changes. Name and Tag still come from the row's original
            ' values.
            If TabId = -5 And DR(Short1).Item("Name") = "Thera-Band®" Then
                NEW_CB.Text = "Elastic"
            Else
                NEW_CB.Text = DR(Short1).Item("Name")
            End If
                NEW_CB.Name = "CB" & StripName(DR(Short1).Item("Name"))

                ' The Criteria value is wrapped in brackets, so the Tag can be dropped straight
                ' into SQL as a column name.
                NEW_CB.Tag = "[" & DR(Short1).Item("Criteria") & "]"

                If TP Is Nothing Then
                    ' Without a tab page the size is measured from the row's Name, and with one
                    ' from the shown text, which differs only for the tab -5 rename.
                    NEW_CB.Size = GetCBSize(DR(Short1).Item("Name"), F.CreateGraphics, NEW_CB.Font)
                Else
                    NEW_CB.Size = GetCBSize(NEW_CB.Text, TP.CreateGraphics, NEW_CB.Font)
                End If
                NEW_CB.Left = BoxLeft
                NEW_CB.Top = BoxTop

                'CATCH THE RIGHT FORM
                If TabId = -1 Then
                    ' The Click handler depends on TabId. Tabs -4 and -7 get none, and
                    ' non-negative tabs get CB_Click2 only when the SmartSearch registry value is
                    ' "True".
                    AddHandler NEW_CB.Click, AddressOf FmTF.CB_Click
                ElseIf TabId = -2 Then
                    AddHandler NEW_CB.Click, AddressOf FmCr.CB_Click
                ElseIf TabId = -3 Then
                    AddHandler NEW_CB.Click, AddressOf FmMe.CB_Click
                ElseIf TabId = -4 Then

                ElseIf TabId = -5 Then
                    ' On tab -5, category 3 gets CB_Click to show and hide the dependent groups.
                    ' Smart search can add CB_Click2 as a second handler on the same box.
                    If CategoryId = 3 Then
                        AddHandler NEW_CB.Click, AddressOf CB_Click
                    End If
                    If GetReg("SmartSearch", "False") = "True" Then
                        AddHandler NEW_CB.Click, AddressOf CB_Click2
                    End If
                ElseIf TabId = -6 Then
                    AddHandler NEW_CB.Click, AddressOf FmP1.CB_Click
                ElseIf TabId = -7 Then

                ElseIf TabId = -8 Then
                    AddHandler NEW_CB.Click, AddressOf FmAT3.CB_Click
                ElseIf TabId = -9 Then
                    AddHandler NEW_CB.Click, AddressOf FmAT4.CB_Click
                Else
                    If GetReg("SmartSearch", "False") = "True" Then
                        AddHandler NEW_CB.Click, AddressOf CB_Click2
                    End If

                End If

                ' In program "A", rows marked NotActive give disabled boxes.
                If Security.Program = "A" And DR(Short1).Item("NotActive") Then
                    NEW_CB.Enabled = False
                End If

                ' In program "E", outside tabs 31, -4 and -6 and when not in demo mode, a box
                ' stays enabled only if some Exercise row has its flag set and at least one
                ' licensed module flag set.
                If Security.Program = "E" And TabId <> 31 And TabId <> -4 And TabId <> -6 And Security.Demo = False Then

                    'MAKE SURE THIS EXERCISE INTERSECTS WITH MODULES
                    Q = "Select Exercise_Counter from Exercise where " & NEW_CB.Tag & " = True and ("

                    Dim Z As Short
                    ' Modules 0 to 25 are tested, and each licensed one adds a "ModuleN = True or
                    ' " term.
                    For Z = 0 To 25
                        If Security.GetModule(Z) Then
                            Q = Q & "Module" & Trim(Z) & " = True or "
                        End If
                    Next Z

                    ' Dropping the last three characters removes "or " from the final term. With
                    ' modules 0 and 2 this gives "(Module0 = True or Module2 = True )".
                    Q = Q.Substring(0, Len(Q) - 3) & ")"

                    NE.Open(Q, DB, "", False)
                    If NE.EOF Then
                        If TP Is Nothing Then
                            NEW_CB.Enabled = False
                        ElseIf Not TP.Text.Substring(0, 1) = "*" Then
                            NEW_CB.Enabled = False
                        End If
                    End If
                    NE.Close()
                End If

                Group.Controls.Add(NEW_CB)
                ' The same box goes into List through a CCB wrapper, in the same order as
                ' Group.Controls.
                List.Add(New CCB(NEW_CB))
                ' Boxes are stacked downward, and the group grows to the last box's bottom plus 2.
                BoxTop += NEW_CB.Size.Height
                Group.Height = NEW_CB.Top + NEW_CB.Height + 2

            Next Short1

        ' The local Group shadows the field, so it becomes visible to other members only here.
        Me.Group = Group


    End Sub

    ''' <summary>
    ''' Triggers the parent's smart search on every click. The parent is then expected to call back
    ''' SmartSearch with its current condition.
    ''' </summary>
    Private Sub CB_Click2(ByVal sender As Object, ByVal E As System.EventArgs)

        Parent.SmartSearch()

    End Sub


    ''' <summary>
    ''' An empty C re-enables every box. Otherwise each box is enabled only if some Exercise row has
    ''' its flag set and matches C, and in program "E" also matches a licensed module.
    ''' </summary>
    Public Sub SmartSearch(ByVal C As String)


        Dim CB As CheckBox
        Dim NE As CADORecordset = New CADORecordset
        Dim I As Integer
        Dim Q As String

        For Each CB In Group.Controls

            If C = "" Then
                CB.Enabled = True
            Else
                Q = "Select * from Exercise where " & CB.Tag & " = True and " & C

                If Security.Program = "E" Then
                    Q = Q & " and ("
                    For I = 0 To 25
                        If Security.GetModule(I) Then
                            Q = Q & "Module" & I & " = True or "
                        End If
                    Next I

                    ' Dropping the last four characters removes " or ", so no trailing space
                    ' remains before the ")".
                    Q = Q.Substring(0, Len(Q) - 4) & ") "

                End If

                NE.Open(Q, DB, "", False)
                If NE.EOF Then
                    CB.Enabled = False
                Else
                    CB.Enabled = True
                End If

                NE.Close()

            End If

        Next

    End Sub


    ''' <summary>
    ''' Reacts only to the infant, child, yoga and pilates flag boxes. It shows or hides the
    ''' matching dependent group on the same tab page, and when a group is hidden every box in it is
    ''' unticked.
    ''' </summary>
    Private Sub CB_Click(ByVal sender As Object, ByVal E As System.EventArgs)

        Dim C As Control
        Dim C2 As Control
        Dim C3 As Control
        Dim CB As CheckBox
        Dim PedCB As CheckBox = Nothing
        Dim G As GroupBox
        Dim CBInf As Boolean = False
        Dim CBYoga As Boolean = False

        CB = sender

        If CB.Tag = "[Infant_Flag]" Or CB.Tag = "[Child_Flag]" Or CB.Tag = "[Yoga_Flag]" Or CB.Tag = "[Pilates_Flag]" Then

            For Each C In TP.Controls

                If C.GetType.ToString = "System.Windows.Forms.GroupBox" Then

                    G = C

                    ' For a "CBPed" box, the other "CBPed" box in the "GSpecialized" group is
                    ' found, and the pediatric group stays shown while either of the two is
                    ' ticked.
                    If C.Text = "Pediatric Type:" And CB.Name.StartsWith("CBPed") Then

                        For Each C2 In TP.Controls
                            If C2.Name = "GSpecialized" Then
                                For Each C3 In C2.Controls
                                    If C3.Name.StartsWith("CBPed") And Not C3.Name = CB.Name Then
                                        PedCB = C3
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next

                        If CB.Checked Or PedCB.Checked Then
                            G.Visible = True
                            CBInf = True
                        Else
                            G.Visible = False
                            CBInf = False
                            For Each C2 In G.Controls
                                CType(C2, CheckBox).Checked = False
                            Next
                        End If
                        Exit For

                    ElseIf C.Text = "Exercise Type:" And CB.Name.StartsWith("CBPed") Then
                        ' Exercise Type is the reverse of Pediatric Type: it is shown only while
                        ' neither pediatric box is ticked. This branch does not leave the loop, so
                        ' later groups in TP.Controls are still visited.
                        For Each C2 In TP.Controls
                            If C2.Name = "GSpecialized" Then
                                For Each C3 In C2.Controls
                                    If C3.Name.StartsWith("CBPed") And Not C3.Name = CB.Name Then
                                        PedCB = C3
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next

                        If Not (CB.Checked Or PedCB.Checked) Then
                            G.Visible = True
                            CBInf = True
                        Else
                            G.Visible = False
                            CBInf = False
                            For Each C2 In G.Controls
                                CType(C2, CheckBox).Checked = False
                            Next

                        End If
                    ElseIf C.Text = "Yoga Type:" And CB.Name = "CBYoga" Then
                        If CB.Checked Then
                            G.Visible = True
                            CBYoga = True
                        Else
                            G.Visible = False
                            CBYoga = False
                            For Each C2 In G.Controls
                                CType(C2, CheckBox).Checked = False
                            Next
                        End If
                        Exit For
                    ElseIf C.Text = "Pilates Level:" And CB.Name = "CBPilates" Then
                        ' The Pilates and Yoga groups follow their own box's tick directly.
                        If CB.Checked Then
                            G.Visible = True
                        Else
                            G.Visible = False
                            For Each C2 In G.Controls
                                CType(C2, CheckBox).Checked = False
                            Next
                        End If
                        Exit For
                    End If

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' For use with a tab page; no form is passed, so measuring uses the tab page's Graphics.
    ''' </summary>
    Public Sub New(ByVal CategoryId As Short, ByVal TabId As Short, ByVal Cols As Short, ByVal X As Integer, ByVal Y As Integer, ByRef TP As TabPage, ByRef P As Object)

        'USED MAINLY FOR THE 6TH TAB
        Parent = P
        Init(CategoryId, TabId, X, Y, Nothing, TP)

    End Sub

    ''' <summary>
    ''' For use with a form; no tab page is passed, so measuring uses the form's Graphics.
    ''' </summary>
    Public Sub New(ByVal CategoryId As Short, ByVal TabId As Short, ByVal Cols As Short, ByVal X As Integer, ByVal Y As Integer, ByRef F As Form, ByRef P As Object)

        Parent = P
        Init(CategoryId, TabId, X, Y, F, Nothing)

    End Sub

    ''' <summary>
    ''' Lays the boxes out column by column in Controls order and resizes the group to fit.
    ''' </summary>
    Public Sub Resize(ByVal Cols As Short)

        Dim TrueTop As Short = 0 'Height of the group
        Dim I As Short = 1 'Column number
        Dim CC As Short = 0 'Counter inside the column
        Dim MaxW As Short = 0
        Dim PrevW As Short
        Dim Offs2 As Integer = 2
        Dim Offs1 As Integer = 15
        Dim MaxH As Long = 1000
        Dim NC As CheckBox = Nothing

        Dim PerCol As Short


        ' This is a rounded-up division; for example, 7 boxes in 3 columns give 3 per column.
        PerCol = Group.Controls.Count \ Cols
        If Group.Controls.Count Mod Cols > 0 Then PerCol += 1

        For Each NC In Group.Controls

            CC += 1

            If NC.Width > MaxW Then MaxW = NC.Width

            'MOVE THE CB DOWN
            NC.Left = Offs2
            NC.Top = Offs1

            ' After PerCol boxes, the next column starts right of the widest box so far plus 1,
            ' back at top 15.
            If CC = PerCol Then 'New column needed
                'New left position
                Offs2 += MaxW + 1
                Offs1 = 15
                CC = 0
                PrevW = MaxW
                MaxW = 0
                I += 1
            Else
                'New top position
                Offs2 = NC.Left
                Offs1 = NC.Top + NC.Height
            End If

            If NC.Height < MaxH Then
                MaxH = NC.Height
            End If

            If NC.Top + NC.Height > TrueTop Then
                TrueTop = NC.Top + NC.Height
            End If


        Next

        Group.Height = TrueTop + 2
        ' When the last box closed a column, MaxW was reset to 0, so that column's saved width
        ' PrevW is used.
        Group.Width = NC.Left + IIf(MaxW = 0, PrevW, MaxW) + 2
        Columns = Cols

    End Sub


    ''' <summary>
    ''' Ticked boxes are OR-ed together; for example, [A] and [B] ticked give "([A] &lt;&gt; 0 or
    ''' [B] &lt;&gt; 0)", and nothing ticked gives "".
    ''' </summary>
    Public Function GetCriteria() As String
        Dim CB As CheckBox
        Dim Q As String = ""

        For Each CB In Group.Controls
            If CB.Checked Then Q += CB.Tag & " <> 0 or "
        Next

        ' For an exclusive group of at most 3 boxes on a tab below 50, no tick means every box is
        ' included.
        If Group.Controls.Count < 4 And Q = "" And Exclusive And TabId < 50 Then
            For Each CB In Group.Controls
                Q += CB.Tag & " <> 0 or "
            Next
        End If

        If Len(Q) > 0 Then
            ' Removes the trailing " or " before the parentheses are added.
            Q = "(" + Q.Remove(Len(Q) - 4, 4) + ")"
        End If

        Return Q

    End Function

    ''' <summary>
    ''' Builds a SET list with -1 for ticked and 0 for unticked boxes, e.g. "[A] = -1, [B] = 0".
    ''' </summary>
    Public Function GetUpdateCriteria() As String
        Dim CB As CheckBox
        Dim Q As String = ""

        For Each CB In Group.Controls
            If CB.Checked Then
                Q += CB.Tag & " = -1, "
            Else
                Q += CB.Tag & " = 0, "
            End If
        Next

        If Len(Q) > 0 Then
            Q = Q.Remove(Len(Q) - 2, 2)
        End If

        GetUpdateCriteria = Q

    End Function

    ''' <summary>
    ''' Flags lists every Tag and Vals the matching -1 or 0, e.g. "[A], [B]" and "-1,0"; both are
    ''' empty when the group has no boxes.
    ''' </summary>
    Public Sub GetInsertValues(ByRef Flags As String, ByRef Vals As String)

        Dim CB As CheckBox

        Flags = ""
        Vals = ""

        For Each CB In Group.Controls
            If CB.Checked Then
                Flags = Flags + CB.Tag & ", "
                Vals = Vals + "-1,"
            Else
                Flags = Flags + CB.Tag & ", "
                Vals = Vals + "0,"
            End If
        Next

        If Len(Flags) > 0 Then
            Flags = Flags.Remove(Len(Flags) - 2, 2)
            Vals = Vals.Remove(Len(Vals) - 1, 1)
        End If

    End Sub

    ''' <summary>
    ''' Ticks each box whose Tag occurs in C, compared without regard to case. Boxes not found are
    ''' left as they were.
    ''' </summary>
    Public Sub SetCriteria(ByVal C As String)

        Dim CB As CheckBox
        Dim G As String
        Dim Index As Integer

        C = C.ToUpper

        For Each CB In Group.Controls
            G = CB.Tag
            G = G.ToUpper

            ' Only the first occurrence of the Tag is checked.
            Index = InStr(C, G) - 1
            If Index >= 0 Then

                ' A match is taken only when the characters next to it are not letters, so it is
                ' not part of a longer name.
                If Index = 0 And Not Char.IsLetter(C, Index + Len(G)) Then
                    CB.Checked = True
                ElseIf Not (Char.IsLetter(C.Substring(Index - 1, 1)) Or Char.IsLetter(C.Substring(Index + Len(G), 1))) Then
                    CB.Checked = True
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns "" if any box is ticked or if the group has 3 boxes or fewer. Otherwise, e.g. "(([A]
    ''' = 0 and [B] = 0) or (Both_Flag &lt;&gt; 0))".
    ''' </summary>
    Public Function GetExclusiveCriteria() As String

        Dim Q As String

        GetExclusiveCriteria = "(("

        If Group.Controls.Count > 3 Then

            Dim W As CheckBox

            For Each W In Group.Controls
                If Not W.Checked Then
                    GetExclusiveCriteria += W.Tag & " = 0 and "
                Else
                    Return ""
                End If
            Next W

        End If

        Q = GetExclusiveCriteria

        If Len(Q) > 2 Then
            ' Removes the trailing " and " before closing the AND list.
            GetExclusiveCriteria = Q.Substring(0, Len(Q) - 5) & ") or (Both_Flag <> 0))"
        Else
            GetExclusiveCriteria = ""
        End If

    End Function

    ''' <summary>
    ''' Unticks every box. With UndoFlag set, the unticked boxes are first recorded in a fresh
    ''' UndoList.
    ''' </summary>
    Public Sub ClearCriteria(Optional ByVal UndoFlag As Boolean = True)

        Dim CCB As CCB

        If UndoFlag Then
            UndoList.Clear()
        End If

        For Each CCB In List
            If CCB.CB.Checked Then
                CCB.CB.Checked = False
                If UndoFlag Then UndoList.Add(CCB)
            End If
            ' Re-enables a box when its wrapper's Enabled is set but the box itself is disabled.
            If CCB.Enabled And Not CCB.CB.Enabled Then
                CCB.CB.Enabled = True
            End If
        Next CCB

    End Sub

    Public Sub Undo()

        ' Passes False so that clearing keeps the undo list; CheckBoxes then works on it before it
        ' is emptied.
        ClearCriteria(False)
        UndoList.CheckBoxes()
        UndoList.Clear()

    End Sub


    ''' <summary>
    ''' Returns True as soon as any box in the group is ticked.
    ''' </summary>
    Public Function HasOneFlag() As Boolean

        Dim CB As CheckBox

        For Each CB In Group.Controls
            If CB.Checked Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' While the group is enabled, every box is set to F first, so disabling also unticks all
    ''' boxes. A disabled group keeps its ticks.
    ''' </summary>
    Public Sub Enable(ByVal F As Boolean)

        Dim CB As CheckBox

        If Group.Enabled Then
            For Each CB In Group.Controls
                CB.Checked = F
            Next

        End If

        Group.Enabled = F


    End Sub

    ''' <summary>
    ''' The group takes Start, and its boxes are numbered from 0 within it; the return value is the
    ''' index for the next group.
    ''' </summary>
    Public Function SetTabOrder(ByVal Start As Short) As Short

        Dim CB As CheckBox
        Dim Index As Integer = 0

        Group.TabIndex = Start

        For Each CB In Group.Controls
            CB.TabIndex = Index
            Index += 1
        Next

        Return Start + 1

    End Function

End Class
