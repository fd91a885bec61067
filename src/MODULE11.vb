' Holds program-wide shared state (a database connection and command, many recordsets, form
' references, flags, timers and debug counters) and the routines that find which facility the
' current Windows user works at, for a Kindred and a Physio setup. In each flow a
' Get...FacilityIds call strips the domain from the Windows login and runs a per-user stored
' procedure into the caller's recordset. The matching Set...Facility expects a recordset with a
' Facility_Id (Kindred) or FacCD (Physio) column, such as that one. It picks one facility, fetches
' that facility's profile with a second procedure and writes the name, address, phone and fax
' through SetReg. Last, an admin check can overwrite the Office value with MASTER. Failures while
' opening a connection or running a procedure are logged through WriteEvent and the console and
' then swallowed, so execution carries on past them.
Imports System.Timers
Imports System.Data.OleDb
Imports System.IO
Imports TXTextControl
Imports C1.Win.C1TrueDBGrid
Imports System.Runtime.InteropServices

Partial Module MODULE11
    ''' <summary>
    ''' Public module fields give one shared instance each for the whole process, reachable from
    ''' every form; DB and DC are only constructed here, and nothing in this module opens or
    ''' configures them.
    ''' </summary>
    Public DB As New OleDbConnection
    Public DC As New CADOCommand

    ''' <summary>
    ''' Created empty at load; none of the routines in this module read or fill these recordsets.
    ''' </summary>
    Public DsPrint As New CADORecordset
    Public DsElastic As New CADORecordset
    Public DsMuscles As New CADORecordset
    Public DsRep As New CADORecordset
    Public DsTime As New CADORecordset
    Public DsTimes As New CADORecordset
    Public DsWeight As New CADORecordset
    Public DsLanguage As New CADORecordset
    Public DsPractitioner As New CADORecordset
    Public DsColors As New CADORecordset

    Public FBase As FmBase
    Public FStart As FmStart

    Public TargethWndFlag As Boolean = False    'used to find TX Window, can't do it before form load
    Public ManageExists As Boolean = False
    Public Security As CSecurity

    Public Audit As New CAudit
    Public GlobalMaster As Boolean
    Public GlobalUserType As String = ""
    Public GlobalVideo As Boolean
    Public HL7 As CHL7 = Nothing

    Public PicPath As String 'used for exercise primary pic path
    Public DBMPath As String 'used for top level of DBM

    Public HelpPath As String
    Public PicCursor As Cursor
    Public TargethWnd As IntPtr
    ''' <summary>
    ''' Declared without New, so both timers are Nothing until some other code assigns them.
    ''' </summary>
    Public IdleTimer As System.Timers.Timer
    Public NetworkTimer As System.Timers.Timer
    Public DTrans As OleDbTransaction
    Public DsTabs As New CADORecordset
    Public DsSearchCategory As New CADORecordset
    Public DsSearchCriteria As New CADORecordset
    Public DsTabCriteria As New CADORecordset
    Public DebugFlag As Boolean = False
    Public DebugTotalTime As Double = 0
    Public DebugQueryCount As Double = 0
    Public DebugMaxTime As Double = 0
    Public DebugMinTime As Double = 0

#Region "FPU Fix"
    ''' <summary>
    ''' These are the C runtime's floating-point control-word constants: the invalid-operation
    ''' exception bit and the mask covering all exception bits.
    ''' </summary>
    Private Const _EM_INVALID As Integer = 16
    Private Const _MCW_EW As Integer = 524319

    ''' <summary>
    ''' _controlfp(new, mask) changes only the control-word bits inside mask, so passing _MCW_EW as
    ''' the new value with _EM_INVALID as the mask sets just the invalid-operation mask bit: invalid
    ''' operations yield NaN instead of raising a hardware exception, and the other bits stay as
    ''' they were. It affects only the calling thread's floating-point state.
    ''' </summary>
    Public Sub FixFPU()
        _controlfp(_MCW_EW, _EM_INVALID)
    End Sub
#End Region

    ''' <summary>
    ''' Returns DsTemp.EOF(), so True means the procedure gave no rows for this user and False means
    ''' at least one; the rows themselves come back through the ByRef recordset, which is not closed
    ''' here.
    ''' </summary>
    Function GetKindredFacilityIds(ByRef DsTemp As CADORecordset) As Boolean
        '*******************************************************************************************************
        'filles a ADO recordset with a list of facilitys for Kindred
        '*******************************************************************************************************

        Dim DBTemp As New OleDbConnection
        Dim ID As String
        Dim str As String = ""
        Dim sUsrCD As String = System.Security.Principal.WindowsIdentity.GetCurrent.Name
        Try
            ' The connection string is key SQLPOC in section ElteTo of ElteTo.ini beside the
            ' executable; if opening fails it is only logged, and the stored-procedure call below
            ' still runs against the unopened connection.
            DBTemp.ConnectionString = PIC.GetIni("ElteTo", "SQLPOC", Application.StartupPath & "\ElteTo.ini")
            DBTemp.Open()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("Kindred Open SQLPOC: " & ex.Message)
        End Try

        ' Walks back from the end of the login one character at a time, prepending each to str
        ' until the remainder ends in a backslash: "CORP\jsmith" gives str = "jsmith". A login
        ' with no backslash is consumed whole, the empty check ends the loop, and str is the full
        ' login.
        ID = System.Security.Principal.WindowsIdentity.GetCurrent.Name
        Do Until ID.Substring(Len(ID) - 1) = "\"
            str = ID.Substring(Len(ID) - 1, 1) + str
            ID = ID.Substring(0, Len(ID) - 1)
            If ID = "" Then Exit Do
        Loop

        ' Only the bare user name, without the domain, is sent as @UserName.
        sUsrCD = str

        Try
            Dim DParams As New CADOParameters
            DParams.Add("@UserName", sUsrCD)
            DsTemp.OpenStoredProc("GetFacilityListForUserElteToSystems", DBTemp, DParams)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("Kindred GetFacilityListForUser: " & ex.Message)
        End Try
        GetKindredFacilityIds = DsTemp.EOF()
        DBTemp.Close()
    End Function

    Function GetPhysioFacilityIds(ByRef DsTemp As CADORecordset) As Boolean
        '*******************************************************************************************************
        'filles a ADO recordset with a list of facilitys for Physio
        '*******************************************************************************************************

        Dim DBTemp As New OleDbConnection
        Dim ID As String
        Dim str As String = ""
        Dim sUsrCD As String = System.Security.Principal.WindowsIdentity.GetCurrent.Name

        Try
            DBTemp.ConnectionString = PIC.GetIni("ElteTo", "SQLDSN", Application.StartupPath & "\ElteTo.ini")
            DBTemp.Open()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("Physio Open: " & ex.Message)
        End Try
        ID = System.Security.Principal.WindowsIdentity.GetCurrent.Name
        Do Until ID.Substring(Len(ID) - 1) = "\"
            str = ID.Substring(Len(ID) - 1, 1) + str
            ID = ID.Substring(0, Len(ID) - 1)
            If ID = "" Then Exit Do
        Loop

        sUsrCD = str

        Try
            Dim DParams As New CADOParameters
            DParams.Add("@strUsrCD", sUsrCD)
            DsTemp.OpenStoredProc("uspPTA_GetFacility_ByUser", DBTemp, DParams)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("Physio uspPTA_GetFacility_ByUser: " & ex.Message)
        End Try
        GetPhysioFacilityIds = DsTemp.EOF()
        DBTemp.Close()
    End Function

    ''' <summary>
    ''' A Facility_Id of -1 means none was passed in. Every path ends with the admin check, so
    ''' Office can become MASTER while KindredOffice keeps the numeric id or the empty string.
    ''' </summary>
    Sub SetKindredFacility(ByRef Ds As CADORecordset, Optional ByVal Facility_Id As Long = -1)
        '**************************************************************************************************************************
        'selects a Facility (Kindred) from a dataset passed to a function where each record is "Facility Description/Office"
        'if only one record it selects the "Office" regestry entry
        '**************************************************************************************************************************

        Dim DsTemp As New CADORecordset
        Dim DBTemp As New OleDbConnection
        'need to selct facility if more than one
        '  1. if set fill default/set (must agree with windows id)
        '  2. if not set display them

        '  or  should make the database dependent on windows ID
        Dim sUsrCD As String = System.Security.Principal.WindowsIdentity.GetCurrent.Name

        ' With no rows, every facility value is written as an empty string, replacing whatever was
        ' stored before.
        If Ds.EOF() Then
            WriteEvent("Unable to get the Facility Id for user")
            SetReg("Office", "")
            SetReg("KindredOffice", "")
            SetReg("FacilityInfo", "")
            SetReg("Facility", "")

            SetReg("Address1", "")
            SetReg("City", "")
            SetReg("State", "")
            SetReg("Zip", "")
            SetReg("Phone", "")
            SetReg("Fax", "")
        Else
            ' An explicit id wins and is used without checking it against Ds; otherwise several
            ' rows go to the FmFacilities dialog, and a single row is taken directly.
            If Facility_Id <> -1 Then
                'passed in
            ElseIf Ds.RecordCount() > 1 Then
                'select 
                Dim frm As New FmFacilities
                frm.Ds = Ds
                frm.ShowDialog()
                ' The id is read from the dialog's recordset at its current row, so the result
                ' depends on where the dialog leaves the cursor when it closes.
                Facility_Id = frm.Ds.Fields("Facility_Id").value
            Else
                Facility_Id = Ds.Fields("Facility_Id").value
            End If
            ' The id is stored as text, e.g. 42 becomes "42".
            SetReg("Office", CStr(Facility_Id))
            SetReg("KindredOffice", CStr(Facility_Id))

            DsTemp.Close()
            ' The profile comes from a second connection on the SQLPOC key; if opening or the call
            ' fails, the field reads below still run against DsTemp as it then stands.
            Try
                DBTemp.ConnectionString = PIC.GetIni("ElteTo", "SQLPOC", Application.StartupPath & "\ElteTo.ini")
                DBTemp.Open()
                Dim DParams As New CADOParameters
                DParams.Add("@Facility_ID", Facility_Id)
                DsTemp.OpenStoredProc("GetFacilityProfileElteToSystems", DBTemp, DParams)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                WriteEvent("Kindred Open SQLPOC: " & ex.Message)
            End Try

            ' FacilityInfo joins name and phone with a space, e.g. "Main Clinic" and "1234" give
            ' "Main Clinic 1234". It is written only when both are non-null; otherwise
            ' FacilityInfo and Facility are both blanked even if the name exists.
            If Not IsDBNull(DsTemp.Fields("Facility_Name").value) And Not IsDBNull(DsTemp.Fields("Phone").value) Then
                SetReg("FacilityInfo", DeQuote(DsTemp.Fields("Facility_Name").value & " " & CStr(DsTemp.Fields("Phone").value), False))
                SetReg("Facility", DeQuote(DsTemp.Fields("Facility_Name").value, False))
            Else
                SetReg("FacilityInfo", "")
                SetReg("Facility", "")
            End If

            ' Each later column maps null to an empty string, so every key is rewritten on each
            ' call. Zip, Phone and Fax pass through CStr before DeQuote, so non-string column
            ' types become text.
            If Not IsDBNull(DsTemp.Fields("Address1").value) Then
                SetReg("Address1", DeQuote(DsTemp.Fields("Address1").value, False))
            Else
                SetReg("Address1", "")
            End If


            If Not IsDBNull(DsTemp.Fields("City").value) Then
                SetReg("City", DeQuote(DsTemp.Fields("City").value, False))
            Else
                SetReg("City", "")
            End If

            If Not IsDBNull(DsTemp.Fields("State").value) Then
                SetReg("State", DeQuote(DsTemp.Fields("State").value, False))
            Else
                SetReg("State", "")
            End If

            If Not IsDBNull(DsTemp.Fields("Zip").value) Then
                SetReg("Zip", DeQuote(CStr(DsTemp.Fields("Zip").value), False))
            Else
                SetReg("Zip", "")
            End If

            If Not IsDBNull(DsTemp.Fields("Phone").value) Then
                SetReg("Phone", DeQuote(CStr(DsTemp.Fields("Phone").value), False))
            Else
                SetReg("Phone", "")
            End If

            If Not IsDBNull(DsTemp.Fields("Fax").value) Then
                SetReg("Fax", DeQuote(CStr(DsTemp.Fields("Fax").value), False))
            Else
                SetReg("Fax", "")
            End If
            DsTemp.Close()
            DBTemp.Close()
        End If

        ' This runs after both branches, so an admin's Office is MASTER even when no facility was
        ' found.
        If IsKindredAdmin() Then SetReg("Office", "MASTER")
    End Sub

    ''' <summary>
    ''' Physio variant: the facility code is the string FacCD, with an empty string meaning none was
    ''' passed, and the profile comes from the SQLDSN database. Because Ds is ByRef, a choice made
    ''' in the dialog replaces the caller's recordset reference.
    ''' </summary>
    Sub SetPhysioFacility(ByRef Ds As CADORecordset, Optional ByVal Facility_Id As String = "")
        '**************************************************************************************************************************
        'selects a Facility (Physio) from a dataset passed to a function where each record is "Facility Description/Office"
        'if only one record it selects the "Office" regestry entry
        '**************************************************************************************************************************

        Dim DsTemp As New CADORecordset
        Dim DBTemp As New OleDbConnection
        'need to selct facility if more than one
        '  1. if set fill default/set (must agree with windows id)
        '  2. if not set display them

        '  or  should make the database dependent on windows ID
        Dim sUsrCD As String = System.Security.Principal.WindowsIdentity.GetCurrent.Name

        If Ds.EOF() Then
            WriteEvent("Unable to get the Facility Id for user: " & sUsrCD)
            SetReg("Office", "")
            SetReg("PhysioOffice", "")
            SetReg("FacilityInfo", "")
            SetReg("Facility", "")

            SetReg("Address1", "")
            SetReg("City", "")
            SetReg("State", "")
            SetReg("Zip", "")
            SetReg("Phone", "")
            SetReg("Fax", "")
        Else
            If Facility_Id <> "" Then
                'passed in
                Ds.MoveFirst()
                Do While Not Ds.EOF() AndAlso Ds.Fields("FacCD").Value <> Facility_Id
                    Ds.MoveNext()
                Loop
            ElseIf Ds.RecordCount() > 1 Then
                'select 
                Dim frm As New FmFacilities
                frm.Ds = Ds
                frm.ShowDialog()
                Facility_Id = frm.Ds.Fields("FacCD").value
                ' Ds now refers to frm.Ds, so the caller sees the dialog's recordset positioned on
                ' the chosen row.
                Ds = frm.Ds
            Else
                Facility_Id = Ds.Fields("FacCD").value
            End If
            ' The code is already text and is stored unchanged.
            SetReg("Office", Facility_Id)
            SetReg("PhysioOffice", Facility_Id)

            DsTemp.Close()
            Try
                DBTemp.ConnectionString = PIC.GetIni("ElteTo", "SQLDSN", Application.StartupPath & "\ElteTo.ini")
                DBTemp.Open()
                Dim DParams As New CADOParameters
                DParams.Add("@strFacCD", Facility_Id)
                DsTemp.OpenStoredProc("uspPTA_GetFacility_Profile", DBTemp, DParams)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                WriteEvent("Physio Open SQLPOC - uspPTA_GetFacility_Profile: " & ex.Message)
            End Try

            ' Same null-to-empty mapping as the Kindred profile, on the Fac-prefixed columns;
            ' FacilityInfo again needs both name and phone.
            If Not IsDBNull(DsTemp.Fields("FacName").value) And Not IsDBNull(DsTemp.Fields("FacPhone").value) Then
                SetReg("FacilityInfo", DeQuote(DsTemp.Fields("FacName").value & " " & CStr(DsTemp.Fields("FacPhone").value), False))
                SetReg("Facility", DeQuote(DsTemp.Fields("FacName").value, False))
            Else
                SetReg("FacilityInfo", "")
                SetReg("Facility", "")
            End If
            If Not IsDBNull(DsTemp.Fields("FacStreet1").value) Then
                SetReg("Address1", DeQuote(DsTemp.Fields("FacStreet1").value, False))
            Else
                SetReg("Address1", "")
            End If
            If Not IsDBNull(DsTemp.Fields("FacCity").value) Then
                SetReg("City", DeQuote(DsTemp.Fields("FacCity").value, False))
            Else
                SetReg("City", "")
            End If
            If Not IsDBNull(DsTemp.Fields("FacState").value) Then
                SetReg("State", DeQuote(DsTemp.Fields("FacState").value, False))
            Else
                SetReg("State", "")
            End If
            If Not IsDBNull(DsTemp.Fields("FacZip").value) Then
                SetReg("Zip", DeQuote(CStr(DsTemp.Fields("FacZip").value), False))
            Else
                SetReg("Zip", "")
            End If
            If Not IsDBNull(DsTemp.Fields("FacPhone").value) Then
                SetReg("Phone", DeQuote(CStr(DsTemp.Fields("FacPhone").value), False))
            Else
                SetReg("Phone", "")
            End If
            If Not IsDBNull(DsTemp.Fields("FacFax").value) Then
                SetReg("Fax", DeQuote(CStr(DsTemp.Fields("FacFax").value), False))
            Else
                SetReg("Fax", "")
            End If
            ' FacLogoPath is written only on this branch; the empty-list branch above does not
            ' clear it.
            If Not IsDBNull(DsTemp.Fields("FacLogoPath").value) Then
                SetReg("FacLogoPath", DeQuote(CStr(DsTemp.Fields("FacLogoPath").value), False))
            Else
                SetReg("FacLogoPath", "")
            End If
            DsTemp.Close()
            DBTemp.Close()
        End If

        ' IsPhysioAdmin opens its own connection and reruns the per-user query; its result
        ' overrides Office but not PhysioOffice.
        If IsPhysioAdmin() Then SetReg("Office", "MASTER")
    End Sub

    ''' <summary>
    ''' Admin status comes from Windows group membership, not the database. The domain prefix is
    ''' kept with its backslash, so "CORP\jsmith" checks the role "CORP\GG_APP_VelviZa_ADM".
    ''' </summary>
    Private Function IsKindredAdmin() As Boolean

        Dim ID As String
        Dim user As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent)

        ID = user.Identity.Name
        ' Trims characters from the end until the remainder ends in a backslash. For a login
        ' without a backslash the remainder becomes empty, and the group name is checked with no
        ' domain prefix.
        Do Until ID.Substring(Len(ID) - 1) = "\"
            ID = ID.Substring(0, Len(ID) - 1)
            If ID = "" Then Exit Do
        Loop

        ' IsInRole with a string tests the Windows token's group membership by name.
        If user.IsInRole(ID + "GG_APP_VelviZa_ADM") Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Unlike IsKindredAdmin, this decides from the database: it repeats the
    ''' uspPTA_GetFacility_ByUser call used by GetPhysioFacilityIds and reads the Admin column of
    ''' the row the recordset is on after opening. Any exception gives False.
    ''' </summary>
    Private Function IsPhysioAdmin() As Boolean

        Dim DsTemp As New CADORecordset
        Dim DBTemp As New OleDbConnection
        Dim sUsrCD As String
        Dim str As String = ""
        sUsrCD = ""
        sUsrCD = System.Security.Principal.WindowsIdentity.GetCurrent.Name

        ' Here the domain is trimmed off sUsrCD itself, and the bare name collects in str, which
        ' is what gets passed.
        Do Until sUsrCD.Substring(Len(sUsrCD) - 1) = "\"
            str = sUsrCD.Substring(Len(sUsrCD) - 1, 1) + str
            sUsrCD = sUsrCD.Substring(0, Len(sUsrCD) - 1)
            If sUsrCD = "" Then Exit Do
        Loop

        Try
            DBTemp.ConnectionString = PIC.GetIni("ElteTo", "SQLDSN", Application.StartupPath & "\ElteTo.ini")
            DBTemp.Open()
            Dim DParams As New CADOParameters
            DParams.Add("@strUsrCD", str)
            DsTemp.OpenStoredProc("uspPTA_GetFacility_ByUser", DBTemp, DParams)
            ' Only a value equal to "True" counts; AndAlso skips the comparison when the column is
            ' null.
            If Not IsDBNull(DsTemp.Fields("Admin").value) AndAlso DsTemp.Fields("Admin").value = "True" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("Physio Open SQLPOC - uspPTA_GetFacility_Profile: " & ex.Message)
            Return False
        Finally
            DsTemp.Close()
            DBTemp.Close()
        End Try

    End Function
End Module
