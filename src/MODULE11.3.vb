' Detects whether other licensed installations of the suite's programs use a different database,
' and if so walks the user through upgrading and linking. LinkPrograms drives the flow: it checks
' two opt-out switches and then calls the detection function. That function reads each
' installation's stored serial through Decrypt and classifies it with the demo tests. LinkPrograms
' then prompts the user and hands off to a separate upgrade executable.
Option Strict Off
Option Explicit On

Partial Module MODULE11
	
    ''' <summary>
    ''' Returns True at the first of six registry entries whose decrypted serial is not a demo
    ''' serial and whose stored database path differs from DBMPath, ignoring case; the last entry
    ''' uses its own key names and demo test. If every entry is a demo or shares this path, the
    ''' result is False.
    ''' </summary>
    Function OtherElteToPrograms() As Boolean		
		Dim Serial As String		
		Serial = Decrypt(GetSetting("Nutrition Maker Plus","FitnessMaker","Serial"))
		If Not GetMakerDemo(Serial) And (DBMPath.ToUpper <> GetSetting("Nutrition Maker Plus","FitnessMaker","DBMPath").ToUpper) Then
			Return True
		End If
		
		Serial = Decrypt(GetSetting("Nutrition Maker Focus","FitnessMaker","Serial"))
		If Not GetMakerDemo(Serial) And (DBMPath.ToUpper <> GetSetting("Nutrition Maker Focus","FitnessMaker","DBMPath").ToUpper) Then
			Return True
		End If
		
		Serial = Decrypt(GetSetting("Fitness Maker Professional","FitnessMaker","Serial"))
		If Not GetMakerDemo(Serial) And (DBMPath.ToUpper <> GetSetting("Fitness Maker Professional","FitnessMaker","DBMPath").ToUpper) Then
			Return True
		End If
		
		Serial = Decrypt(GetSetting("Nutrition Maker","FitnessMaker","Serial"))
		If Not GetMakerDemo(Serial) And (DBMPath.ToUpper <> GetSetting("Nutrition Maker","FitnessMaker","DBMPath").ToUpper) Then
			Return True
		End If
		
		Serial = Decrypt(GetSetting("Fitness Maker","FitnessMaker","Serial"))
		If Not GetMakerDemo(Serial) And (DBMPath.ToUpper <> GetSetting("Fitness Maker","FitnessMaker","DBMPath").ToUpper) Then
			Return True
		End If
		
		Serial = Decrypt(GetSetting("Management Maker","ManagementMaker","SerialNumber"))
		If Not GetManageDemo(Serial) And (DBMPath.ToUpper <> GetSetting("Management Maker","ManagementMaker","DBMPath").ToUpper) Then
			Return True
		End If
		
		Return False
	End Function
	Public Sub LinkPrograms()
		
		' Declining the second link prompt below stores False here, so later calls stop at this
		' first check.
		If GetReg("LinkPrograms","True") = "False" Then Exit Sub		
		' An ini file beside the executable can also switch linking off; any value other than
		' False lets the flow continue.
		Dim ShouldLink As String = PIC.GetIni("ElteTo", "Link", Application.StartupPath & "\ElteTo.ini")		
		If ShouldLink = "False" Then Exit Sub		
		If OtherElteToPrograms = False Then Exit Sub		
		' The upgrade prompt comes before the link prompt: Yes runs Upgrade and goes on, Cancel
		' stops, and No asks for confirmation before continuing.
		If NeedsUpgrade = True Then
			Select Case MsgBox("Other ElteTo Software programs have been detected but you have not upgraded your data from a previous version. We strongly recommend that you upgrade first otherwise data may be lost. Do you wish to upgrade now? ", MsgBoxStyle.YesNoCancel, Security.Title )
				Case MsgBoxResult.Yes
					Upgrade
				Case MsgBoxResult.Cancel
					Exit Sub
				Case Else
					If MsgBox("Are you sure you want to link without upgrading your data? Data will be lost.", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
			End Select
		End If
		Dim Query As MsgBoxResult
			
		Query = MsgBox("Other ElteTo Software programs have been detected. We recommend that you link the programs allowing them to share data. Do you wish to link the programs?" , MsgBoxStyle.YesNo, Security.Title)
		If Query = MsgBoxResult.No Then
			Query = MsgBox("Do you wanted to be prompted again to link programs?", MsgBoxStyle.YesNo, Security.Title)
			If Query = MsgBoxResult.No Then
				SetReg("LinkPrograms","False")
			End If
		Else
            MsgBox(Security.Title & " will be closed while the upgrade process takes place.", MsgBoxStyle.OkOnly, Security.Title)
            Try
                ' Cuts the last ten characters from the executable path and appends the upgrade
                ' program's name; whether or not it starts, the End statement after this block
                ' terminates the application.
                System.Diagnostics.Process.Start(Application.ExecutablePath.Substring(0, Application.ExecutablePath.Length - 10) & "\ElteToUpg.exe")
            Catch
                MsgBox("Unable to find Upgrade program.", MsgBoxStyle.OkOnly, Security.Title)
            End Try
			End
		End If
	End Sub
	''' <summary>
	''' A serial counts as demo when it is empty or starts with the given prefix; an empty string is
	''' also what Decrypt returns on error, so unreadable serials are treated as demo.
	''' </summary>
	Private Function GetManageDemo(ByVal Code As String) As Boolean
		If Code = "" Then Return True
		If Code.Substring(0, 5) = "AAAAA" Then Return True
		
		Return False
	End Function
	''' <summary>
	''' Same test as GetManageDemo, but with a four-character prefix.
	''' </summary>
	Private Function GetMakerDemo(ByVal Code As String) As Boolean
		If Code = "" Then Return True
		
		If Code.Substring(0, 4) = "AAAA" Then Return True
		
		Return False
	End Function
	Private Function GetExerciseDemo(ByVal Code As String) As Boolean
		If Code = "" Then Return True
		If Code.Substring(0, 4) = "40A0" Then Return True
		
		Return False
	End Function
    Public Function Decrypt(ByVal S As String) As String
        Dim N As Integer
        Dim AscNbr As Integer
        Dim KeyByte As Integer
        Dim KeyPos As Integer
        Dim CipherByte As Integer
        Dim KeyStr As String
        Dim TempStr As String
        Dim KeyArray(255) As Integer
        Dim DecKey As String

        On Error GoTo L0
        ' A serial wrapped in parentheses is stripped of them first, so "(xyz)" is decrypted as
        ' "xyz".
        If Left(S, 1) = "(" And Right(S, 1) = ")" Then
            TempStr = Mid(S, 2, Len(S) - 2)
        Else
            TempStr = S
        End If

        KeyStr = "CRSTEYSYTVRRREWQ"
        CipherByte = 29
        KeyPos = 1
        DecKey = ""
        ' Create array
        For N = 1 To Len(KeyStr)
            KeyArray(N) = Asc(Mid(KeyStr, N, 1))
        Next N
        ' Decrypt string
        For N = 1 To Len(TempStr)
            AscNbr = Asc(Mid(TempStr, N, 1))
            KeyByte = CInt(KeyArray(KeyPos))
            ' Each output character code is fed back as CipherByte for the next one, starting from
            ' 29, so one changed input character alters every character after it. The N / 7 term
            ' is a Double that Xor rounds to an integer: 0 for N = 1 to 3, 1 for N = 4 to 10, 2
            ' from N = 11.
            CipherByte = CInt(AscNbr Xor KeyByte Xor CipherByte Xor (((N / 7) Mod 255)))
            DecKey = DecKey & Chr(CipherByte)
            KeyPos += 1
            ' KeyPos wraps to 1 after the sixteenth character, so input character 17 reuses key
            ' character 1.
            If KeyPos > Len(KeyStr) Then KeyPos = 1
        Next N
        Decrypt = DecKey
        Exit Function
' Any runtime error in the function lands here and yields an empty string.
L0:
        Decrypt = ""
    End Function
		
	
End Module
