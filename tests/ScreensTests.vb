Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Tasks

' The small screens: e-mailing the program (FmEmail → FmProgress), the update download, Maintain Lists.
Public Class ScreensTests

    <Fact>
    Public Sub FmEmailSendsTheProgramAsPdfThroughFmProgress()
        TestEnv.Fresh()
        PopulateGlobalLists()
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        SetReg("MailServer", "127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port)
        Dim Received As Task(Of String) = Task.Run(Function() SmtpSink(Listener))

        Dim F As FmEmail = OpenFmEmail()
        F.PBEmail.PerformClick()

        Assert.True(Received.Wait(30000))
        Dim Mail As String = Received.Result
        Assert.Contains("To: smith@client.example", Mail)
        Assert.Contains("Subject: Your Exercise Program from: Jones", Mail)
        Dim Attached As String = Mail.Substring(Mail.IndexOf("content-type: application/pdf", StringComparison.OrdinalIgnoreCase))
        Attached = Attached.Substring(Attached.IndexOf(vbCrLf & vbCrLf) + 4)
        Attached = Attached.Substring(0, Attached.IndexOf("--"))
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(Convert.FromBase64String(Attached.Replace(vbCrLf, ""))).Substring(0, 4))

        ' Sent, so FmEmail keeps the address with the program's history and closes.
        Dim Rs As New CADORecordset
        Rs.Open("Select Email from History where Last_Name = 'Smith'", DB)
        Assert.Equal("smith@client.example", Rs.Fields("Email").Value)
        Assert.False(F.Visible)
        Listener.Stop()
    End Sub

    <Fact>
    Public Sub FmEmailStaysOpenWhenTheServerCannotBeReached()
        TestEnv.Fresh()
        PopulateGlobalLists()
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        SetReg("MailServer", "127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port)
        Listener.Stop()

        Dim F As FmEmail = OpenFmEmail()
        Assert.StartsWith("Unable to email the exercise program.", AnswerMessageBox(AddressOf F.PBEmail.PerformClick))

        Dim Rs As New CADORecordset
        Rs.Open("Select Email from History", DB)
        Assert.True(Rs.EOF)
        Assert.True(F.Visible)
        F.Close()
    End Sub

    <Fact>
    Public Sub FmDownloadProgressCopiesTheServedFile()
        TestEnv.Fresh()
        Dim Served(200000) As Byte
        Served(7) = 42
        Dim Port As Integer = FreePort()
        Dim Http As New HttpListener
        Http.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Http.Start()
        Dim Answer As Task = Task.Run(Sub()
                                          Dim Ctx As HttpListenerContext = Http.GetContext()
                                          Ctx.Response.ContentLength64 = Served.Length
                                          Ctx.Response.OutputStream.Write(Served, 0, Served.Length)
                                          Ctx.Response.Close()
                                      End Sub)
        Dim Target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".exe")

        Dim F As New FmDownloadProgress
        F.Source = "http://127.0.0.1:" & Port & "/demo/pro5upg.exe"
        F.Target = Target
        F.ShowDialog()

        Assert.Equal(Served, File.ReadAllBytes(Target))
        Http.Stop()
        File.Delete(Target)
    End Sub

    <Fact>
    Public Sub FmListAddsAnEntryThroughFmEditList()
        TestEnv.Fresh()
        PopulateGlobalLists()
        Dim F As New FmList
        F.Show()
        F.CmList.SelectedItem = "Repetition Units"
        Dim Count As Integer = F.LBList.Items.Count

        OnDialog(Of FmEditList)(Sub(E)
                                    E.EnDescription.Text = "laps"
                                    E.PBOk.PerformClick()
                                End Sub)
        F.PBAdd.PerformClick()

        Assert.Equal(Count + 1, F.LBList.Items.Count)
        Dim Rs As New CADORecordset
        Rs.Open("Select Code from ListCode where ListCode = 9 and LanguageCode = 0 and Description = 'laps'", DB)
        Assert.Equal(6, CInt(Rs.Fields("Code").Value))
        ' Closing reloads the program's drop-down lists.
        F.Close()
        Assert.NotNull(DsRep.Find("Description = 'laps'"))
    End Sub

    <Fact>
    Public Sub FmListKeepsTheProgramsOwnEntries()
        TestEnv.Fresh()
        PopulateGlobalLists()
        Dim F As New FmList
        F.Show()
        F.CmList.SelectedItem = "Weight Units"
        F.LBList.SelectedItem = "lbs."

        Assert.Equal("This list item may not be deleted.", AnswerMessageBox(AddressOf F.PBDelete.PerformClick))
        Dim Rs As New CADORecordset
        Rs.Open("Select Code from ListCode where ListCode = 6 and Code = 1", DB)
        Assert.False(Rs.EOF)
        F.Close()
    End Sub

    ''' <summary>FmEmail as FmPrint opens it, for client Smith issued by Jones, one To address.</summary>
    Private Function OpenFmEmail() As FmEmail
        Dim Rpt As New CRptSettings
        Rpt.ClientName = "Smith"
        Rpt.IssuedBy = "Jones"
        Rpt.Exercises = New CExercises
        Rpt.Exercises.Last_Name = "Smith"
        Rpt.Exercises.Practitioner_Name = "Jones"
        Rpt.rptGridBlank = True
        Dim F As New FmEmail
        F.rptSettings = Rpt
        F.Show()
        F.EnFromEmail.Text = "jones@clinic.example"
        F.EnAddress.Text = "smith@client.example"
        F.PBTo.PerformClick()
        Return F
    End Function

    ''' <summary>A one-message SMTP server: answers every command, returns the DATA it was sent.</summary>
    Private Function SmtpSink(ByVal Listener As TcpListener) As String
        Dim Data As New Text.StringBuilder
        Using Client As TcpClient = Listener.AcceptTcpClient()
            Dim Reader As New StreamReader(Client.GetStream())
            Dim Writer As New StreamWriter(Client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
            Writer.WriteLine("220 sink")
            Dim Line As String = Reader.ReadLine()
            Do Until Line Is Nothing
                If Line.ToUpper().StartsWith("DATA") Then
                    Writer.WriteLine("354 go on")
                    Line = Reader.ReadLine()
                    Do Until Line = "."
                        Data.Append(Line & vbCrLf)
                        Line = Reader.ReadLine()
                    Loop
                    Writer.WriteLine("250 ok")
                ElseIf Line.ToUpper().StartsWith("QUIT") Then
                    Writer.WriteLine("221 bye")
                    Exit Do
                Else
                    Writer.WriteLine("250 ok")
                End If
                Line = Reader.ReadLine()
            Loop
        End Using
        Return Data.ToString()
    End Function

    Private Function FreePort() As Integer
        Dim L As New TcpListener(IPAddress.Loopback, 0)
        L.Start()
        FreePort = CType(L.LocalEndpoint, IPEndPoint).Port
        L.Stop()
    End Function

    ''' <summary>Runs Act on the first dialog of type T that opens.</summary>
    Private Sub OnDialog(Of T As Form)(ByVal Act As Action(Of T))
        Dim Timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Timer.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms
                                       If TypeOf Open Is T AndAlso Open.Visible Then
                                           Timer.Dispose()
                                           Act(CType(Open, T))
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Timer.Start()
    End Sub

End Class
