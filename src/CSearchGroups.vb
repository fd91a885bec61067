Option Explicit On

''' <summary>
''' The criteria of one search tab or criteria form: one CSearchGroup per search category of the
''' tab (one CSearchDropDown per category on a tab whose DropDownFlag is set), laid out in rows
''' from the top left of the area given, with the verbs of the single groups combined over all.
''' TabId is the tab's id, or the negative id of a form. The categories are those of the criteria
''' TabCriteria links to the id; an id without TabCriteria rows below 0 shows every category.
''' </summary>
Public Class CSearchGroups
    Private Groups As New List(Of CSearchGroup)
    Private DropDowns As New List(Of CSearchDropDown)
    Private CategoryIds As New List(Of Short)          'Category of each group, same order
    Private MinWidths As New List(Of Integer)          'Width each group had when built (fits its caption)
    Private TabId As Short
    Private AreaLeft, AreaTop, AreaWidth, AreaHeight As Integer
    Private TabCriteria As String = ""                 'Tabs.Criteria and Tabs.ExclusiveCriteria of the tab
    Private TabExclusive As String = ""
    Private _boxSearch As Boolean = True

    ''' <summary>
    ''' True when the criteria are check-box groups, False on a drop-down tab.
    ''' </summary>
    Public ReadOnly Property BoxSearch() As Boolean
        Get
            Return _boxSearch
        End Get
    End Property

    ''' <summary>
    ''' The bottom of the lowest group, or the top of the area when there is none.
    ''' </summary>
    Public ReadOnly Property Height() As Integer
        Get
            Return GetHeight(Integer.MinValue, Integer.MaxValue)
        End Get
    End Property

    Public Sub New(ByVal TId As Short, ByVal Parent As Control, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer)
        Dim DR As DataRow
        Dim G As CSearchGroup
        Dim D As CSearchDropDown

        TabId = TId
        AreaLeft = X
        AreaTop = Y
        AreaWidth = W
        AreaHeight = H

        ' The tab's own filter and exclusions are kept for GetSearchCriteria.
        For Each DR In DsTabs.DataTable.Select("TabId = " & TabId)
            If Not IsDBNull(DR("Criteria")) Then TabCriteria = Trim(DR("Criteria"))
            If Not IsDBNull(DR("ExclusiveCriteria")) Then TabExclusive = Trim(DR("ExclusiveCriteria"))
            ' CSearchDropDown lists only the criteria TabCriteria gives a tab, so drop-downs
            ' are for tab pages of tabs from the Tabs table.
            If TypeOf Parent Is TabPage And TabId > -1 Then
                _boxSearch = IsDBNull(DR("DropDownFlag")) OrElse Not CBool(DR("DropDownFlag"))
            End If
        Next

        For Each CategoryId As Short In Categories(TabId)
            If Not _boxSearch Then
                D = New CSearchDropDown(CategoryId, TabId, 1, X, Y, CType(Parent, TabPage))
                Parent.Controls.Add(D.Label)
                Parent.Controls.Add(D.DropDown)
                DropDowns.Add(D)
            Else
                If TypeOf Parent Is TabPage Then
                    G = New CSearchGroup(CategoryId, TabId, 1, X, Y, CType(Parent, TabPage), Me)
                Else
                    G = New CSearchGroup(CategoryId, TabId, 1, X, Y, CType(Parent, Form), Me)
                End If
                If G.Group.Controls.Count = 0 Then G.Group.Visible = False
                Parent.Controls.Add(G.Group)
                Groups.Add(G)
                CategoryIds.Add(CategoryId)
                MinWidths.Add(G.Group.Width)
            End If
        Next

        Arrange(AreaWidth, False)
    End Sub

    ''' <summary>
    ''' The categories shown for an id, in the order of DsSearchCategory. A category shows only if
    ''' it has criteria for the id, because CSearchGroup cannot size an empty group. A tab id
    ''' (0 and up) without TabCriteria rows gets none.
    ''' </summary>
    Private Function Categories(ByVal TId As Short) As List(Of Short)
        Dim Ids As New List(Of Short)
        Dim DR As DataRow
        Dim Q As String = ""

        For Each DR In DsTabCriteria.DataTable.Select("TabId = " & TId)
            Q = Q & DR("CriteriaId") & ", "
        Next
        If Q = "" And TId > -1 Then Return Ids
        If Q <> "" Then Q = " and CriteriaId in (" & Q.Substring(0, Len(Q) - 2) & ")"

        For Each DR In DsSearchCategory.DataTable.Rows
            If DsSearchCriteria.DataTable.Select("CategoryId = " & DR("CategoryId") & Q).Length > 0 Then
                Ids.Add(DR("CategoryId"))
            End If
        Next
        Return Ids
    End Function

    ''' <summary>
    ''' A group of a single box is hidden by CSearchGroup, and an empty one (all its criteria
    ''' left out for the edition or the id) is hidden here, so neither takes a place.
    ''' </summary>
    Private Function Shown(ByVal G As CSearchGroup) As Boolean
        Return G.Group.Controls.Count > 1
    End Function

    ''' <summary>
    ''' Lays the groups out in rows, each group in as many columns as keeps it within a limit that
    ''' starts at half the area's height and shrinks until all rows fit in the area.
    ''' </summary>
    Private Sub Arrange(ByVal W As Integer, ByVal CenterRows As Boolean)
        Dim MaxH As Integer = AreaHeight \ 2

        Do While Flow(W, MaxH, CenterRows) > AreaTop + AreaHeight And MaxH > 60
            MaxH -= 20
        Loop
    End Sub

    ''' <summary>
    ''' Places the groups (or drop-downs) left to right from the area's top left, starting a new
    ''' row when the next one would pass the width W; with CenterRows each row is centred in W.
    ''' Returns the bottom of the last row.
    ''' </summary>
    Private Function Flow(ByVal W As Integer, ByVal MaxH As Integer, ByVal CenterRows As Boolean) As Integer
        Dim X As Integer = AreaLeft
        Dim Y As Integer = AreaTop
        Dim RowH As Integer = 0
        Dim Row As New List(Of Control)
        Dim C As Control
        Dim I, Cols As Integer
        Dim Items As New List(Of Control())

        For I = 0 To Groups.Count - 1
            If Shown(Groups(I)) Then
                Cols = 1
                Groups(I).Resize(Cols)
                Do While Groups(I).Group.Height > MaxH And Cols < Groups(I).Group.Controls.Count
                    Cols += 1
                    Groups(I).Resize(Cols)
                Loop
                If Groups(I).Group.Width < MinWidths(I) Then Groups(I).Group.Width = MinWidths(I)
                Items.Add(New Control() {Groups(I).Group})
            End If
        Next
        For Each D As CSearchDropDown In DropDowns
            Items.Add(New Control() {D.Label, D.DropDown})
        Next

        For Each Item As Control() In Items
            Dim IW As Integer = Item(Item.Length - 1).Right - Item(0).Left
            If X > AreaLeft And X + IW > AreaLeft + W Then
                If CenterRows Then CenterRow(Row, X, W)
                Row.Clear()
                X = AreaLeft
                Y += RowH + 1
                RowH = 0
            End If
            ' The pieces keep their places relative to the first (a drop-down's label and combo).
            Dim DX As Integer = X - Item(0).Left
            For Each C In Item
                C.Left += DX
                C.Top = Y
                If C.Height > RowH Then RowH = C.Height
                Row.Add(C)
            Next
            X += IW + 1
        Next
        If CenterRows Then CenterRow(Row, X, W)

        Return Y + RowH
    End Function

    Private Sub CenterRow(ByVal Row As List(Of Control), ByVal RowEnd As Integer, ByVal W As Integer)
        Dim Shift As Integer = (W - (RowEnd - AreaLeft)) \ 2
        If Shift <= 0 Then Exit Sub
        For Each C As Control In Row
            C.Left += Shift
        Next
    End Sub

    ''' <summary>
    ''' Lays the groups out again for a width W, each row centred in it.
    ''' </summary>
    Public Sub Center(ByVal W As Integer)
        Arrange(W, True)
    End Sub

    ''' <summary>
    ''' The bottom of the lowest group that reaches into the columns from L to R, or the top of the
    ''' area when none does; what goes below the groups in those columns starts there.
    ''' </summary>
    Public Function GetHeight(ByVal L As Integer, ByVal R As Integer) As Integer
        Dim Bottom As Integer = AreaTop
        For Each C As Control In Pieces()
            If C.Left <= R And C.Right >= L And C.Bottom > Bottom Then Bottom = C.Bottom
        Next
        Return Bottom
    End Function

    ''' <summary>
    ''' The right edge of the groups, or the left of the area when there is none.
    ''' </summary>
    Public Function GetWidth() As Integer
        Dim Right As Integer = AreaLeft
        For Each C As Control In Pieces()
            If C.Right > Right Then Right = C.Right
        Next
        Return Right
    End Function

    Private Function Pieces() As List(Of Control)
        Dim P As New List(Of Control)
        For Each G As CSearchGroup In Groups
            If Shown(G) Then P.Add(G.Group)
        Next
        For Each D As CSearchDropDown In DropDowns
            P.Add(D.Label)
            P.Add(D.DropDown)
        Next
        Return P
    End Function

    Private Shared Function AndJoin(ByVal S As String, ByVal T As String) As String
        If Len(Trim(T)) = 0 Then Return S
        If Len(S) = 0 Then Return T
        Return S & " and " & T
    End Function

    ''' <summary>
    ''' The checked criteria: within a group any one of them, over the groups all, e.g.
    ''' "([A_Flag] &lt;&gt; 0 or [B_Flag] &lt;&gt; 0) and ([C_Flag] &lt;&gt; 0)". "" when nothing is checked.
    ''' </summary>
    Public Function GetCriteria() As String
        Dim S As String = ""
        For Each G As CSearchGroup In Groups
            S = AndJoin(S, G.GetCriteria())
        Next
        Return S
    End Function

    ''' <summary>
    ''' What a search on the tab asks of an exercise: the checked criteria or drop-down choices,
    ''' and the tab's own Criteria and ExclusiveCriteria from the Tabs table.
    ''' </summary>
    Public Function GetSearchCriteria() As String
        Dim S As String = GetCriteria()
        For Each D As CSearchDropDown In DropDowns
            S = AndJoin(S, Trim(D.GetCriteria()))
        Next
        Return AndJoin(S, TabParts())
    End Function

    Private Function TabParts() As String
        Dim S As String = ""
        If Len(TabCriteria) > 0 Then S = "(" & TabCriteria & ")"
        If Len(TabExclusive) > 0 Then S = AndJoin(S, "(" & TabExclusive & ")")
        Return S
    End Function

    ''' <summary>
    ''' The exclusions of the exclusive groups with nothing checked, joined with "and".
    ''' </summary>
    Public Function GetExclusiveCriteria() As String
        Dim S As String = ""
        For Each G As CSearchGroup In Groups
            If G.Exclusive Then S = AndJoin(S, G.GetExclusiveCriteria())
        Next
        Return S
    End Function

    ''' <summary>
    ''' "[A_Flag] = -1, [B_Flag] = 0, ..." for the first half of the groups (FirstHalf) or the rest,
    ''' so that an exercise's flags are written in two updates.
    ''' </summary>
    Public Function GetHalfUpdateCriteria(ByVal FirstHalf As Boolean) As String
        Dim S As String = ""
        Dim Half As Integer = (Groups.Count + 1) \ 2
        Dim U As String
        For I As Integer = 0 To Groups.Count - 1
            If (I < Half) = FirstHalf Then
                U = Groups(I).GetUpdateCriteria()
                If Len(U) > 0 Then S = IIf(Len(S) > 0, S & ", ", "") & U
            End If
        Next
        Return S
    End Function

    ''' <summary>
    ''' Every box's column into Flags ("[A_Flag], [B_Flag]") and its value into Vals ("-1,0"), in
    ''' the same order.
    ''' </summary>
    Public Sub GetInsertValues(ByRef Flags As String, ByRef Vals As String)
        Dim F As String = "", V As String = ""
        Flags = ""
        Vals = ""
        For Each G As CSearchGroup In Groups
            G.GetInsertValues(F, V)
            If Len(F) > 0 Then
                Flags = IIf(Len(Flags) > 0, Flags & ", ", "") & F
                Vals = IIf(Len(Vals) > 0, Vals & ",", "") & V
            End If
        Next
    End Sub

    Public Sub SetCriteria(ByVal C As String)
        For Each G As CSearchGroup In Groups
            G.SetCriteria(C)
        Next
    End Sub

    Public Sub ClearCriteria()
        For Each G As CSearchGroup In Groups
            G.ClearCriteria()
        Next
        For Each D As CSearchDropDown In DropDowns
            D.ClearCriteria()
        Next
    End Sub

    Public Sub Undo()
        For Each G As CSearchGroup In Groups
            G.Undo()
        Next
        For Each D As CSearchDropDown In DropDowns
            D.Undo()
        Next
    End Sub

    Public Function HasOneFlag() As Boolean
        For Each G As CSearchGroup In Groups
            If G.HasOneFlag() Then Return True
        Next
        For Each D As CSearchDropDown In DropDowns
            If D.HasOneFlag() Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' False when the Exercise Type group is shown and nothing in it is checked.
    ''' </summary>
    Public Function HasTypeFlag() As Boolean
        For Each G As CSearchGroup In Groups
            If G.Group.Name = "GExerciseType" Then Return G.HasOneFlag()
        Next
        Return True
    End Function

    ''' <summary>
    ''' Enables or disables (and clears) the groups whose category tab TId does not show, e.g. the
    ''' protocol tab's when a tab is made a protocol tab.
    ''' </summary>
    Public Sub Enable(ByVal TId As Short, ByVal F As Boolean)
        Dim Keep As List(Of Short) = Categories(TId)
        For I As Integer = 0 To Groups.Count - 1
            If Not Keep.Contains(CategoryIds(I)) Then Groups(I).Enable(F)
        Next
    End Sub

    ''' <summary>
    ''' Marks the group captioned Caption (e.g. "Body Area:") as required with a red star after
    ''' the caption.
    ''' </summary>
    Public Sub SetStar(ByVal Caption As String, ByVal F As Form)
        Dim L As Label
        For Each G As CSearchGroup In Groups
            If G.Group.Text = Caption Then
                L = New Label
                L.Text = "*"
                L.ForeColor = Color.Red
                L.AutoSize = True
                L.Left = G.Group.Left + TextRenderer.MeasureText(Caption, G.Group.Font).Width + 6
                L.Top = G.Group.Top - 2
                F.Controls.Add(L)
                L.BringToFront()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Numbers the groups in tab order from Start.
    ''' </summary>
    Public Sub SetTabOrder(ByVal Start As Short)
        For Each G As CSearchGroup In Groups
            Start = G.SetTabOrder(Start)
        Next
    End Sub

    ''' <summary>
    ''' Called by each group's boxes when the SmartSearch setting is on: every group keeps enabled
    ''' only the boxes that still find exercises together with what is checked in the other groups
    ''' and the tab's own criteria.
    ''' </summary>
    Public Sub SmartSearch()
        Dim C As String
        For Each G As CSearchGroup In Groups
            C = TabParts()
            For Each O As CSearchGroup In Groups
                If O IsNot G Then C = AndJoin(C, O.GetCriteria())
            Next
            G.SmartSearch(C)
        Next
    End Sub
End Class
