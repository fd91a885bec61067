''' <summary>
''' Validates and stores a product licence code. An encrypted string from the settings store is
''' decoded and split into a five-character serial, a nine-digit module bitmask and a trailing OLE
''' Automation date number. That code is then checked for version, expiry and format before the
''' title and program letter are derived. Init drives the startup path and falls back to the
''' Register dialog, ending the process if that fails. Register(S), AddModule and Upgrade accept
''' hex-encoded codes and rewrite the stored copies in the registry and two ini files. Modules and
''' SerialNumber are shared state read by GetModule, GetTitle, GetProgram and VerifyCode.
''' </summary>
Public NotInheritable Class CSecurity
  Public Section As String,Program As String
  Public Title As String,OldTitle As String
  Public Demo As Boolean
  ''' <summary>
  ''' ExpireDate's default is the sentinel meaning "no expiry"; every expiry check compares against
  ''' this same value, so changing one requires changing all.
  ''' </summary>
  Public SerialNumber As String = "",ExpireDate As Date = "1/1/1900"
  Public Student As Boolean = False
  ''' <summary>
  ''' Modules holds the numeric bitmask: bits 0-25 are features and bits 26-28 encode the version
  ''' (see GetVersion).
  ''' </summary>
  Private Modules As Integer,Version As Short
  '-----------------------------------------------------------------------------------
  Public Sub Init(S As String,T As String)

    Dim Result As String

    Section = S
    Title = T
    OldTitle = T
    'Get the serial number set in the preferences for use in comparing with the registry

    Result = Decrypt(GetSetting(Title,Section,"SerialNumber",""))
    ' With no stored code the serial dialog is shown; a successful registration leaves Init at
    ' once, and a failed one terminates the application via End.
    If Result = "" Then If Register() Then Exit Sub Else End
    SerialNumber = GetSerial(Result)
    If GetDemo() And GetReg("Format", "False") = "True" And Title = "Exercise Expert V5" Then
      'UpDate to v5 and reset format so don't UpDate again
      UpDateToV5()
      ' UpDateToV5 has rewritten the stored code, so it is decrypted again before the date and
      ' modules are taken from it.
      Result = Decrypt(GetSetting(Title, Section, "SerialNumber", ""))
    End If
    ExpireDate = GetExpireDate(Result)
    If ExpireDate <> "1/1/1900" And Now > ExpireDate Then
      MsgBox("This demonstration copy of " & Title & " expired on " & Format(ExpireDate, "short date") & ". Contact " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "(800)555-0100") & " to order.", MsgBoxStyle.OkOnly, Title)
      If Register() Then Exit Sub Else End
    ElseIf ExpireDate <> "1/1/1900" And Now <= ExpireDate Then
      MsgBox("This demonstration copy of " & Title & " will expire on " & Format(ExpireDate, "short date") & ". Contact " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "(800)555-0100") & " to order.", MsgBoxStyle.OkOnly, Title)
    End If
    ' Modules must be set before GetVersion, which reads bits 26-28 of it.
    Modules = GetModules(Result)
    Version = GetVersion()
    If Not VerifyCode(Result) Then
      MsgBox("This demonstration copy of " & Title & " does not have a valid registration code. Please enter the correct code or contact " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "(800)555-0100") & " to order.", MsgBoxStyle.OkOnly, Title)
      If Register() Then Exit Sub Else End
    End If
    Demo = GetDemo()
    If Demo Then
      ' For demo serials a code in the shared ini file replaces the registry copy, and the whole
      ' validation is repeated on that code.
      Result = GetIni("ElteTo", "SerialNumber", GetReg("DBMPath", "d:\project\v4net\") & "ElteTo.ini")
      If Len(Trim(Result)) > 0 Then SetReg("SerialNumber", Result)
      Result = Decrypt(GetSetting(Title, Section, "SerialNumber", ""))
      SerialNumber = GetSerial(Result)
      If GetDemo() And GetReg("Format", "False") = "True" And Title = "Exercise Expert V5" Then
        'UpDate to v5 and reset format so don't UpDate again
        UpDateToV5()
        Result = Decrypt(GetSetting(Title, Section, "SerialNumber", ""))
      End If
      ExpireDate = GetExpireDate(Result)
      If ExpireDate <> "1/1/1900" And Now > ExpireDate Then
        MsgBox("This demonstration copy of " & Title & " expired on " & Format(ExpireDate, "short date") & ". Contact " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "(800)555-0100") & " to order.", MsgBoxStyle.OkOnly, Title)
        If Register() Then Exit Sub Else End
      ElseIf ExpireDate <> "1/1/1900" And Now <= ExpireDate Then
        MsgBox("This demonstration copy of " & Title & " will expire on " & Format(ExpireDate, "short date") & ". Contact " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "(800)555-0100") & " to order.", MsgBoxStyle.OkOnly, Title)
      End If
      Modules = GetModules(Result)
      Version = GetVersion()
      If Not VerifyCode(Result) Then
        MsgBox("This demonstration copy of " & Title & " does not have a valid registration code. Please enter the correct code or contact " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "(800)555-0100") & " to order.", MsgBoxStyle.OkOnly, Title)
        If Register() Then Exit Sub Else End
      End If
      Demo = GetDemo()
    End If
    ' Student, Title and Program are derived only after all checks pass, from the final
    ' SerialNumber and Modules.
    Student=GetStudent()
    Title = GetTitle()
    Program = GetProgram()
  End Sub

  Private Function GetStudent() As Boolean
    GetStudent = GetModule(23)
  End Function
  ''' <summary>
  ''' Converts an older product's stored code: keeps its serial and date tail, rebuilds the module
  ''' field with version bits set to 5, stores it encrypted in parentheses, then clears Format so it
  ''' runs only once. Example: old module value 3 gives "100" plus 24 zeros plus "11", that is 2^28
  ''' + 3 = 268435459.
  ''' </summary>
  Private Sub UpDateToV5()
    Dim Temp As String
    Dim Temp2 As String
    Dim I As Integer
    Dim Result As String
    Result = GetSetting("Exercise Expert", "ExerciseExpert", "SerialNumber", "")
    Dim OK As String = Decrypt(Result)
    If OK = "" Then Exit Sub
    Temp = OK.Substring(0, 5)
    Temp2 = ""
    Result = Val(Mid(OK, 6, 9))
    ' Bits are prepended, so bit 25 ends up leftmost and bit 0 rightmost, matching BinDec's
    ' weighting.
    For I = 0 To 25
      If GetMod(Result, I) Then Temp2 = "1" + Temp2 Else Temp2 = "0" + Temp2
    Next
    Temp2 = "100" + Temp2
    Temp += RightStr("000000000" + CStr(BinDec(Temp2)), 9)
    Temp += OK.Substring(14)
    SetReg("SerialNumber", "(" + Crypt(Temp) + ")")
    SetIni("ElteTo", "SerialNumber", GetReg("DBMPath", "d:\project\v4net\") & "ElteTo.ini", "(" + Crypt(Temp) + ")")
    SetIni("ElteTo", "SerialNumber", System.Windows.Forms.Application.StartupPath & "\ElteTo.ini", "(" + Crypt(Temp) + ")")
    SerialNumber = OK.Substring(0, 5)
    SetReg("Format", "False")
  End Sub
  Public Function Register() As Boolean
    Dim F As New FmSerial
    F.ShowDialog()
    Register = F.Register
  End Function
  ''' <summary>
  ''' S is hex; after decoding and decryption at least 15 characters are required (5 serial, 9
  ''' module digits, at least one date digit).
  ''' </summary>
  Public Function Register(S As String) As Boolean
    Dim Result As String
    Result = Decrypt(HexBin(S))
    If Result = "" Or Len(Result) < 15 Then Return False
    SerialNumber = GetSerial(Result)
    ExpireDate = GetExpireDate(Result)
    If ExpireDate = Nothing Then Return False
    If ExpireDate <> "1/1/1900" And Now > ExpireDate Then
      MsgBox("This demonstration copy of " & Title & " expired on " & Format(ExpireDate, "short date") & ". Contact " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "(800)555-0100") & " to order.", MsgBoxStyle.OkOnly, Title)
      Return False
    ElseIf ExpireDate <> "1/1/1900" And Now <= ExpireDate Then
      MsgBox("This demonstration copy of " & Title & " will expire on " & Format(ExpireDate, "short date") & ". Contact " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "(800)555-0100") & " to order.", MsgBoxStyle.OkOnly, Title)
    End If
    Modules = GetModules(Result)
    Version = GetVersion()
    If Not VerifyCode(Result) Then Return False
    Demo = GetDemo()
    Title = GetTitle()
    Program = GetProgram()
    ' The encrypted bytes are stored in parentheses, the form Init decrypts and Decrypt unwraps.
    SetReg("SerialNumber","(" & HexBin(S) & ")")
    SetIni("ElteTo", "SerialNumber", GetReg("DBMPath", "d:\project\v4net\") & "ElteTo.ini", "(" + HexBin(S) + ")")
    SetIni("ElteTo", "SerialNumber", System.Windows.Forms.Application.StartupPath & "\ElteTo.ini", "(" + HexBin(S) + ")")
    Return True
  End Function

  ''' <summary>
  ''' Requires a five-character serial, a numeric tail after it, version 5, a parseable expiry later
  ''' than a fixed cutoff (or the no-expiry sentinel), and a serial outside three rejected values.
  ''' </summary>
  Private Function VerifyCode(Result As String) As Boolean

    If Len(SerialNumber) <> 5 Then Return False
    If Not IsNumber(Right(Result, Len(Result) - 5)) Then Return False
    If Version <> 5 Then Return False 'version 5
    If GetExpireDate(Result) = Nothing Then Return False
    If GetExpireDate(Result) <> "1/1/1900" And GetExpireDate(Result) < "12/1/2005" Then Return False
    If (SerialNumber.ToUpper = "BBAHE") Or (SerialNumber.ToUpper = "BAAS2") Or (SerialNumber.ToUpper = "51R12") Then Return False
    Return True

  End Function

  ''' <summary>
  ''' Masks bit M and divides by its weight so the result is 1 or 0. Example: M = 23 tests the value
  ''' 8388608.
  ''' </summary>
  Public Function GetModule(M As Short) As Boolean
    Dim I As Integer
    I = Modules And 2 ^ M
    I = I / (2 ^ M)
    Return I <> 0
  End Function

  ''' <summary>
  ''' Walks from the rightmost character; each digit is weighted by 2 raised to its distance from
  ''' the right. Example: "101" gives 1 + 0 + 4 = 5.
  ''' </summary>
  Private Function BinDec(ByRef BinStr As String) As Integer     'Binary To Decimal convert
    Dim DecNum As Long
    Dim NumBits As Short
    DecNum = 0
    NumBits = Len(BinStr)
    While NumBits > 0
      DecNum = DecNum + Val(Mid(BinStr, NumBits, 1)) * 2 ^ (Len(BinStr) - NumBits)
      NumBits = NumBits - 1
    End While
    Return DecNum
  End Function

  Private Function GetSerial(ByRef S As String) As String
    Return Left(S, 5)
  End Function
  ''' <summary>
  ''' Characters from position 15 onward are read as an OLE Automation date number; a non-numeric
  ''' tail yields Nothing, which callers treat as invalid.
  ''' </summary>
  Private Function GetExpireDate(S As String) As Date
    If Not IsNumber(Right(S, Len(S) - 14)) Then
      Return Nothing
    Else
      Return Date.FromOADate(Right(S, Len(S) - 14))
    End If
  End Function
  ''' <summary>
  ''' Demo copies are recognised only by the first four characters of the serial.
  ''' </summary>
  Private Function GetDemo() As Boolean
    If Left(SerialNumber,4)="50A0" Then Return True Else Return False
  End Function
  ''' <summary>
  ''' Fixed serials take priority; otherwise bit 23 picks the student variants, and within each
  ''' group bit 20 wins over bits 0 and 1 together, which win over bit 19. No match gives an empty
  ''' title.
  ''' </summary>
  Private Function GetTitle() As String
    If SerialNumber = "50A04" Then Return "Thera-Band® Exercise Software V5"
    If SerialNumber = "50A03" Then Return "Exercise Expert - Thera-Band® Collection V5"
    If SerialNumber = "50A02" Then Return "MET Sample Copy V5"
    If GetModule(23) Then
      If GetModule(20) Then Return "Exercise Pro - Active Care Student Edition V5"
      If GetModule(0) And GetModule(1) Then Return "Exercise Expert - Student Edition V5"
      If GetModule(19) Then Return "Exercise Pro - Student Edition V5"
    Else
      If GetModule(20) Then Return "Exercise Pro - Active Care V5"
      If GetModule(0) And GetModule(1) Then Return "Exercise Expert V5"
      If GetModule(19) Then Return "Exercise Pro V5"
    End If
    Return ""
  End Function
  Private Function GetProgram() As String
    If SerialNumber = "50A04" Then Return "B"
    If SerialNumber = "50A03" Then Return "T"
    If SerialNumber = "50A02" Then Return "M"
    If GetModule(20) Then Return "A"
    If GetModule(0) And GetModule(1) Then Return "E"
    If GetModule(19) Then Return "P"
    Return ""
  End Function
  ''' <summary>
  ''' The module field is always characters 6 to 14, nine digits with leading zeros.
  ''' </summary>
  Private Function GetModules(S As String) As String
    Return Mid(S, 6, 9)
  End Function
  ''' <summary>
  ''' Bits 28, 27 and 26 form a three-bit number plus one. Example: "100" is 4, so the version is 5,
  ''' which is why AddModule and UpDateToV5 prepend "100".
  ''' </summary>
  Private Function GetVersion() As Short
    Dim Temp As String
    Temp = IIf(GetModule(28), "1", "0")
    Temp += IIf(GetModule(27), "1", "0")
    Temp += IIf(GetModule(26), "1", "0")
    Return BinDec(Temp) + 1
  End Function

  '-----------------------------------------------------------------------------
  Public Function DecryptPassword(S As String) As String
    Return Decrypt(S)
  End Function
  Public Function CryptPassword(S As String) As String
    Return Crypt(S)
  End Function
  ''' <summary>
  ''' Enclosing parentheses are stripped first. Each character is XORed with the repeating key, the
  ''' previous plaintext character (starting at 29) and a term from I / 7, so it inverts Crypt; any
  ''' runtime error returns an empty string.
  ''' </summary>
  Private Function Decrypt(S As String) As String
    Dim I As Short,Key(255) As Short
    Dim Pos As Short, KeyPtr As Short, KeyLen As Short
    Dim PTmp As Short,CTmp As Short
    On Error GoTo Err1
    Decrypt = ""
    If S = "" Then Return ""
    Dim Temp = If(Left(S, 1) = "(" And Right(S, 1) = ")", Mid(S, 2, Len(S) - 2), S)
    KeyLen = Len("REPLACE_WITH_KEY")
    PTmp = 29
    Pos = 1
    For KeyPtr = 1 To Len("REPLACE_WITH_KEY")
      Key(KeyPtr) = Asc(Mid("REPLACE_WITH_KEY", KeyPtr, 1))
    Next
    For I = 1 To Len(Temp)
      CTmp = Asc(Mid(Temp, I, 1))
      ' PTmp becomes the recovered plaintext character, giving the same chaining value that Crypt
      ' uses.
      PTmp = CTmp Xor Key(Pos) Xor PTmp Xor I / 7 Mod 255
      Decrypt += Chr(PTmp)
      Pos += 1
      If Pos > KeyLen Then
        Pos = 1
      End If
    Next
    Return Decrypt
Err1:
    Return ""
  End Function
  ''' <summary>
  ''' Same transform as Decrypt, except the chaining value is taken from the plaintext input after
  ''' each character; output carries no parentheses.
  ''' </summary>
  Private Function Crypt(ByRef PlainText As String) As String
    Dim I As Short, Key(255) As Short
    Dim Pos As Short, KeyPtr As Short, KeyLen As Short
    Dim CTmp As Short, PTmp As Short
    Dim Temp As String
    Temp = PlainText
    Crypt = ""
    PTmp = 29
    Pos = 1
    KeyLen = Len("REPLACE_WITH_KEY")
    For KeyPtr = 1 To Len("REPLACE_WITH_KEY")
      Key(KeyPtr) = Asc(Mid("REPLACE_WITH_KEY", KeyPtr, 1))
    Next
    For I = 1 To Len(Temp)
      CTmp = Asc(Mid(Temp, I, 1))
      PTmp = CTmp Xor Key(Pos) Xor PTmp Xor I / 7 Mod 255
      Crypt += Chr(PTmp)
      PTmp = CTmp
      Pos += 1
      If Pos > KeyLen Then Pos = 1
    Next
    Return Crypt
  End Function
  '-----------------------------------------------------------------------------
  Public Function DecryptNetwork(S As String) As Short
    Dim Temp As String = "", I As Integer
    For I = 1 To Len(S)
      If Mid(S, I, 1) <> "-" Then Temp += Mid(S, I, 1)
    Next
    Temp = Decrypt(HexBin(Temp))
    If Temp.Length < 7 Then Return -1
    If Temp.Substring(0, 5).ToUpper = "50A01" And Not Demo Then
      Dim SQL As String
      SQL = "Update Network Set NetworkCode = '"
      SQL += BinHex(Crypt(SerialNumber + "Z1"))
      SQL += "' where WSFlag = False"
      DC.Execute(SQL)
      Return 1
    Else
      If Temp.Substring(0, 5).ToUpper <> SerialNumber Then Return -1
      If Temp.Substring(5, 1) <> "Z" Then Return -1
      If Not IsNumber(Temp.Substring(6)) Then Return -1
      Return CInt(Temp.Substring(6))
    End If
  End Function
  ''' <summary>
  ''' Converts pairs of hex digits to characters; an odd-length input or a conversion error gives an
  ''' empty string.
  ''' </summary>
  Private Function HexBin(ByVal HexStr As String) As String
    Dim BinTmp As String, I As Short, StrLen As Short
    BinTmp = ""
    On Error GoTo Err1
    For I = 1 To Len(HexStr) Step 2
      If I >= Len(HexStr) Then
        BinTmp = ""
        Exit For
      End If
      BinTmp += Chr(Val("&H" & Mid(HexStr, I, 2)))
    Next I
    Return BinTmp
Err1:
    StrLen = 0
    BinTmp = ""
    Return BinTmp
  End Function
  ''' <summary>
  ''' Each character becomes exactly two uppercase hex digits, zero-padded, so HexBin can read the
  ''' result back.
  ''' </summary>
  Private Function BinHex(ByRef BinStr As String) As String
    Dim HexTmp As String, I As Short
    HexTmp = ""
    For I = 1 To Len(BinStr)
      HexTmp = HexTmp & Right("00" & Hex(Asc(Mid(BinStr, I, 1))), 2)
    Next I
    Return HexTmp
  End Function
  ''' <summary>
  ''' Builds a WHERE fragment such as "Module0=true or Module3=true " from bits 0-19 by dropping the
  ''' last "or ".
  ''' </summary>
  Public Function GetSQLModule() As String
    Dim Temp As String = "", I As Short
    For I = 0 To 19
      If Security.GetModule(I) Then Temp += "Module" & Trim(I) & "=true or "
    Next
    Temp = Left(Temp, Len(Temp) - 3)
    Return Temp
  End Function
  ''' <summary>
  ''' Accepts a code for the same serial, ORs its module bits 0-25 into the current ones, forces the
  ''' version bits to 5, keeps the current ExpireDate and stores the encrypted result.
  ''' </summary>
  Public Function AddModule(S As String) As Boolean
    Dim OK As String = Decrypt(HexBin(S))
    If OK = "" Or Not Left(OK, 5) = SerialNumber Then Return False
    Dim Result As Integer, R As String
    Result = Val(Mid(OK, 6, 9))
    R = ""
    For I As Integer = 0 To 25
      If GetModule(I) Or GetMod(Result, I) Then R = "1" + R Else R = "0" + R
    Next
    R = "100" + R
    SetReg("SerialNumber", Crypt(Left(OK, 5) + Right("000000000" + CStr(BinDec(R)), 9) + CStr(ExpireDate.ToOADate)))
    SetIni("ElteTo", "SerialNumber", GetReg("DBMPath", "d:\project\v5\") & "ElteTo.ini", Crypt(Left(OK, 5) + Right("000000000" + CStr(BinDec(R)), 9) + CStr(ExpireDate.ToOADate)))
    SetIni("ElteTo", "SerialNumber", System.Windows.Forms.Application.StartupPath & "\ElteTo.ini", Crypt(Left(OK, 5) + Right("000000000" + CStr(BinDec(R)), 9) + CStr(ExpireDate.ToOADate)))
    Return True
  End Function
  ''' <summary>
  ''' Same bit test as GetModule, applied to a supplied value instead of Modules.
  ''' </summary>
  Private Function GetMod(Key As Long, M As Integer) As Boolean
    Dim I As Long
    I = Key And 2 ^ M
    I = I / (2 ^ M)
    Return I <> 0
  End Function
  ''' <summary>
  ''' Accepts a code whose decoded serial matches the current one and writes a value derived from it
  ''' to the registry and both ini files, without re-checking version or expiry.
  ''' </summary>
  Public Function Upgrade(S As String) As Boolean
    Dim OK As String = Decrypt(HexBin(S))
    If OK = "" Or Not Left(OK, 5) = SerialNumber Then Return False
    SetReg("SerialNumber",HexBin(OK))
    SetIni("ElteTo", "SerialNumber", GetReg("DBMPath", "d:\project\v5\") & "ElteTo.ini", "(" + HexBin(OK) + ")")
    SetIni("ElteTo", "SerialNumber", System.Windows.Forms.Application.StartupPath & "\ElteTo.ini", "(" + HexBin(OK) + ")")
    Return True
  End Function

End Class
