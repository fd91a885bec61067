' Shared set-up of the tests: a fresh database made from the schema script the program ships, in a
' temporary folder the program's globals point at, and the state a licensed start leaves behind.
' The program keeps its state in globals, so tests run one at a time.
Imports System.Linq

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestEnv

    ''' <summary>
    ''' A licensed start of the edition (P, A, E, T or B) on a fresh database: DBMPath and PicPath
    ''' name a new temporary folder holding velviza4.mdb made from Data\velviza4.sql, backup\ and
    ''' the placeholder picture, and DB is open on it. Returns the folder.
    ''' </summary>
    Public Function Fresh(Optional ByVal Program As String = "P") As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "selvotro-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Folder & "backup")
        Using Lite As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Folder & "velviza4.mdb")
            Lite.Open()
            Using Script As New Mono.Data.Sqlite.SqliteCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "velviza4.sql")), Lite)
                Script.ExecuteNonQuery()
            End Using
        End Using
        Using Placeholder As New Bitmap(1, 1)
            Placeholder.Save(Folder & "Ex0018as.cmp", Imaging.ImageFormat.Png)
        End Using
        DBMPath = Folder
        PicPath = Folder
        ' Mono's file dialogs open in the last folder used, or in the desktop folder when that is gone.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Directory.CreateDirectory(Path.GetTempPath() & "selvotro-desktop").FullName)
        Licensed(Program)
        DB.Close()
        DB.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DBMPath & "velviza4.mdb;"
        DB.Open()
        Return Folder
    End Function

    ''' <summary>
    ''' What FmStart leaves once CSecurity has accepted the licence: the Security object with the
    ''' edition, its title and every module, and the globals and settings FmStart sets. Settings
    ''' start empty: they live under their own registry name, cleared here.
    ''' </summary>
    Public Sub Licensed(ByVal Program As String)
        Security = New CSecurity
        Security.Section = "Tests"
        Security.OldTitle = "Selvotro Tests"
        Security.Title = If(Program = "A", "Exercise Pro - Active Care V5", If(Program = "E", "Exercise Expert V5", If(Program = "T", "Exercise Expert - Thera-Band® Collection V5", If(Program = "B", "Thera-Band® Exercise Software V5", "Exercise Pro V5"))))
        Security.Program = Program
        Security.Demo = False
        GetType(CSecurity).GetField("Modules", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Security, -1)
        Try
            DeleteSetting(Security.OldTitle)
        Catch
        End Try
        SetReg("Office", "MASTER")
        SetReg("CheckUpdate", "False")
        GlobalMaster = False
        GlobalVideo = False
        HelpPath = DBMPath & "selvotro.chm"
    End Sub

    ''' <summary>Runs Action, closes the message box it shows and returns that box's text.</summary>
    Public Function AnswerMessageBox(ByVal Action As Action) As String
        Dim Text As String = Nothing
        Dim T As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each Box As Form In Application.OpenForms
                                   If Box.GetType().Name = "MessageBoxForm" Then
                                       T.Stop()
                                       Text = Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box)
                                       Box.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        T.Start()
        Action()
        T.Dispose()
        Return Text
    End Function

    ''' <summary>The control named Name anywhere inside Parent, or Nothing.</summary>
    Public Function Find(ByVal Parent As Control, ByVal Name As String) As Control
        Dim Found As Control() = Parent.Controls.Find(Name, True)
        Return If(Found.Length > 0, Found(0), Nothing)
    End Function

    ''' <summary>Calls the protected event method Method (OnClick, OnMouseDown, ...) of Target with Args.</summary>
    Public Sub Raise(ByVal Target As Object, ByVal Method As String, ByVal Args As Object)
        Target.GetType().GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {Args})
    End Sub

    ''' <summary>On an Ed. Topics tab page: ticks Orthopedics and double-clicks the first topic listed into the program.</summary>
    Public Sub PickTopic(ByVal Page As TabPage)
        Raise(Find(Page, "CB10"), "OnClick", EventArgs.Empty)
        Dim Topics As ListBox = Page.Controls.OfType(Of ListBox)().Single()
        Topics.SelectedIndex = 0
        Raise(Topics, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>A Matrix site's facility tree in the open database: EAST (East Clinic) under REGION under CORP, the top.</summary>
    Public Sub Facilities()
        DC.Execute("Insert into Facility (FacilityId, FacilityName, GarvizaCode, ParentId) Values (1, 'Corporate', 'CORP', Null)")
        DC.Execute("Insert into Facility (FacilityId, FacilityName, GarvizaCode, ParentId) Values (2, 'Region', 'REGION', 1)")
        DC.Execute("Insert into Facility (FacilityId, FacilityName, GarvizaCode, ParentId) Values (3, 'East Clinic', 'EAST', 2)")
    End Sub

    ''' <summary>The rows of a query, each row's fields joined by "|".</summary>
    Public Function Rows(ByVal SQL As String) As String()
        Dim RS As New CADORecordset
        RS.Open(SQL, DB, "", False)
        Rows = RS.DataTable.Rows.Cast(Of DataRow)().Select(Function(R) String.Join("|", R.ItemArray)).ToArray()
        RS.Close()
    End Function

    Private ReadOnly Pending As New List(Of System.Windows.Forms.Timer)

    ''' <summary>
    ''' Acts on the next shown form of type T (and type name Named) that opens; a timer each, as
    ''' Mono ticks no timer whose tick waits on a dialog. Forget drops those whose form never came.
    ''' </summary>
    Public Sub OnDialog(Of T As Form)(ByVal Act As Action(Of T), Optional ByVal Named As String = Nothing)
        Dim Timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Timer.Tick, Sub()
                                   Dim F As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(O) O.Visible AndAlso (Named Is Nothing OrElse O.GetType().Name = Named))
                                   If F Is Nothing Then Exit Sub
                                   Pending.Remove(Timer)
                                   Timer.Dispose()
                                   Act(F)
                               End Sub
        Pending.Add(Timer)
        Timer.Start()
    End Sub

    ''' <summary>Drops the OnDialog timers whose form never came.</summary>
    Public Sub Forget()
        Pending.ForEach(Sub(T) T.Dispose())
        Pending.Clear()
    End Sub

    ''' <summary>Ends a test: the main window and the database close, Folder (when given) goes.</summary>
    Public Sub Done(Optional ByVal Folder As String = Nothing)
        Forget()
        If FBase IsNot Nothing Then FBase.Dispose()
        HL7 = Nothing
        GlobalMaster = False
        DB.Close()
        If Folder IsNot Nothing Then Directory.Delete(Folder, True)
    End Sub
End Module
