' Keeps one client's ordered list that mixes exercise items and topic items, plus the header
' values that go with it. Exercises stay grouped ahead of topics: AddExercise inserts before the
' first topic, and Reorder sorts items into warm-up, main, cool-down and topic groups. SaveHistory
' writes the header row and then has each item save itself under the same new key and shared
' transaction. GetHistory reads them back through AddTopic and AddExercise, so loading follows the
' same ordering rules. The remaining members fill a ListBox with matching indices, ask for
' weights, export or print topics, and check demo limits.
Imports Selvotro.BioHazCodes
Imports System.Globalization
Imports System.IO
Public Class CExercises
    Inherits CollectionBase
    Implements ICloneable

    Public Last_Name As String
    Public Practitioner_Name As String
    ''' <summary>
    ''' Nothing on a Guid structure is Guid.Empty, which SaveHistory stores as SQL null.
    ''' </summary>
    Public ClientGuid As System.Guid = Nothing
    Public History_Key As Integer
    Public Language As Short
    Public Comment As String
    Public ChartComment As String
    Public GridStart As DateTime
    Public GridDays As Short
    Public Office_Code As String
    ''' <summary>
    ''' Starts as a single space. SaveHistory also writes a single space when Email is empty, so a
    ''' blank address never reaches the database as an empty string.
    ''' </summary>
    Public Email As String = " "
    Public ClientId As Short = 0

    ''' <summary>
    ''' Default indexed property: counts items of either kind whose Program equals the given code,
    ''' read through late binding on each item.
    ''' </summary>
    Default Public ReadOnly Property CountType(ByVal ExType As String) As Long
        Get
            Dim i As Integer, Count As Long

            Count = 0
            For i = 0 To List.Count - 1
                If List.Item(i).Program = ExType Then Count = Count + 1
            Next

            Return Count

        End Get
    End Property
    ''' <summary>
    ''' Adds up only the exercises' own CalcTime results; topics add nothing. Total starts at the
    ''' Long default of 0, so an empty list returns 0.
    ''' </summary>
    Public Function CalcTime() As Long
        Dim Total As Long
        Dim i As Integer

        For i = 0 To List.Count - 1
            If IsExercise(i) Then Total += GetExercise(i).CalcTime()
        Next
        Return Total
    End Function
    ''' <summary>
    ''' Copies every header field, then fills the new list with each item's own Clone result, in the
    ''' same order.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim New_Exs As New CExercises
        Dim X As Integer

        New_Exs.Last_Name = Last_Name
        New_Exs.Practitioner_Name = Practitioner_Name
        New_Exs.History_Key = History_Key
        New_Exs.Language = Language
        New_Exs.Comment = Comment
        New_Exs.ChartComment = ChartComment
        New_Exs.GridStart = GridStart
        New_Exs.GridDays = GridDays
        New_Exs.Office_Code = Office_Code
        New_Exs.Email = Email
        New_Exs.ClientId = ClientId
        New_Exs.ClientGuid = ClientGuid
        For X = 0 To List.Count - 1
            New_Exs.List.Add(List.Item(X).Clone)
        Next

        Return New_Exs
    End Function
    ''' <summary>
    ''' Resets the client text fields and ClientId, then empties the list. Language, GridStart,
    ''' GridDays, Office_Code and ClientGuid keep their values.
    ''' </summary>
    Public Sub ClearData()
        Last_Name = ""
        Practitioner_Name = ""
        History_Key = 0
        Comment = ""
        ChartComment = ""
        Email = ""
        ClientId = 0
        Clear()
    End Sub
    ''' <summary>
    ''' Scans for the first topic and inserts there, so a new exercise lands after the existing
    ''' exercises and ahead of all topics. Example: for [Ex, Ex, Topic] the scan stops at 2; for a
    ''' list with no topic nNum reaches List.Count and the item is appended. No Reorder is run.
    ''' </summary>
    Public Function AddExercise(ByVal ExNum As Short, ByVal ExCode As String, Optional CommonName As Boolean = False, Optional ByVal ProtNum As Short = -1) As CExercise
        Dim nNum As Integer
        Dim nEx As CExercise

        nNum = 0
        Do Until nNum = List.Count
            If IsTopic(nNum) Then Exit Do
            nNum += 1
        Loop

        nEx = New CExercise(ExNum, ExCode, CommonName)
        nEx.ProtNum = ProtNum
        List.Insert(nNum, nEx)

        Return nEx

    End Function
    ''' <summary>
    ''' Inserts at Loc with no reordering. Loc must be from 0 to List.Count, or the list's Insert
    ''' throws.
    ''' </summary>
    Public Sub InsertExercise(ByRef Ex As CExercise, ByVal Loc As Short)
        List.Insert(Loc, Ex)
    End Sub
    ''' <summary>
    ''' Builds the exercise the same way as AddExercise but places it at Loc exactly, even after
    ''' topics, and does not reorder.
    ''' </summary>
    Public Function InsertExercise(ByVal ExNum As Short, ByVal ExCode As String, ByVal Loc As Short, CommonName As Boolean, Optional ByVal ProtNum As Short = -1) As CExercise
        Dim Ex As CExercise

        Ex = New CExercise(ExNum, ExCode, CommonName)
        Ex.ProtNum = ProtNum
        List.Insert(Loc, Ex)

        Return Ex
    End Function
    ''' <summary>
    ''' Appends and then calls Reorder, so the topic ends up in the topic group after all warm-up,
    ''' main and cool-down exercises.
    ''' </summary>
    Public Function AddTopic(ByVal TNum As Short) As CTopic
        Dim nTop As CTopic

        nTop = New CTopic(TNum)

        List.Insert(List.Count, nTop)
        Reorder()
        Return nTop
    End Function
    ''' <summary>
    ''' Reorder runs after the insert, so Loc only fixes the topic's place relative to the other
    ''' topics.
    ''' </summary>
    Public Function InsertTopic(ByVal TNum As Short, ByVal Loc As Short) As CTopic
        Dim nTop As CTopic

        nTop = New CTopic(TNum)
        List.Insert(Loc, nTop)
        Reorder()
        Return nTop
    End Function
    ''' <summary>
    ''' Passes the flag to every item's GetFromDB through late binding, topics and exercises alike.
    ''' </summary>
    Public Sub GetFromDB(ByVal Overwrite As Boolean)
        Dim Item As Object

        For Each Item In Me.List
            Item.GetFromDB(Overwrite)
        Next

    End Sub
    ''' <summary>
    ''' Compares each item with every later one. Exercises match on Exercise_Counter and
    ''' Exercise_Code; topics match on TextNumber; an exercise and a topic never match. The earlier
    ''' copy is kept. After a removal Y is not advanced, because the next item has shifted into slot
    ''' Y. Declining the prompt keeps that copy and moves on.
    ''' </summary>
    Public Sub RemoveDupExercises(ByVal Prompt As Boolean, Optional ByVal LB As ListBox = Nothing)
        Dim X As Integer
        Dim Y As Integer
        Dim Removed As Boolean

        X = 0
        Removed = False
        ' Re-evaluated after each removal, so the shrinking Count bounds both loops.
        Do While X < List.Count - 1
            Y = X + 1
            Do While Y < List.Count
                If IsExercise(X) And IsExercise(Y) Then
                    If List.Item(X).Exercise_Counter = List.Item(Y).Exercise_Counter And List.Item(X).Exercise_Code = List.Item(Y).Exercise_Code Then
                        If Prompt = False Then
                            List.RemoveAt(Y)
                            Removed = True
                        Else
                            If MsgBoxResult.Yes = MsgBox(List.Item(X).Exercise_Description & " is a duplicate exercise. Remove?", MsgBoxStyle.YesNo, Security.Title) Then
                                List.RemoveAt(Y)
                                Removed = True
                            Else
                                Y += 1
                            End If
                        End If
                    Else
                        Y += 1
                    End If
                ElseIf IsTopic(X) And IsTopic(Y) Then
                    If List.Item(X).TextNumber = List.Item(Y).TextNumber Then
                        If Prompt = False Then
                            List.RemoveAt(Y)
                            Removed = True
                        Else
                            If MsgBoxResult.Yes = MsgBox(List.Item(X).Description & " is a duplicate topic. Remove?", MsgBoxStyle.YesNo, Security.Title) Then
                                List.RemoveAt(Y)
                                Removed = True
                            Else
                                Y += 1
                            End If
                        End If
                    Else
                        Y += 1
                    End If
                Else
                    Y += 1
                End If
            Loop
            X += 1
        Loop

        ' One summary message and a single ListBox refresh cover all removals.
        If Removed Then
            MsgBox("Duplicate exercises/topics removed from list.", MsgBoxStyle.OkOnly, Security.Title)
            If LB IsNot Nothing Then Call RepopulateLB(LB)
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the box with one line per list item, so ListBox index X always matches list index
    ''' X. This lets Items.Item(X) address the line just added for the prefix.
    ''' </summary>
    Public Sub RepopulateLB(ByVal LB As ListBox)
        Dim X As Integer
        Dim P As Integer

        P = LB.SelectedIndex
        LB.Items.Clear()
        For X = 0 To List.Count - 1
            If IsExercise(X) Then
                ' Loads the exercise's data on demand when its description is still empty, with
                ' Overwrite False.
                If GetExercise(X).Exercise_Description = "" Then GetExercise(X).GetFromDB(False)
                LB.Items.Add(GetExercise(X).ExerciseName)
            Else
                LB.Items.Add(GetTopic(X).Description)
            End If
            If GetProgram(X) = "U" Then
                LB.Items.Item(X) = "Warm Up - " & LB.Items.Item(X)
            ElseIf GetProgram(X) = "C" Then
                LB.Items.Item(X) = "Cool Down - " & LB.Items.Item(X)
            End If
        Next
        ' Keeps the old selection when that row still exists. Otherwise selection is cleared to
        ' -1, for example after duplicates were removed from the end.
        If P >= LB.Items.Count Then P = -1
        LB.SelectedIndex = P

    End Sub
    ''' <summary>
    ''' Returns Nothing for topics and for indices outside the list, because IsExercise checks both.
    ''' </summary>
    Public Function GetExercise(ByVal Index As Short) As CExercise


        If IsExercise(Index) Then
            Return List.Item(Index)
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Returns the item with no type check. This class calls it only where IsTopic held or
    ''' IsExercise failed.
    ''' </summary>
    Public Function GetTopic(ByVal index As Short) As CTopic


        Return List.Item(index)

    End Function
    ''' <summary>
    ''' For each qualified exercise without pyramids, reuses the weight already given for the same
    ''' Weight_Code, or asks for one. LastWeight holds (Weight_Code, list index) pairs; an index is
    ''' stored as a string and converted back by late binding when the list is read. Returns False
    ''' as soon as the dialog answer starts with "C", with later items untouched; otherwise returns
    ''' True.
    ''' </summary>
    Public Function GetUseInfo() As Boolean
        Dim X As Integer
        Dim Found As Boolean
        Dim LastWeight(,) As String
        Dim Y As Integer
        Dim Fm As FmMsg
        Dim LastAnswer As String
        Dim Z As Integer

        Y = 0
        X = 0
        ReDim LastWeight(60, 2)
        For Z = 0 To List.Count - 1
            If IsExercise(Z) = True AndAlso (List.Item(Z).Qualifier = True And Not List.Item(Z).HasPyramids) Then
                X = 0
                Found = False
                Do While X < Y
                    If List.Item(Z).Weight_Code = LastWeight(X, 0) Then
                        List.Item(Z).Weight = List.Item(LastWeight(X, 1)).Weight
                        List.Item(Z).Weight_Units = List.Item(LastWeight(X, 1)).Weight_Units
                        ' A blank copied weight is stored as a single space rather than an empty
                        ' string.
                        If List.Item(Z).Weight = "" Then List.Item(Z).Weight = " "
                        Found = True
                    End If
                    X += 1
                Loop
                If Not Found Then
                    Fm = New FmMsg

                    Fm.MsgDescription = List.Item(Z).Exercise_Description
                    Fm.MsgCode = List.Item(Z).Weight_Code
                    Fm.Weight = List.Item(Z).Weight
                    Fm.ShowDialog()
                    LastAnswer = Fm.msgAnswer
                    ' The first character of msgAnswer is the action code. The rest is the weight:
                    ' "A10" sets Weight to "10".
                    If Left(LastAnswer, 1) = "C" Then Fm.Dispose() : Return False
                    ' Only "A" answers are remembered as the source for later exercises with the
                    ' same code, up to 60 codes. Entries are added only when no match was found,
                    ' so each code appears at most once.
                    If Left(LastAnswer, 1) = "A" And Y < 60 Then
                        Y += 1
                        LastWeight(Y - 1, 0) = List.Item(Z).Weight_Code
                        LastWeight(Y - 1, 1) = Z
                    End If
                    List.Item(Z).Weight = Right(LastAnswer, Len(LastAnswer) - 1)
                    List.Item(Z).Weight_Units = Fm.Weight_Units
                    Fm.Dispose()
                End If
            End If
        Next

        Return True

    End Function
    ''' <summary>
    ''' Bounds-checks first, then compares the last nine characters of the item's full runtime type
    ''' name with "CExercise".
    ''' </summary>
    Public Function IsExercise(ByVal ExNum As Short) As Boolean
        Dim Answer As String

        If ExNum >= List.Count Or ExNum < 0 Then Return False

        Answer = List.Item(ExNum).GetType.ToString
        Answer = Answer.Substring(Len(Answer) - 9, 9)

        If Answer = "CExercise" Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Same test as IsExercise using the six-character suffix "CTopic". An out-of-range index
    ''' returns False.
    ''' </summary>
    Public Function IsTopic(ByVal Num As Short) As Boolean
        Dim Answer As String

        If Num >= List.Count Or Num < 0 Then Return False
        Answer = List.Item(Num).GetType.ToString
        Answer = Answer.Substring(Len(Answer) - 6, 6)
        If Answer = "CTopic" Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Swaps the item with the next one by inserting a second reference two slots ahead and then
    ''' removing the original. Example: [A,B,C], MoveDown(0) gives [A,B,A,C] and then [B,A,C]. ExNum
    ''' must not be the last index.
    ''' </summary>
    Public Sub MoveDown(ByVal ExNum As Short)

        List.Insert(ExNum + 2, List.Item(ExNum))
        List.RemoveAt(ExNum)

    End Sub
    ''' <summary>
    ''' Mirror of MoveDown. For [A,B,C], MoveUp(1) inserts B at 0 to give [B,A,B,C], then removes
    ''' slot 2 to give [B,A,C]. ExNum must be at least 1.
    ''' </summary>
    Public Sub MoveUp(ByVal ExNum As Short)

        List.Insert(ExNum - 1, List.Item(ExNum))
        List.RemoveAt(ExNum + 1)

    End Sub
    ''' <summary>
    ''' True when no exercise follows ExNum. Topics after it are skipped, so the last exercise
    ''' before the topic block counts as last.
    ''' </summary>
    Public Function IsLastExercise(ByVal ExNum As Short) As Boolean

        ExNum = ExNum + 1
        Do While ExNum < List.Count And IsExercise(ExNum) = False
            ExNum = ExNum + 1
        Loop

        If ExNum >= List.Count Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Makes four passes over the whole list for the program codes U, M, C and then T. Each match
    ''' is moved to Pos, the end of the sorted prefix. Topics are taken in the T pass whatever their
    ''' own Program value. Items matching no pass stay after the sorted prefix. Order within a group
    ''' is kept.
    ''' </summary>
    Public Sub Reorder()
        Dim Pos As Integer
        Dim Count As Integer
        Dim Find As String
        Dim X As Integer

        Pos = 0
        For X = 0 To 3
            Find = "UMCT".Substring(X, 1)
            Count = 0
            Do
                If IsExercise(Count) Then
                    If GetExercise(Count).Program = Find Then
                        ' Pos never exceeds Count, so the insert shifts the original to Count+1.
                        ' Removing it there leaves the next unexamined item at Count+1, which the
                        ' increment below reaches. Example: [M1,T1,U1,C1] becomes [U1,M1,C1,T1].
                        List.Insert(Pos, List.Item(Count))
                        List.RemoveAt(Count + 1)
                        Pos += 1
                    End If
                ElseIf IsTopic(Count) Then
                    If "T" = Find Then
                        List.Insert(Pos, List.Item(Count))
                        List.RemoveAt(Count + 1)
                        Pos += 1
                    End If
                End If
                Count += 1
            Loop Until Count = List.Count

        Next

    End Sub
    ''' <summary>
    ''' Returns "" for an index that is neither an exercise nor a topic, including any index outside
    ''' the list.
    ''' </summary>
    Public Function GetProgram(ByVal ExNum As Short) As String
        If IsExercise(ExNum) Then
            Return GetExercise(ExNum).Program
        ElseIf IsTopic(ExNum) Then
            Return GetTopic(ExNum).Program
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' The new key is the highest History_Key plus one, or 1 for an empty table. Dates are written
    ''' in en-US MM/dd/yyyy form between # delimiters, so the text does not depend on the machine's
    ''' culture. Returns 0 if the header insert or the commit fails. Otherwise it returns MX + 1,
    ''' one more than the key just used: a table whose highest key is 41 gets a row with key 42, and
    ''' the method returns 43.
    ''' </summary>
    Public Function SaveHistory(PrintBlank As Boolean) As Long
        Dim Ds As New CADORecordset
        Dim SList As String
        Dim MX As Integer
        Dim I As Short

        SList = "Select max(History_Key) from History"
        Ds.Open(SList, DB)
        If IsDBNull(Ds.Fields(0).Value) Then
            MX = 1
        Else
            MX = Ds.Fields(0).Value + 1
        End If
        Ds.Close()

        ' The header row, every item row and any video rows share this one transaction, so they
        ' commit together.
        DTrans = DB.BeginTransaction()
        Try
            SList = "Insert Into History (Last_Name, Practitioner_Name, History_Key, [Date], [Language], [Comment], "
            SList = SList & "ChartComment, GridStart, GridDays, Office_Code, [Email], ClientId, ClientGuid, Inactive) "
            SList = SList & "Values ('" & DBQuote(Me.Last_Name) & "', '" & DBQuote(Practitioner_Name) & "', " & MX.ToString & ", #"
            SList = SList & Now.ToString("MM/dd/yyyy", CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, "
            SList = SList & Language.ToString & ", '" & DBQuote(Comment) & "', '"
            ' An empty ChartComment is written as a single space.
            SList = SList & IIf(ChartComment = "", " ", DBQuote(ChartComment)) & "', #"
            SList = SList & GridStart.ToString("MM/dd/yyyy", CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, "
            SList = SList & GridDays.ToString & ", '" & DBQuote(Office_Code) & "', '"
            SList = SList & IIf(Len(Email) = 0, " ", DBQuote(Email)) & "', " & ClientId.ToString & ", "
            ' An empty Guid is stored as SQL null rather than as a string of zeros.
            If ClientGuid.Equals(Guid.Empty) Then
                SList = SList & "null, "
            Else
                SList = SList & "'" & ClientGuid.ToString & "', "
            End If
            SList = SList & "False) "
            DC.Execute(SList, DTrans)
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            WriteEvent("CExercises.SaveHistory: " & ex.Message)
            MsgBox("Error in Save History - " & ex.Message, MsgBoxStyle.OkOnly, Security.Title)
            ' Rolls back before returning 0, so no item rows are saved for a header that failed.
            DTrans.Rollback()
            Return 0
        End Try

        For I = 0 To List.Count - 1
            If IsExercise(I) Then
                ' Each item receives the key, the PrintBlank flag and its list position I, so the
                ' saved position follows the current list order.
                GetExercise(I).SaveHistory(MX, PrintBlank, I, DTrans)
            Else
                GetTopic(I).SaveHistory(MX, PrintBlank, I, DTrans)
            End If
        Next I

        If GlobalVideo Then
            System.Threading.Thread.Sleep(1000)
            If MsgBox("Do you want to save the exercises to the video list?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.Yes Then

                For I = 0 To List.Count - 1
                    If IsExercise(I) Then
                        SList = "Insert into ExerciseVideo (Exercise_Counter, CreateDate) Values ("
                        SList = SList & GetExercise(I).Exercise_Counter.ToString & ", #" & Now.ToString("MM/dd/yyyy", CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#)"
                        DC.Execute(SList, DTrans)
                    End If
                Next

            End If
        End If

        Try
            DTrans.Commit()
        Catch ex As Exception
            WriteEvent("CExercises.SaveHistory: " & ex.Message)
            MsgBox("Error in Save History - " & ex.Message, MsgBoxStyle.OkOnly, Security.Title)
            Return 0
        End Try

        Return MX + 1
    End Function
    ''' <summary>
    ''' Appends the saved items to whatever the list already holds; it does not clear first.
    ''' ClientId, ClientGuid and History_Key are not read back.
    ''' </summary>
    Public Sub GetHistory(ByVal Key As Integer)
        Dim Ds As New CADORecordset
        Dim NewTopic As CTopic
        Dim NewExercise As CExercise
        Dim SList As String

        SList = "Select Last_Name, Practitioner_Name, [Language], Comment, ChartComment, "
        SList = SList & "GridStart, GridDays, Office_Code, Email, [Date] from History where History_Key = "
        SList = SList & Key
        Ds.Open(SList, DB)
        Last_Name = Ds.Fields("Last_Name").Value
        Practitioner_Name = Ds.Fields("Practitioner_Name").Value
        Language = Ds.Fields("Language").Value
        Comment = IIf(IsDBNull(Ds.Fields("Comment").Value), "", Ds.Fields("Comment").Value)
        ChartComment = Ds.Fields("ChartComment").Value
        ' Older rows without GridStart fall back to the history row's Date.
        GridStart = IIf(IsDBNull(Ds.Fields("GridStart").Value), Ds.Fields("Date").Value, Ds.Fields("GridStart").Value)
        GridDays = Ds.Fields("GridDays").Value
        Office_Code = Ds.Fields("Office_Code").Value
        Email = IIf(PIC.IsEmpty(Ds.Fields("Email").Value), "", Ds.Fields("Email").Value)
        Ds.Close()

        SList = "Select Exercise_Counter, Exercise_Code, Standard_Flag, Program from History_Detail where History_Key = "
        ' Rows come back grouped by ProgramOrder. AddTopic reorders after each topic, and
        ' AddExercise places exercises ahead of all topics.
        SList = SList & Key & " order by ProgramOrder, Program DESC "
        Ds.Open(SList, DB)
        Do Until Ds.EOF
            ' Standard_Flag marks topic rows; their Exercise_Counter column holds the topic
            ' number.
            If Ds.Fields("Standard_Flag").value = True Then
                NewTopic = AddTopic(Ds.Fields("Exercise_Counter").value)
                NewTopic.GetFromDB(True)
            Else
                NewExercise = AddExercise(Ds.Fields("Exercise_Counter").Value, Ds.Fields("Exercise_Code").Value, False)
                NewExercise.GetDBHistory(Key, Ds.Fields("Program").value)
            End If
            Ds.MoveNext()
        Loop
        Ds.Close()

    End Sub
    ''' <summary>
    ''' Each topic is printed into the same text control, in list order, with False as the first
    ''' Print argument.
    ''' </summary>
    Public Sub PrintTopics(ByRef Tx As TXTextControl.TextControl)
        Dim X As Integer

        For X = 0 To List.Count - 1
            If IsTopic(X) Then GetTopic(X).Print(False, Tx)
        Next

    End Sub
    ''' <summary>
    ''' The first topic prints straight to FileName. Each later topic prints to Temp.pdf under
    ''' PicPath, and that file's bytes are merged onto the end of the original file, which is
    ''' rewritten in place. With no topics the control is cleared and no file is written.
    ''' </summary>
    Public Sub ExportTopics(ByVal FileName As String, ByVal ShowDialog As Boolean, ByRef TX As TXTextControl.TextControl)
        Dim X As Integer

        Dim Cnt As Integer = 1

        Dim OriginalFileName As String
        OriginalFileName = FileName
        TX.Clear()
        TX.Text = ""

        For X = 0 To List.Count - 1
            If IsTopic(X) Then

                If Cnt > 1 Then FileName = PicPath & "Temp.pdf"
                GetTopic(X).Print(ShowDialog, TX, FileName)

                If Cnt > 1 Then
                    Dim ListOfBytes As New List(Of Byte())
                    ListOfBytes.Add(System.IO.File.ReadAllBytes(OriginalFileName))
                    ListOfBytes.Add(System.IO.File.ReadAllBytes(FileName))
                    System.IO.File.WriteAllBytes(OriginalFileName, CPdfMerger.MergeFiles(ListOfBytes))
                End If
                Cnt += 1

            End If
        Next

    End Sub
    ''' <summary>
    ''' True when an Exercise row with this counter and code exists under the extra filter from
    ''' ModuleSearchCriteria.
    ''' </summary>
    Public Function VerifyExercise(ByVal Num As Short, ByVal Code As String) As Boolean
        Dim ValidCode As Boolean
        Dim Ds As New CADORecordset
        Dim SList As String

        SList = "Select Exercise_Counter from Exercise where Exercise_Counter = " & Num
        SList = SList & " and Exercise_Code = '" & DBQuote(Code) & "' " & ModuleSearchCriteria()
        Ds.Open(SList, DB)
        If Ds.EOF Then
            ValidCode = False
        Else
            ValidCode = True
        End If
        Ds.Close()

        Return ValidCode

    End Function
    ''' <summary>
    ''' Builds plain text for the clipboard. The comment lines appear only when their text is not
    ''' empty after trimming. Each item is followed by a blank line, and exercises add their
    ''' GetPerform(False) text.
    ''' </summary>
    Public Function GetClipboardInfo() As String
        Dim Stuff As String
        Dim X As Integer

        Stuff = "Client Name: " & Last_Name & vbNewLine
        Stuff = Stuff & "Issued By: " & Practitioner_Name & vbNewLine
        If Not PIC.IsEmpty(Trim(Comment)) Then Stuff = Stuff & "Comment: " & Comment & vbNewLine
        If Not PIC.IsEmpty(Trim(ChartComment)) Then Stuff = Stuff & "Chart Comment: " & ChartComment & vbNewLine
        Stuff = Stuff & vbNewLine
        For X = 0 To List.Count - 1
            If IsExercise(X) Then
                Stuff = Stuff & "Exercise: " & GetExercise(X).Exercise_Description & vbNewLine
                Stuff = Stuff & GetExercise(X).GetPerform(False) & vbNewLine
            Else
                Stuff = Stuff & "Topic: " & GetTopic(X).Description & vbNewLine
            End If
            Stuff = Stuff & vbNewLine
        Next

        Return Stuff
    End Function
    ''' <summary>
    ''' Returns at the first topic found; an empty list gives False.
    ''' </summary>
    Public Function HasTopic() As Boolean
        Dim X As Integer

        For X = 0 To List.Count - 1
            If IsTopic(X) Then Return True
        Next

        Return False
    End Function
    Public Function HasExercise() As Boolean
        Dim X As Integer

        For X = 0 To List.Count - 1
            If IsExercise(X) Then Return True
        Next

        Return False
    End Function
    ''' <summary>
    ''' Counts exercises only; topics are skipped.
    ''' </summary>
    Public Function ExerciseCount() As Long
        Dim X As Integer, Cnt As Integer

        Cnt = 0
        For X = 0 To List.Count - 1
            If IsExercise(X) Then Cnt += 1
        Next

        Return Cnt

    End Function
    ''' <summary>
    ''' Checks each item against the demo limits and stops at the first one that fails, after
    ''' showing its message. Topics must have a text number from 172 to 180 in every mode. For
    ''' exercises the branches are tried in order: Program "P", then "A", then an open Sampler tab,
    ''' then "T", then "B". When the Sampler tab is open, the T and B lists are never used. In any
    ''' other mode exercises pass unchecked.
    ''' </summary>
    Public Function IsValidDemoExercises() As Boolean
        Dim X As Integer
        Dim Ds As CADORecordset
        Dim SList As String

        IsValidDemoExercises = True
        Ds = New CADORecordset

        For X = 0 To List.Count - 1
            If IsTopic(X) Then
                If List.Item(X).textnumber >= 172 And List.Item(X).textnumber <= 180 Then
                Else
                    IsValidDemoExercises = False
                    MsgBox("Education topics may not be printed while running the demo. " _
        + "Please call " & GetReg("Supplier", "Sample Supplier Co.") & " at " _
        + GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", MsgBoxStyle.OkOnly, Security.Title)
                End If

            ElseIf Security.Program = "P" Then
                SList = "Select Face_Flag from Exercise where Exercise_Counter = "
                SList = SList & List.Item(X).Exercise_Counter & " and Exercise_Code = '"
                SList = SList & DBQuote(List.Item(X).Exercise_Code) & "'"
                Ds.Open(SList, DB)
                If Not Ds.Fields(0).Value Then
                    IsValidDemoExercises = False
                    MsgBox("Only Face exercises may be printed while running the demo. " _
                    + "Please go to " & GetReg("SupplierWeb", "www.supplier.example") _
                    + " or call " & GetReg("Supplier", "Sample Supplier Co.") _
                    + " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", _
        MsgBoxStyle.OkOnly, Security.Title)
                End If
                Ds.Close()
            ElseIf Security.Program = "A" Then
                SList = "Select Cervical_Flag, Isometrics_Flag from Exercise where Exercise_Counter = "
                SList = SList & List.Item(X).Exercise_Counter & " and Exercise_Code = '"
                SList = SList & DBQuote(List.Item(X).Exercise_Code) & "'"
                Ds.Open(SList, DB)
                ' In this mode both flags must be true for the exercise to pass.
                If Not Ds.Fields(0).Value Or Not Ds.Fields(1).Value Then
                    IsValidDemoExercises = False
                    MsgBox("Only Cervical/Isometric exercises may be printed while running the demo. " _
                    + "Please go to " & GetReg("SupplierWeb", "www.supplier.example") _
                    + " or call " & GetReg("Supplier", "Sample Supplier Co.") _
                    + " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", _
        MsgBoxStyle.OkOnly, Security.Title)
                End If
                Ds.Close()
            ElseIf FBase.CTabs.IsTab("Sampler") Then
                SList = "Select Exercise_Counter from Exercise where Exercise_Counter = "
                SList = SList & List.Item(X).Exercise_Counter & " and Exercise_Code = '"
                ' Passes only when the row exists with code 'E' and its counter is in the fixed
                ' list. An empty result means the exercise is outside the allowed set.
                SList = SList & DBQuote(List.Item(X).Exercise_Code) & "' and Exercise_Code = 'E' and Exercise_Counter "
                SList = SList & "in (192,465,303,265,2537,870,1276,890,2,1534,1675,639,1744,632,1740,1760,1749,2845,2743,2827,2771,2803,2764,2364,2362,2420,2418,2620,2599,2562,2615,2558,150,249,1248,289,1595,859,10,846,1911,671,1849,1030,1504,182,934,1371,1283,1287,1272,1275,251,1794,40)"
                Ds.Open(SList, DB)
                If Ds.EOF Then
                    IsValidDemoExercises = False
                    MsgBox("Only exercises from the sampler tab may be printed while running the demo. " _
                    + "Please go to " & GetReg("SupplierWeb", "www.supplier.example") _
                    + " or call " & GetReg("Supplier", "Sample Supplier Co.") _
                    + " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", _
        MsgBoxStyle.OkOnly, Security.Title)
                End If
                Ds.Close()
            ElseIf Security.Program = "T" Then
                SList = "Select Exercise_Counter from Exercise where Exercise_Counter = "
                SList = SList & List.Item(X).Exercise_Counter & " and Exercise_Code = '"
                SList = SList & DBQuote(List.Item(X).Exercise_Code) & "' and Exercise_Code = 'E' and Exercise_Counter "
                SList = SList & "in (2921,118,10,2922,472,123,2165,1858,1091,899,491,489,2924,150,575,574,153,2941,441,2925,1595,326,87,846,2926,2927,1007,93,2928,2942,2929,121,1093,287,2930,2931,2932,2933,584,1249,2934,681,590,589,2935,1705,319,249,321,322,323,1540,2936,2937,43,703,2938,45,47,860,720,859,2939,861,2707,2708,2940,1984,154,492,493)"
                Ds.Open(SList, DB)
                If Ds.EOF Then
                    IsValidDemoExercises = False
                    MsgBox("Only exercises from the Thera-Band® tab may be printed while running the demo. " _
                    + "Please go to " & GetReg("SupplierWeb", "www.supplier.example") _
                    + " or call " & GetReg("Supplier", "Sample Supplier Co.") _
                    + " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", _
        MsgBoxStyle.OkOnly, Security.Title)
                End If
                Ds.Close()
            ElseIf Security.Program = "B" Then
                SList = "Select Exercise_Counter from Exercise where Exercise_Counter = "
                SList = SList & List.Item(X).Exercise_Counter & " and Exercise_Code = '"
                SList = SList & DBQuote(List.Item(X).Exercise_Code) & "' and Exercise_Code = 'E' and Exercise_Counter "
                SList = SList & "in (2921,118,10,2922,472,123,2165,1858,1091,899,491,489,2924,150,575,574,153,2941,"
                SList = SList & "441,2925,1595,326,87,846,2926,2927,1007,93,2928,2942,2929,121,1093,287,2930,"
                SList = SList & "2931,2932,2933,584,1249,2934,681,590,589,2935,1705,319,249,321,322,323,1540,"
                SList = SList & "2936,2937,43,703,2938,45,47,860,720,859,2939,861,2707,2708,2940,1984,154,"
                SList = SList & "492,493,3010,3011,3012,3013,3014,3015,3016,938,524,1026,523,182,1029,1838,"
                SList = SList & "1918,586,1637,1022,1023,595,1850,1821,1499,2719,2730,1018,1017,521,1504,"
                SList = SList & "1505,1503,2727,2997,2998,2999,3000,3001,3002,3003,3004,3005,3006,3007,"
                SList = SList & "3008,3009,2956,2957,2958,2959,2960,2961,2962,2963,2964,2965,2966,2967,2968,"
                SList = SList & "2969,2970,2971,2972,2973,2974,2975,2976,2977,2978,2979,2980,2981,2982,2983,"
                SList = SList & "2984,2985,2986,2987,2988,2989,2990,2991,2992,2993,2994,2995,2996,3017)"
                Ds.Open(SList, DB)
                If Ds.EOF Then
                    IsValidDemoExercises = False
                    MsgBox("Only exercises from the Thera-Band®, SDS Ball, or Balance tabs may be printed without purchasing further upgrades. " _
                    + "Please go to " & GetReg("SupplierWeb", "www.supplier.example") _
                    + " or call " & GetReg("Supplier", "Sample Supplier Co.") _
                    + " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", _
        MsgBoxStyle.OkOnly, Security.Title)
                End If
                Ds.Close()
            End If
            If Not IsValidDemoExercises Then Exit For
        Next

        Return IsValidDemoExercises

    End Function
    ''' <summary>
    ''' Rebuilds the ListBox only when the list contains at least one topic, and does so once.
    ''' </summary>
    Public Sub CheckOrder(ByRef LB As ListBox)
        Dim X As Integer

        For X = 0 To List.Count - 1
            If IsTopic(X) Then

                Call RepopulateLB(LB)
                Exit Sub

            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns True as soon as any exercise has Weight_Code equal to 2; topics are not checked.
    ''' </summary>
    Public Function HasElastic() As Boolean
        Dim X As Integer

        For X = 0 To List.Count - 1
            If IsExercise(X) Then
                If GetExercise(X).Weight_Code = 2 Then
                    Return True
                End If
            End If
        Next

        Return False

    End Function
End Class
