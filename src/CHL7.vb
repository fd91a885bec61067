' Parses a "|"-separated string whose first field is the literal HL7 into practice, patient, visit
' and provider values. GenerateMsg then writes those values as an HL7 ORU^R01 message with MSH,
' PID, OBR and OBX segments, where the OBX segment points at a PDF file. The message goes to a
' fixed file name in a directory read from the SaveHL7Directory setting. Valid records whether the
' constructor reached the end of parsing.
Imports System.IO

Public Class CHL7
    Public Valid As Boolean
    Private PracticeId As String
    Private PatientId As String
    Private PatientLastName As String
    Private PatientFirstName As String
    Private PatientDOB As String
    Private VisitDate As String
    Private ProviderId As String
    Private ProviderLastName As String
    Private ProviderFirstName As String

    Public ReadOnly Property ClientName() As String
        Get
            Return PatientFirstName & " " & PatientLastName
        End Get
    End Property
    Public ReadOnly Property IssuedBy() As String
        Get
            Return ProviderFirstName & " " & ProviderLastName
        End Get
    End Property
    ''' <summary>
    ''' Needs at least ten fields, with HL7 first. For example, "HL7|P1|42|Doe|Ann|..." sets
    ''' PracticeId to P1 and PatientId to 42. Any other first field returns early with Valid still
    ''' False.
    ''' </summary>
    Public Sub New(ByVal Msg As String)
        Valid = False
        Dim Fields(100) As String
        ' Split replaces the 101-element array, so that size places no limit on how many fields
        ' are read.
        Fields = Msg.Split("|"c)
        If Fields(0) <> "HL7" Then
            Exit Sub
        End If
        PracticeId = Fields(1)
        PatientId = Fields(2)
        PatientLastName = Fields(3)
        PatientFirstName = Fields(4)
        PatientDOB = Fields(5)
        VisitDate = Fields(6)
        ProviderId = Fields(7)
        ProviderLastName = Fields(8)
        ProviderFirstName = Fields(9)
        Valid = True
    End Sub
    Public Sub GenerateMsg(ByVal FileName As String)
        Dim sMsg, FullPath As String
        Dim OutStream As StreamWriter
        FullPath = GetReg("SaveHL7Directory", "")
        ' An empty setting means no HL7 output; "C:\HL7" becomes "C:\HL7\".
        If FullPath = "" Then Exit Sub
        If FullPath.Substring(FullPath.Length - 1) <> "\" Then
            FullPath += "\"
        End If
        FullPath += "NextGenMsg.txt"
        Try
            ' Passing False overwrites any existing file, so only the most recent message is kept.
            OutStream = New StreamWriter(FullPath, False)
            ' This is the MSH header. It carries the encoding characters, the practice id as a
            ' facility component, today's date as yyyyMMdd, message type ORU^R01, control id 1,
            ' processing id P and version 2.3.
            sMsg = "MSH|^~\&||^" & PracticeId & "|||" & Now.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "||ORU^R01|1|P|2.3|"
            OutStream.WriteLine(sMsg)
            sMsg = "PID|||" & PatientId & "||" & PatientLastName & "^" & PatientFirstName & "||" & PatientDOB
            OutStream.WriteLine(sMsg)
            sMsg = "OBR|1|||^Exercise Program|||" & VisitDate & "|||||||||" & ProviderId & "^" & ProviderLastName & "^" & ProviderFirstName
            OutStream.WriteLine(sMsg)
            sMsg = "OBX|1|RP|||" & FileName & "^^AP^PDF"
            OutStream.WriteLine(sMsg)
            OutStream.Flush()
            OutStream.Close()
        Catch
            Debug.WriteLine("Error in HL7 GenerateMsg")
            MsgBox("Error in HL7 GenerateMsg - " & Err.Description, MsgBoxStyle.OkOnly, Security.Title)
        End Try
    End Sub
End Class
