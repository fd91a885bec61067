Public Class CTabs
	Inherits CollectionBase

	Private TB As CTabControlCustom
	Private Exercises As CExercises
	Private AllTabs As Boolean

	'This sub polls the Tabs to find out which one has Listbox and give it the focus.
	Public Sub LBFocus()
		Dim I As Integer

		'Loop through the tabs to find the one with the Listbox on it.
		For I = 0 To List.Count - 1
			' If no entry matches the selected page's Name, nothing is focused.
			If List.Item(I).TPName = TB.SelectedTab.Name Then
				' Tabs are initialized lazily, so the selected one is initialized before it takes
				' focus.
				If Not List.Item(I).Initialized Then List.Item(I).InitTab()
				List.Item(I).LBFocus()
				Exit Sub
			End If
		Next I
	End Sub

	'Title: IsTab()
	'Purpose: Is the given string the name of a tab?
	Public Function IsTab(ByVal S As String) As Boolean
		Dim I As Integer
		For I = 0 To TB.TabCount - 1
			' This compares the visible Text, not the page Name used by the other lookups.
			If TB.TabPages.Item(I).Text = S Then
				Return True
			End If
		Next I
	End Function

	'Title: CreateTabs()
	'Purpose: Create all of the tabs from the database and give each a unique ID to use and gather program security.
	Private Sub CreateTabs()
		Dim T As CTab
		Dim TCustom As CTabClient
		Dim TFav As CTabFavorite
		Dim TGR As CTabFind
		Dim TInfo1 As CTabInfo
		Dim TInfo3 As CTabInfo3
		Dim TInfo4 As CTabInfo4
		Dim TInfo5 As CTabInfo5
		Dim TProtocol As CTabProtocol
		Dim TTopic As CTabTopic
		Dim Info, Custom As Boolean
		Dim B As Boolean
		Dim SQL As String
		Dim Tabs As New CADORecordset
		Dim Tab As CTabControlCustom.custom_TabPage
		Dim Theraband1 As String
		Dim Theraband2 As String

		TProtocol = Nothing
		Info = False
		Custom = False

		' The control is hidden while pages are added to avoid redrawing after each one; it is
		' shown again only if it was visible before.
		B = TB.Visible
		TB.Visible = False
		SQL = "Select TabId, ProtocolFlag, Name " &
		 "from Tabs " &
		 "where VisibleFlag = True and "
		' An edition checked on the Theraband menu overrides Security.Program. Every branch must
		' end its clause with a space, because "order by" is appended directly.
		If FBase.ABTherabandTabs.Visible And FBase.ABExpertTabs.Checked Then
			SQL += "(ExpertFlag <> 0 or TabId in (33,34,35)) "
		ElseIf FBase.ABTherabandTabs.Visible And FBase.ABExerciseProTabs.Checked Then
			SQL += "(ProFlag <> 0 or TabId in (33,34,35)) "
		ElseIf FBase.ABTherabandTabs.Visible And FBase.ABActiveCareTabs.Checked Then
			SQL += "(ActiveFlag <> 0 or TabId in (33,34,35)) "
		ElseIf Security.Program = "B" Then
			SQL += "TabId in (-15,-14,-13,-11,-16,-7,33,34,35) "
		ElseIf Security.Program = "A" Then
			SQL += "ActiveFlag <> 0 "
		ElseIf Security.Program = "P" Then
			SQL += "ProFlag <> 0 "
			Theraband1 = "Theraband"
			Theraband2 = "False"
			If GetReg(Theraband1, Theraband2) = "True" Then
				SQL += "or (TabId in (-15,-14,-11,33,34,35)) "
			End If
		ElseIf Security.Program = "E" Then
			' This branch opens a parenthesis, and both paths below must close it or the query
			' fails.
			SQL += "(ExpertFlag <> 0  "
			Theraband1 = "Theraband"
			Theraband2 = "False"
			If GetReg(Theraband1, Theraband2) = "True" Then
				SQL += "or TabId = 32) and TabId <> 31 "
			Else
				SQL += ") "
			End If
		ElseIf Security.Program = "T" Then
			SQL += "TherabandFlag <> 0  "
		Else
			' An unrecognised program code shows a message and then ends the whole application.
			MsgBox("Error in tabs.", , Security.Title)
			End
		End If
		' Program "B" uses its own ordering column, so the tab order differs from the other
		' editions.
		If Security.Program = "B" Then
			SQL += "order by TabOrder2"
		Else
			SQL += "order by TabOrder"
		End If
		Tabs.Open(SQL, DB)

		Do While Not Tabs.EOF()
			' Ids not listed here fall through to Case Else, which uses ProtocolFlag to choose
			' between a protocol tab and a plain tab.
			Select Case Tabs.Fields("TabId").Value
				Case CTabId.tFind
					TGR = New CTabFind(CTabId.tFind, TB, Exercises)
					List.Add(TGR)
				Case CTabId.tProtocols,
					 CTabId.tDiscRecord,
					CTabId.tFilter
					TProtocol = New CTabProtocol(Tabs.Fields("TabId").Value, TB, Exercises)
					List.Add(TProtocol)
				Case CTabId.tAll
					T = New CTab(CTabId.tAll, TB, Nothing, Exercises, False)
					List.Add(T)
				Case CTabId.tEdTopics
					' The top topics tab is added only while the "APTA" setting reads "False".
					If GetReg("APTA", "False") = "False" Then
						TTopic = New CTabTopic(CTabId.tEdTopics, TB, Exercises)
						List.Add(TTopic)
					End If
				Case CTabId.tClientHistory
					If AllTabs Then
						TCustom = New CTabClient(TB, Exercises)
						List.Add(TCustom)
					End If
				Case CTabId.tInfo1
					TInfo1 = New CTabInfo(TB, Exercises)
					List.Add(TInfo1)
					Info = True
					Custom = True
				Case CTabId.tTherTopics
					TTopic = New CTabTopic(CTabId.tTherTopics, TB, Exercises)
					List.Add(TTopic)
				Case CTabId.tBLH
					TTopic = New CTabTopic(CTabId.tBLH, TB, Exercises)
					List.Add(TTopic)
				Case CTabId.tInfo3
					If AllTabs Then
						TInfo3 = New CTabInfo3(TB, Exercises)
						List.Add(TInfo3)
						Info = True
						Custom = True
					End If
				Case CTabId.tInfo4
					If AllTabs Then
						TInfo4 = New CTabInfo4(TB, Exercises)
						List.Add(TInfo4)
						Info = True
						Custom = True
					End If
				Case CTabId.tFavorites
					TFav = New CTabFavorite(TB, Exercises)
					List.Add(TFav)
				Case CTabId.tInfo5
					If AllTabs Then
						TInfo5 = New CTabInfo5(TB, Exercises)
						List.Add(TInfo5)
					End If
				Case Else
					' Protocol tabs are created only when AllTabs is set; otherwise the row adds
					' no tab.
					If Tabs.Fields("ProtocolFlag").Value _
					Or Tabs.Fields("TabId").value = -13 Then
						If AllTabs Then
							TProtocol = New CTabProtocol(Tabs.Fields("TabId").Value, TB, Exercises)
							List.Add(TProtocol)
						End If
					Else
						If Tabs.Fields("TabId").Value = 1000 Then
							Info = True
						ElseIf Tabs.Fields("TabId").Value = 1001 Then
							Custom = True
						End If
						T = New CTab(Tabs.Fields("TabId").Value, TB, Nothing, Exercises, True)
						List.Add(T)
					End If
			End Select
			Tabs.MoveNext()
		Loop
		If Not Info And AllTabs And 0 = 1 Then
			Tab = New CTabControlCustom.custom_TabPage
			Tab.Text = "Custom 1"
			Tab.Tag = "Custom"
			TB.TabPages.Add(Tab)
		End If
		If Not Custom And AllTabs And 0 = 1 Then
			Tab = New CTabControlCustom.custom_TabPage
			Tab.Tag = "Custom"
			Tab.Text = "Custom 2"
			TB.TabPages.Add(Tab)
		End If
		Tabs.Close()

		'Resize the tabs so that the body code will center.
		If TB.Multiline Then Resize()

		'Populate the List class in CProtocols.
		If (Security.Program = "T" _
		Or Security.Program = "B") _
		And AllTabs Then _
			TProtocol.PopulateList()

		If B Then
			TB.Visible = True
		End If
	End Sub

	Public Sub UpdateExercises(ByRef Exers As CExercises)
		Dim I As Integer
		' The new exercises are kept here so that tabs rebuilt later by RefreshTabs also receive
		' them.
		Exercises = Exers
		For I = 0 To List.Count - 1
			List.Item(I).UpdateExercises(Exers)
		Next I
	End Sub

	Public Sub New(ByRef T As CTabControlCustom, ByRef F As Form, ByRef Exers As CExercises, ByVal ATabs As Boolean)
		TB = T
		AllTabs = ATabs
		Exercises = Exers
		CreateTabs()
	End Sub

	'Title: MoveSearchRow()
	'Purpose: To find out which tab has the Listbox in it and give it the Focus.
	Public Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1)
		Dim I As Integer

		'Loop through the tabs to find the one with the Listbox on it.
		For I = 0 To List.Count - 1
			If List.Item(I).TPName = TB.SelectedTab.Name Then
				List.Item(I).MoveSearchRow(S, Location)
				Exit Sub
			End If
		Next I
	End Sub

	'Title: RefreshTabs()
	'Purpose: If a change is made to a tabs associations, to cause a refresh.
	Public Sub RefreshTabs()
		Dim I As Integer
		Dim B As Boolean

		B = TB.Visible
		If B Then
			TB.Visible = False
		End If

		'Reset the tabs.
		For I = List.Count - 1 To 0 Step -1
			' Pages are disposed from the end so the indexes of the pages still to be visited stay
			' valid while the list shrinks.
			List.Remove(List.Item(I))
			TB.TabPages.Item(I).Dispose()
		Next I
		' This catches any page that has no entry in List, so CreateTabs starts from an empty
		' control.
		For I = TB.TabPages.Count - 1 To 0 Step -1
			TB.TabPages(I).Dispose()
		Next I
		PopulateTabLists()
		CreateTabs()
		' After a rebuild, the saved search tab is reselected, with "Body Area" as the default. An
		' unknown name leaves the selection unchanged.
		SetTab(GetReg("SearchTab", "Body Area"))
		If B Then
			TB.Visible = True
		End If
	End Sub

	'Title: RefreshMenu()
	'Purpose: This is used if there is a change to the DemoFlag.  It causes the bandaid to refresh and show the correct menu.
	Public Sub RefreshMenu()
		Dim I As Integer

		'Loop through the tabs to find which one has the Listbox on it.
		For I = 0 To List.Count - 1
			If List.Item(I).TPName = TB.SelectedTab.Name Then
				If Not List.Item(I).Initialized Then List.Item(I).InitTab()
				List.Item(I).RefreshMenu()
				Exit Sub
			End If
		Next I
	End Sub

	'Title: SetTab(string s)
	'Purpose: This sub is used like a jump to with the tabs.  This will set focus on the tab passed to it through the string.
	Public Sub SetTab(ByVal S As String)
		Dim I As Integer
		For I = 0 To TB.TabPages.Count - 1
			If TB.TabPages.Item(I).Text = S Then
				TB.SelectedIndex = I
				Exit Sub
			End If
		Next I
	End Sub

	'Title: SetTab(int T)
	'Purpose: This sub is used like a jump to with the tabs.  This will set focus on the tab passed to it through the index.
	Public Sub SetTab(ByVal T As Integer)
		' Any index past the last tab falls back to the first one. The bound used is List.Count,
		' not TabPages.Count.
		If T > List.Count - 1 Then
			TB.SelectedIndex = 0
		Else
			TB.SelectedIndex = T
		End If
	End Sub

	Public Sub MenuChange()
		Dim I As Integer

		'Loop through the tabs to find the one with the Listbox on it.
		For I = 0 To List.Count - 1
			If List.Item(I).TPName = TB.SelectedTab.Name Then
				List.Item(I).MenuChange()
				Exit Sub
			End If
		Next I
	End Sub

	Public Sub Undo()
		Dim I As Integer

		If Not TB.Visible Then Exit Sub

		'Loop through the tabs to find out which one is the active one and do an undo.
		For I = 0 To List.Count - 1
			If List.Item(I).TPName = TB.SelectedTab.Name Then
				List.Item(I).Undo()
				Exit Sub
			End If
		Next I
	End Sub

	'Title: ClearScreen()
	'Purpose: This sub will loop through the tabs and set each to blank.
	Public Sub ClearScreen()
		Dim I As Integer

		'Loop through tabs and close each.
		For I = 0 To List.Count - 1
			' Only initialized tabs are cleared, since the others have not been built yet.
			If List.Item(I).Initialized Then List.Item(I).Clear()
		Next I
	End Sub

	'Title: Resize()
	'Purpose: This sub call the tabs resize to center the body code correctly.
	Public Sub Resize()
		Dim I As Integer

		' The method skips when the control has no usable area, so no tab is sized from a negative
		' rectangle.
		If TB.DisplayRectangle.Width < 0 _
		Or TB.DisplayRectangle.Height < 0 Then
			Exit Sub
		End If

		For I = 0 To List.Count - 1
			List.Item(I).Resize(TB.DisplayRectangle)
		Next I
	End Sub

	'Title: GetAcceptButton()
	'Purpose: Give the active Tab the accept button from the parent form.
	Public Function GetAcceptButton() As Button
		Dim I As Integer

		For I = 0 To List.Count - 1
			If List.Item(I).TPName = TB.SelectedTab.Name Then Return List.Item(I).GetAcceptButton
		Next I
		' Nothing is returned when no tab matches the selected page.
		Return Nothing
	End Function

End Class
