Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Tasks

' The small screens: e-mailing the program (FmEmail → FmProgress) without a mail server, the update download.
Public Class ScreensTests

    <Fact>
    Public Sub FmEmailStaysOpenWhenTheServerCannotBeReached()
        TestEnv.Fresh()
        PopulateGlobalLists()
        ' Binding to port 0 lets the system pick a free loopback port. The port is saved as the
        ' mail server, and the listener is stopped again, so a connection to it is refused instead
        ' of answered.
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        SetReg("MailServer", "127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port)
        Listener.Stop()

        Dim F As FmEmail = OpenFmEmail()
        Assert.StartsWith("Unable to email the exercise program.", AnswerMessageBox(AddressOf F.PBEmail.PerformClick))

        ' A failed send leaves no History row with an Email, and the form is still visible
        ' afterwards.
        Dim Rs As New CADORecordset
        Rs.Open("Select Email from History", DB)
        Assert.True(Rs.EOF)
        Assert.True(F.Visible)
        F.Close()
    End Sub

    <Fact>
    Public Sub FmDownloadProgressCopiesTheServedFile()
        TestEnv.Fresh()
        ' An upper bound of 200000 gives 200001 bytes, and the one nonzero byte means a file of
        ' zeros of the right length would not pass.
        Dim Served(200000) As Byte
        Served(7) = 42
        Dim Port As Integer = FreePort()
        Dim Http As New HttpListener
        Http.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Http.Start()
        ' The background task answers exactly one request and sets the length before writing the
        ' body, so the download below must be the first request to this prefix.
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
        ' ShowDialog returns only once the form has closed, so the file is compared after the
        ' download form is done.
        F.ShowDialog()

        Assert.Equal(Served, File.ReadAllBytes(Target))
        Http.Stop()
        File.Delete(Target)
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

    ''' <summary>
    ''' This uses the same port-0 step as the mail test: the port is free when read, and
    ''' HttpListener takes it after the TcpListener lets it go.
    ''' </summary>
    Private Function FreePort() As Integer
        Dim L As New TcpListener(IPAddress.Loopback, 0)
        L.Start()
        FreePort = CType(L.LocalEndpoint, IPEndPoint).Port
        L.Stop()
    End Function

End Class
