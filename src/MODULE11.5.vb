Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.Globalization
Partial Module MODULE11
    ''' <summary>
    ''' Runs the whole conversion in one pass and returns True once everything has been committed.
    ''' No path returns False, because any error other than 53 shows a message and stops the program
    ''' with End before the Return is reached.
    ''' </summary>
    Friend Function ConvertData() As Boolean
        ' rsConvert is reused for every read from the old database, and each section closes it
        ' before reopening it with the next query. rs2 holds only the single-value Max queries run
        ' against DB inside DTrans.
        Dim rsConvert As New CADORecordset
        Dim rs2 As New CADORecordset
        Dim sql As String
        ' ListcodeCounter is reused by every section as its next-key counter and is reset from a
        ' Max query at the start of each one. In the history part it serves as a key offset
        ' instead.
        Dim ListcodeCounter, code, x, Y As Integer
        Dim OAccess As New OleDb.OleDbConnection
        Dim Z, FilePath As String
        Dim FileName, DestFilePath As String
        Dim i As Integer
        Dim Keys() As String
        Dim Service, SubService As String
        Dim DateVar As DateTime
        Dim s, w As Integer
        ' From here on, any error jumps to ConvertError. Error 53 resumes at the statement after
        ' the failing one, so later steps keep running.
        On Error GoTo ConvertError
        ' Both names start empty, so a Security.Program letter that matches no Case leaves them
        ' empty.
        Service = "" : SubService = ""
        ' The program letter picks the registry application and section names under which the
        ' older installation stored its settings.
        Select Case Security.Program
            Case "B"
                Service = "Thera-Band® Exercise Software"
                SubService = "ExerciseExpertTheraband2"
            Case "T"
                Service = "Exercise Expert Thera-Band® Collection"
                SubService = "ExerciseExpertTheraband"
            Case "A"
                Service = "Exercise Pro - Active Care"
                SubService = "ActiveCare"
            Case "E"
                Service = "Exercise Expert"
                SubService = "ExerciseExpert"
            Case "P"
                Service = "Exercise Pro"
                SubService = "ExercisePro"
                ' For "P", when that section has no DBMPath value, the "A" section is used
                ' instead, so settings and data are then read from there.
                If GetSetting(Service, SubService, "DBMPath", "") = "" Then
                    'See if they can convert from Active Care
                    Service = "Exercise Pro - Active Care"
                    SubService = "ActiveCare"
                End If
            Case Else
        End Select
        ' GetSetting stores values under HKCU\Software\VB and VBA Program
        ' Settings\<application>\<section>. Opening that key directly lets the loop list every
        ' value name in the section, which GetSetting alone cannot do.
        Dim regkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\" & Service & "\" & SubService)
        ' GetValueNames returns every value name in the section, including names this method never
        ' reads elsewhere.
        Keys = regkey.GetValueNames()
        For i = 0 To Keys.Length - 1
            ' Values that describe the old installation itself are not carried over: its folders,
            ' serial number, facility, network code, convert flag, and window position and size.
            ' Only EXEPATH is matched regardless of case; the other names must match exactly.
            If Keys(i) <> "DBMPath" And Keys(i) <> "PicPath" And Keys(i) <> "HelpPath" And Keys(i) <> "SerialNumber" And Keys(i).ToUpper <> "EXEPATH" And Keys(i) <> "Facility" And Keys(i) <> "FacilityInfo" And Keys(i) <> "Convert" And Keys(i) <> "NetworkCode" And Keys(i) <> "X" And Keys(i) <> "Y" And Keys(i) <> "Width" And Keys(i) <> "Height" Then
                ' SetReg receives each remaining name together with its raw registry value.
                SetReg(Keys(i), regkey.GetValue(Keys(i)))
            End If
        Next
        ' A SQLServer setting of "True" means SQLDSN holds a full connection string. Otherwise the
        ' old data is a Jet database file in the DBMPath folder, so DBMPath must end with a path
        ' separator for the file name to join correctly.
        If GetSetting(Service, SubService, "SQLServer", "False") = "True" Then OAccess.ConnectionString = GetSetting(Service, SubService, "SQLDSN", "") Else OAccess.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Trim(GetSetting(Service, SubService, "DBMPath", "")) & "velviza4.mdb;"
        ' OAccess is only read from. All writes below go through DC.Execute with DTrans, so
        ' nothing is kept unless the Commit at the end runs.
        OAccess.Open()
        'Begin SQL Server Transaction
        DTrans = DB.BeginTransaction
        '*************************** Update Listcodes *************************************
        'First update list codes
        sql = "Select ListCode, Code, LanguageCode, Description, Sublist, [Default], Conversion, "
        ' Lists 9, 8, 7 and 6 get the same treatment, and only entries above a per-list code are
        ' read (4, 9, 6 and 25). The ordering by Code, then LanguageCode, is what the counter step
        ' at the end of the loop relies on.
        sql = sql & "Locked, Other from ListCode where ListCode = 9 and Code > 4 order by Code, LanguageCode "
        rsConvert.Open(sql, OAccess, "", False)
        sql = "Select Max(Code) from ListCode where ListCode = 9"
        rs2.Open(sql, DB, DTrans)
        ' Copied entries are numbered after the largest Code already in the target list: if the
        ' target's highest Code in list 9 is 12, the first copied entry becomes 13.
        ListcodeCounter = rs2.Fields(0).Value + 1
        rs2.Close()
        While Not rsConvert.EOF
            sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, "
            ' The new Code is also written as ListOrder, so copied entries sort after the existing
            ' ones, in the order they had in the old list.
            sql = sql & "[Default], Conversion, Locked, Other, ListOrder) Values (9, " & ListcodeCounter
            sql = sql & ", " & CStr(rsConvert.Fields("LanguageCode").Value) & ", '"
            ' The description has its single quotes doubled so it stays inside its string literal;
            ' the other columns are pasted in as read.
            sql = sql & CStr(rsConvert.Fields("Description").Value & "").Replace("'", "''") & "', " & rsConvert.Fields("SubList").value
            sql = sql & ", " & rsConvert.Fields("Default").value & ", " & rsConvert.Fields("Conversion").value
            sql = sql & ", " & rsConvert.Fields("Locked").value & ", " & rsConvert.Fields("Other").valuetype
            sql = sql & ", " & ListcodeCounter & ")"
            DC.Execute(sql, DTrans, False)
            ' Code is captured before MoveNext because the comparison below needs the previous
            ' row's Code once the cursor has moved.
            code = rsConvert.Fields("Code").value
            rsConvert.MoveNext()
            ' Rows arrive sorted by Code, then LanguageCode. The new Code advances only when the
            ' next row's Code differs from this row's, so translations keep their entry's Code.
            ' Rows (5,0), (5,1), (6,0) with a counter starting at 20 get Codes 20, 20, 21.
            If Not rsConvert.EOF Then If rsConvert.Fields("Code").value <> code Then ListcodeCounter += 1
        End While
        rsConvert.Close()
        sql = "Select ListCode, Code, LanguageCode, Description, Sublist, [Default], Conversion, "
        ' The same copy is repeated for list 8, reading entries above Code 9 and numbering after
        ' the target's highest Code in list 8.
        sql = sql & "Locked, Other from ListCode where ListCode = 8 and Code > 9 order by Code, LanguageCode "
        rsConvert.Open(sql, OAccess, "", False)
        sql = "Select Max(Code) from ListCode where ListCode = 8"
        rs2.Open(sql, DB, DTrans)
        ListcodeCounter = rs2.Fields(0).Value + 1
        rs2.Close()
        While Not rsConvert.EOF
            sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, "
            sql = sql & "[Default], Conversion, Locked, Other, ListOrder) Values (8, " & ListcodeCounter
            sql = sql & ", " & CStr(rsConvert.Fields("LanguageCode").Value) & ", '"
            sql = sql & CStr(rsConvert.Fields("Description").Value & "").Replace("'", "''") & "', " & rsConvert.Fields("SubList").value
            sql = sql & ", " & rsConvert.Fields("Default").value & ", " & rsConvert.Fields("Conversion").value
            sql = sql & ", " & rsConvert.Fields("Locked").value & ", " & rsConvert.Fields("Other").valuetype
            sql = sql & ", " & ListcodeCounter & ")"
            DC.Execute(sql, DTrans, False)
            code = rsConvert.Fields("Code").value
            rsConvert.MoveNext()
            If Not rsConvert.EOF Then If rsConvert.Fields("Code").value <> code Then ListcodeCounter += 1
        End While
        rsConvert.Close()
        sql = "Select ListCode, Code, LanguageCode, Description, Sublist, [Default], Conversion, "
        ' The same copy is repeated for list 7, reading entries above Code 6.
        sql = sql & "Locked, Other from ListCode where ListCode = 7 and Code > 6 order by Code, LanguageCode "
        rsConvert.Open(sql, OAccess, "", False)
        sql = "Select Max(Code) from ListCode where ListCode = 7"
        rs2.Open(sql, DB, DTrans)
        ListcodeCounter = rs2.Fields(0).Value + 1
        rs2.Close()
        While Not rsConvert.EOF
            sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, "
            sql = sql & "[Default], Conversion, Locked, Other, ListOrder) Values (7, " & ListcodeCounter
            sql = sql & ", " & CStr(rsConvert.Fields("LanguageCode").Value) & ", '"
            sql = sql & CStr(rsConvert.Fields("Description").Value & "").Replace("'", "''") & "', " & rsConvert.Fields("SubList").value
            sql = sql & ", " & rsConvert.Fields("Default").value & ", " & rsConvert.Fields("Conversion").value
            sql = sql & ", " & rsConvert.Fields("Locked").value & ", " & rsConvert.Fields("Other").valuetype
            sql = sql & ", " & ListcodeCounter & ")"
            DC.Execute(sql, DTrans, False)
            code = rsConvert.Fields("Code").value
            rsConvert.MoveNext()
            If Not rsConvert.EOF Then If rsConvert.Fields("Code").value <> code Then ListcodeCounter += 1
        End While
        rsConvert.Close()
        sql = "Select ListCode, Code, LanguageCode, Description, Sublist, [Default], Conversion, "
        ' The same copy is repeated for list 6, reading entries above Code 25.
        sql = sql & "Locked, Other from ListCode where ListCode = 6 and Code > 25 order by Code, LanguageCode "
        rsConvert.Open(sql, OAccess, "", False)
        sql = "Select Max(Code) from ListCode where ListCode = 6"
        rs2.Open(sql, DB, DTrans)
        ListcodeCounter = rs2.Fields(0).Value + 1
        rs2.Close()
        While Not rsConvert.EOF
            sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, "
            sql = sql & "[Default], Conversion, Locked, Other, ListOrder) Values (6, " & ListcodeCounter
            sql = sql & ", " & CStr(rsConvert.Fields("LanguageCode").Value) & ", '"
            sql = sql & CStr(rsConvert.Fields("Description").Value & "").Replace("'", "''") & "', " & rsConvert.Fields("SubList").value
            sql = sql & ", " & rsConvert.Fields("Default").value & ", " & rsConvert.Fields("Conversion").value
            sql = sql & ", " & rsConvert.Fields("Locked").value & ", " & rsConvert.Fields("Other").ValueType
            sql = sql & ", " & ListcodeCounter & ")"
            DC.Execute(sql, DTrans, False)
            code = rsConvert.Fields("Code").value
            rsConvert.MoveNext()
            If Not rsConvert.EOF Then If rsConvert.Fields("Code").value <> code Then ListcodeCounter += 1
        End While
        rsConvert.Close()
        '*************************** End Update Listcodes *************************************
        '*************************** Update Practitioner  *************************************
        sql = "Select * from "
        ' Practitioners with code 1 or less are left out. The rest are renumbered after the
        ' target's highest Practitioner_Code, or from 0 if the target table is empty.
        sql = sql & "Practitioner where Practitioner_Code > 1 order by Practitioner_Code"
        rsConvert.Open(sql, OAccess, "", False)
        sql = "Select Max(Practitioner_Code) from Practitioner "
        rs2.Open(sql, DB, DTrans)
        If IsDBNull(rs2.Fields(0).Value) Then ListcodeCounter = 0 Else ListcodeCounter = rs2.Fields(0).Value + 1
        rs2.Close()
        i = 0
        While Not rsConvert.EOF
            sql = "Insert into Practitioner ("
            ' Column names come from the source recordset, so the insert depends on the target
            ' Practitioner table having columns with the same names.
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).Name & ", "
            Next
            ' Each loop leaves a trailing ", ", and cutting the last two characters closes the
            ' list: "Insert into Practitioner (A, B, " becomes "Insert into Practitioner (A, B)
            ' Values (".
            sql = sql.Substring(0, Len(sql) - 2) & ") Values ("
            For i = 0 To rsConvert.Fields.Count - 1
                ' Only the key is replaced with the counter; every other column's ValueType text
                ' goes into the values list unchanged.
                If rsConvert.Fields(i).Name.ToLower = "practitioner_code" Then
                    sql = sql & ListcodeCounter.ToString & ", "
                Else
                    sql = sql & rsConvert.Fields(i).ValueType & ", "
                End If
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ")"
            DC.Execute(sql, DTrans, False)
            ' The counter advances once per practitioner row, so the new codes are consecutive in
            ' the source's key order.
            ListcodeCounter += 1
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        '*************************** End Update Practitioner  *************************************
        '*************************** Update Exercise ******************************************
        'User added exercises
        sql = "Select * from Exercise where Exercise_Code = 'U'"
        ' Rows with Exercise_Code 'U' keep their original Exercise_Counter. Their text, pictures
        ' and muscle links, copied below, therefore still match them by counter and code; nothing
        ' here renumbers them.
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into Exercise ("
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).Name & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ") Values ("
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).ValueType & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ")"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        ' Text rows for those exercises, in every language, are copied column for column in the
        ' same way.
        sql = "Select * from Exercise_Text where Exercise_Code = 'U'"
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into Exercise_Text ("
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).Name & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ") Values ("
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).ValueType & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ")"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        ' Picture rows of the 'U' exercises follow, again keeping every column as read.
        sql = "Select * from Picture where Exercise_Code = 'U'"
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into Picture ("
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).Name & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ") Values ("
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).ValueType & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ")"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        ' Muscle links are copied through their three named columns: the counter and muscle number
        ' are written bare, and the code is written as quoted text.
        sql = "Select Exercise_Counter, Exercise_Code, Muscle_Number from MELink where "
        sql = sql & "Exercise_Code = 'U'"
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into MELink (Exercise_Counter, Exercise_Code, Muscle_Number) Values ("
            sql = sql & CStr(rsConvert.Fields("Exercise_Counter").Value) & ", '"
            sql = sql & rsConvert.Fields("Exercise_Code").Value & "', "
            sql = sql & rsConvert.Fields("Muscle_Number").Value & ")"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        'Convert ExerciseCriteria
        sql = "Select ExerciseCriteriaId, Description from ExerciseCriteria"
        ' Every criterion and every criterion link is copied, not only those of 'U' exercises.
        ' Criterion descriptions have their quotes doubled.
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into ExerciseCriteria (ExerciseCriteriaId, Description) Values ("
            sql = sql & CStr(rsConvert.Fields("ExerciseCriteriaId").Value) & ", '"
            sql = sql & CStr(rsConvert.Fields("Description").Value & "").Replace("'", "''") & "') "
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        'Convert ExerciseCriteriaLink
        sql = "Select Exercise_Counter, Exercise_Code, ExerciseCriteriaId "
        sql = sql & "from ExerciseCriteriaLink "
        ' Links keep their old ExerciseCriteriaId values, which match the criteria inserted just
        ' above.
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into ExerciseCriteriaLink (Exercise_Counter, Exercise_Code, "
            sql = sql & "ExerciseCriteriaId) Values ("
            sql = sql & CStr(rsConvert.Fields("Exercise_Counter").Value) & ", '"
            sql = sql & rsConvert.Fields("Exercise_Code").Value & "', "
            sql = sql & CStr(rsConvert.Fields("ExerciseCriteriaId").Value) & ")"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        'Use Exercise Expert exercises for others
        sql = "Select * from Exercise where Exercise_Code = 'E' and Update_Date > #1/1/1900# "
        sql = sql & "and Exercise_Counter not in (676, 1565, 1887, 1894, 1896)" ' These are new exercises in Selvotro - Do not want to update.
        rsConvert.Open(sql, OAccess, "", True)
        While Not rsConvert.EOF
            sql = "Update Exercise Set "
            ' The columns are split over two UPDATE statements, fields 0 to 100 in the first and
            ' 101 onward in the second, both keyed by counter and code. The two key columns are
            ' left out of each Set list.
            For i = 0 To 100
                If rsConvert.Fields(i).Name <> "Exercise_Counter" And rsConvert.Fields(i).Name <> "Exercise_Code" Then sql = sql & rsConvert.Fields(i).Name & " = " & rsConvert.Fields(i).ValueType & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & " where Exercise_Counter = "
            sql = sql & CStr(rsConvert.Fields("Exercise_Counter").Value) & " and Exercise_Code = '"
            sql = sql & rsConvert.Fields("Exercise_Code").Value & "'"
            DC.Execute(sql, DTrans, False)
            sql = "Update Exercise Set "
            ' This is the second half of the same row's columns, with the same where clause.
            For i = 101 To rsConvert.Fields.Count - 1
                If rsConvert.Fields(i).Name <> "Exercise_Counter" And rsConvert.Fields(i).Name <> "Exercise_Code" Then sql = sql & rsConvert.Fields(i).Name & " = " & rsConvert.Fields(i).ValueType & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & " where Exercise_Counter = "
            sql = sql & CStr(rsConvert.Fields("Exercise_Counter").Value) & " and Exercise_Code = '"
            sql = sql & rsConvert.Fields("Exercise_Code").Value & "'"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        ' For 'E' exercises still at the base date whose old description starts with "*", a "*" is
        ' put in front of the target's description; the rest of the target row is left as it was.
        sql = "Select * from Exercise where Exercise_Code = 'E' and Update_Date = #1/1/1900# "
        sql = sql & "and Exercise_Counter not in (676, 1565, 1887, 1894, 1896) and " &
            "Left(Exercise_Description,1) = '*' "
        rsConvert.Open(sql, OAccess, "", True)
        While Not rsConvert.EOF
            sql = "Update Exercise Set Exercise_Description = '*' + Exercise_Description where "
            sql = sql & "Exercise_Code = 'E' and Exercise_Counter = " & rsConvert.Fields("Exercise_Counter").value
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        '*************************** End Update Exercise **************************************
        '*************************** Update Picture     ***************************************
        sql = "Select Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, "
        sql = sql & "Exercise_Special_Instructions, Sets, Repetitions, Times_Code, Weight, "
        sql = sql & "Weight_Code, Rest, Rest_Code, Hold, Hold_Code, Update_Date, Repetitions_Flag, "
        sql = sql & "Rate, Rate_Code, Rate2, Repetition_Code from Exercise_Text where "
        ' Text rows of every code except 'U' with a later Update_Date replace the target's values,
        ' matched by counter, code and language.
        sql = sql & "Exercise_Code <> 'U' and Update_date > #1/1/1900# "
        sql = sql & "and Exercise_Counter not in (676, 1565, 1887, 1894, 1896)" ' These are new exercises in Selvotro - Do not want to update.
        rsConvert.Open(sql, OAccess, "", True)
        While Not rsConvert.EOF
            ' Code columns above a cut-off (5 for Times_Code, 17 for Weight_Code, 4 for the
            ' others) get x, Y, w or s added; lower codes are written as read. Update_Date is
            ' formatted with the invariant culture as MM/dd/yyyy HH:mm:ss between # marks, so the
            ' literal does not change with the machine's regional settings.
            sql = "Update Exercise_Text Set Exercise_Text = '" & DeQuote(rsConvert.Fields("Exercise_Text").Value, False) & "', Exercise_Special_Instructions = '" &
            DeQuote(rsConvert.Fields("Exercise_Special_Instructions").Value, False) & "', Sets = " & rsConvert.Fields("Sets").Value & ", " &
            "Repetitions = " & rsConvert.Fields("Repetitions").Value & ", " &
            "Times_Code = " & IIf(rsConvert.Fields("Times_Code").Value > 5, rsConvert.Fields("Times_Code").Value + x, rsConvert.Fields("Times_Code").Value) & ", " &
            "Weight = '" & rsConvert.Fields("Weight").Value & "', " &
            "Weight_Code = " & IIf(rsConvert.Fields("Weight_Code").Value > 17, rsConvert.Fields("Weight_Code").Value + Y, rsConvert.Fields("Weight_Code").Value) & ", " &
            "Rest = " & rsConvert.Fields("Rest").Value & ", " &
            "Rest_Code = " & IIf(rsConvert.Fields("Rest_Code").Value > 4, rsConvert.Fields("Rest_Code").Value + w, rsConvert.Fields("Rest_Code").Value) & ", " &
            "Hold = " & rsConvert.Fields("Hold").Value & ", " &
            "Hold_Code = " & IIf(rsConvert.Fields("Hold_Code").Value > 4, rsConvert.Fields("Hold_Code").Value + w, rsConvert.Fields("Hold_Code").Value) & ", " &
            "Update_Date = #" & CDate(rsConvert.Fields("Update_Date").Value).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#, " &
            "Repetitions_Flag = " & rsConvert.Fields("Repetitions_Flag").Value & ", " &
            "Rate = " & rsConvert.Fields("Rate").Value & ", " &
            "Rate_Code = " & IIf(rsConvert.Fields("Rate_Code").Value > 4, rsConvert.Fields("Rate_Code").Value + w, rsConvert.Fields("Rate_Code").Value) & ", " &
            "Rate2 = " & rsConvert.Fields("Rate2").Value & ", "
            ' A null Repetition_Code is written as 1; otherwise it is shifted above 4 like the
            ' other codes.
            If IsDBNull(rsConvert.Fields("Repetition_Code").Value) Then
                sql = sql & "Repetition_Code = 1 "
            Else
                sql = sql & "Repetition_Code = " & IIf(rsConvert.Fields("Repetition_Code").Value > 4, rsConvert.Fields("Repetition_Code").Value + s, rsConvert.Fields("Repetition_Code").Value) & " "
            End If
            ' The where clause pins one text row by counter, code and language, so each source row
            ' updates at most one target row.
            sql = sql & "Where Exercise_Counter = " & rsConvert.Fields("Exercise_Counter").Value
            sql = sql & " and Exercise_Code = '" & rsConvert.Fields("Exercise_Code").Value & "' and "
            sql = sql & "Language_Code = " & rsConvert.Fields("Language_Code").Value
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        'Picture file
        sql = "Select Exercise_Counter, Exercise_Code, Picture_Seq, Update_Date, Picture, "
        ' Only 'E' pictures with a later Update_Date are read, again skipping the five listed
        ' counters.
        sql = sql & "Alignment, OldPicture from Picture where Exercise_Code = 'E' and "
        sql = sql & "Update_Date > #1/1/1900# and Exercise_Counter not in (676, 1565, 1887, 1894, 1896)" ' These are new exercises in Selvotro - Do not want to update.
        rsConvert.Open(sql, OAccess, "", True)
        While Not rsConvert.EOF
            ' The date uses the same invariant format as the text update; Picture, Alignment and
            ' OldPicture are written as quoted text.
            sql = "Update Picture Set Update_Date = #" & CDate(rsConvert.Fields("Update_Date").Value).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            sql += "#, Picture = '" & rsConvert.Fields("Picture").Value & "', Alignment = '"
            sql += rsConvert.Fields("Alignment").Value & "', OldPicture = '"
            sql += rsConvert.Fields("OldPicture").Value & "' "
            sql = sql & "Where Exercise_Counter = " & CStr(rsConvert.Fields("Exercise_Counter").Value)
            sql += " and Exercise_Code = '" & rsConvert.Fields("Exercise_Code").Value & "' and "
            ' Each row updates the picture of its exercise that has the same sequence number.
            sql += "Picture_Seq = " & rsConvert.Fields("Picture_Seq").Value & " "
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        '*************************** End Update Picture     ***********************************
        '*************************** Update Complementary *************************************
        'Remove Complementary Program
        sql = "Delete from Exercise where Exercise_Code = 'P'"
        DC.Execute(sql, DTrans, False)
        sql = "Select * from Exercise where Exercise_Code = 'P'"
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into Exercise ("
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).Name & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ") Values ("
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).ValueType & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ")"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        '*************************** End Update Complementary *********************************
        '*************************** Update Protocol      *************************************
        DC.Execute("Delete from Protocol", DTrans, False)
        ' The target Protocol table has just been emptied, so after this loop it holds only rows
        ' read here, each given Program 'M'.
        sql = "Select Protocol_Counter, Protocol.Exercise_Counter, Protocol.Exercise_Code, Exercise_Seq, "
        sql += "Standard_Flag, Protocol.Update_Date, KCriteria, ICD9, [Comment], Protocol.Exercise_Text, "
        sql += "Protocol.Exercise_Special_Instructions, Protocol.Sets, Protocol.Repetitions, Protocol.Times_Code, Protocol.Weight, "
        sql += "Protocol.Weight_Code, Protocol.Rest, Protocol.Rest_Code, Protocol.Hold, Protocol.Hold_Code, Protocol.Rate, Protocol.Rate_Code, Protocol.Rate2, "
        sql += "Protocol.Repetition_Code from Protocol "
        rsConvert.Open(sql, OAccess, "", False)
        'Update Protocol Data
        While Not rsConvert.EOF
            sql = "Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, "
            sql += "Exercise_Seq, Standard_Flag, Update_Date, KCriteria, ICD9, Comment, "
            sql += "Exercise_Text, Exercise_Special_Instructions, Sets, Repetitions, "
            sql += "Times_Code, Weight, Weight_Code, Rest, Rest_Code, Hold, Hold_Code, "
            sql += "Rate, Rate_Code, Rate2, Repetition_Code, Program) Values ("
            sql += rsConvert.Fields("Protocol_Counter").Valuetype & ", "
            sql += rsConvert.Fields("Exercise_Counter").ValueType & ", "
            sql += rsConvert.Fields("Exercise_Code").Valuetype & ", "
            sql += rsConvert.Fields("Exercise_Seq").Valuetype & ", "
            sql += rsConvert.Fields("Standard_Flag").Valuetype & ", "
            sql += rsConvert.Fields("Update_Date").Valuetype & ", "
            sql += rsConvert.Fields("KCriteria").Valuetype & ", "
            sql += rsConvert.Fields("ICD9").Valuetype & ", "
            sql += rsConvert.Fields("Comment").Valuetype & ", "
            sql += rsConvert.Fields("Exercise_text").Valuetype & ", "
            sql += rsConvert.Fields("Exercise_Special_Instructions").Valuetype & ", "
            sql += rsConvert.Fields("Sets").Valuetype & ", "
            sql += rsConvert.Fields("Repetitions").Valuetype & ", "
            sql += rsConvert.Fields("Times_Code").Valuetype & ", "
            sql += rsConvert.Fields("Weight").Valuetype & ", "
            sql += rsConvert.Fields("Weight_Code").Valuetype & ", "
            sql += rsConvert.Fields("Rest").Valuetype & ", "
            sql += rsConvert.Fields("Rest_Code").Valuetype & ", "
            sql += rsConvert.Fields("Hold").Valuetype & ", "
            sql += rsConvert.Fields("Hold_Code").Valuetype & ", "
            sql += rsConvert.Fields("Rate").Valuetype & ", "
            sql += rsConvert.Fields("Rate_Code").Valuetype & ", "
            sql += rsConvert.Fields("Rate2").Valuetype & ", "
            sql += rsConvert.Fields("Repetition_Code").ValueType & ", 'M')"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        'Update the Program where Exercise_Counter = 676 to Exercise_Counter = 677
        sql = "Update Protocol Set Exercise_Counter = 677 where Exercise_Counter = 676"
        DC.Execute(sql, DTrans, False)
        'Update Exercise_Counter
        sql = "Update Protocol Set Exercise_Counter = 1565 where Exercise_Counter = 1566"
        DC.Execute(sql, DTrans, False)
        sql = "Update Protocol Set Exercise_Counter = 1887 where Exercise_Counter = 1888"
        DC.Execute(sql, DTrans, False)
        sql = "Update Protocol Set Exercise_Counter = 1894 where Exercise_Counter = 1893"
        DC.Execute(sql, DTrans, False)
        sql = "Update Protocol Set Exercise_Counter = 1896 where Exercise_Counter = 1895"
        DC.Execute(sql, DTrans, False)
        '*************************** Update Protocol      *************************************
        '*************************** Update history       *************************************
        sql = "Select * from History "
        ' Every history row is read, and each key is shifted by one offset so it cannot collide
        ' with keys already in the target.
        rsConvert.Open(sql, OAccess, "", False)
        sql = "Select Max(History_Key) from History"
        rs2.Open(sql, DB, DTrans)
        ' The offset is the target's largest History_Key plus one, or 0 if the table is empty:
        ' with a target maximum of 40, source key 3 becomes 44. The same offset is reused for
        ' History_Detail and for marking rows in the standard text section, so ListcodeCounter
        ' must not change between here and there.
        If IsDBNull(rs2.Fields(0).Value) Then ListcodeCounter = 0 Else ListcodeCounter = rs2.Fields(0).Value + 1
        rs2.Close()
        While Not rsConvert.EOF
            ' DateVar is set only for rows that have a date. The insert writes Null for a null
            ' date instead of reading DateVar, so an earlier row's date is not reused.
            If Not IsDBNull(rsConvert.Fields("Date").value) Then DateVar = CType(rsConvert.Fields("Date").value, DateTime)
            ' Rows without a History_Key are not inserted.
            If Not IsDBNull(rsConvert.Fields("History_Key").Value) Then
                sql = "Insert into History (First_Name, Last_Name, Practitioner_Name, [Date], [Language], "
                sql += "[Comment], History_Key, Office_Code, GridStart, GridDays, ChartComment, "
                sql += "ClientId, Email, Inactive, ClientGuid) Values ("
                sql += rsConvert.Fields("First_Name").ValueType() & ", "
                sql += rsConvert.Fields("Last_Name").ValueType() & ", "
                sql += rsConvert.Fields("Practitioner_Name").ValueType & ", "
                ' The date is written as MM/dd/yyyy with US formatting between # marks. ClientGuid
                ' gets an empty string for every copied row.
                sql += IIf(IsDBNull(rsConvert.Fields("Date").Value), "Null", "#" & DateVar.ToString("MM/dd/yyyy", CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#") & ", "
                sql += rsConvert.Fields("Language").ValueType & ", "
                sql += rsConvert.Fields("Comment").ValueType & ", "
                sql += CStr(rsConvert.Fields("History_Key").Value + ListcodeCounter) & ", "
                sql += rsConvert.Fields("Office_Code").ValueType & ", "
                sql += rsConvert.Fields("GridStart").ValueType & ", "
                sql += rsConvert.Fields("GridDays").ValueType & ", "
                sql += rsConvert.Fields("ChartComment").ValueType & ", "
                sql += rsConvert.Fields("ClientId").ValueType & ", "
                sql += rsConvert.Fields("Email").ValueType & ", "
                sql += rsConvert.Fields("Inactive").ValueType & ", '')"
                DC.Execute(sql, DTrans, False)
            End If
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        'Update sql History_Detail
        sql = "Select Standard_Flag, History_Key, History_Detail.Exercise_Counter, "
        sql = sql & "History_Detail.Exercise_Code, Program, History_Detail.Sets, "
        sql = sql & "History_Detail.Repetitions, Repetitions_Code, History_Detail.Times_Units, History_Detail.Weight, History_Detail.Weight_Units, History_Detail.Hold, History_Detail.Hold_Units, History_Detail.Rest, History_Detail.Rest_Units, "
        sql = sql & "History_Detail.Rate, History_Detail.Rate_Units, History_Detail.Rate2, History_Detail.Repetition_Units, ASets, ARepetitions, AWeight, "
        sql = sql & "AHold, ARest, ARate, ARate2, ProgramOrder, Exercise_Text.Exercise_Text, "
        sql = sql & "Exercise_Text.Exercise_Special_Instructions from History_Detail, Exercise_Text "
        sql = sql & "where History_Detail.Exercise_Counter = Exercise_Text.Exercise_Counter and "
        sql = sql & "History_Detail.Exercise_Code = Exercise_Text.Exercise_Code and "
        sql = sql & "Exercise_Text.Language_Code = 0 and Standard_Flag = False "
        sql = sql & "Union All "
        sql = sql & "Select Standard_Flag, History_Key, History_Detail.Exercise_Counter, "
        sql = sql & "History_Detail.Exercise_Code, Program, History_Detail.Sets, "
        sql = sql & "History_Detail.Repetitions, Repetitions_Code, History_Detail.Times_Units, History_Detail.Weight, History_Detail.Weight_Units, History_Detail.Hold, History_Detail.Hold_Units, History_Detail.Rest, History_Detail.Rest_Units, "
        sql = sql & "History_Detail.Rate, History_Detail.Rate_Units, History_Detail.Rate2, History_Detail.Repetition_Units, ASets, ARepetitions, AWeight, "
        ' The two ' ' literals stand in for the text columns on standard rows, keeping both SELECT
        ' lists the same length.
        sql = sql & "AHold, ARest, ARate, ARate2, ProgramOrder, ' ', "
        sql = sql & "' ' from History_Detail where Standard_Flag = True "
        ' Because of the inner join, a non-standard detail whose exercise has no language 0 text
        ' row is not returned and not copied.
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into History_Detail (Standard_Flag, History_Key, Exercise_Counter, "
            sql = sql & "Exercise_Code, Program, Sets, Repetitions, Repetitions_Code, Times_Units, "
            sql = sql & "Weight, Weight_Units, Hold, Hold_Units, Rest, Rest_Units, Rate, Rate_Units, "
            sql = sql & "Rate2, Repetition_Units, ASets, ARepetitions, AWeight, AHold, ARest, ARate, "
            sql = sql & "ARate2, ProgramOrder, Exercise_Text, Exercise_Special_Instructions) Values ("
            sql = sql & rsConvert.Fields("Standard_Flag").Valuetype & ", "
            ' Adding the same offset as the history headers keeps each detail pointing at its
            ' copied header.
            sql = sql & CStr(rsConvert.Fields("History_Key").Value + ListcodeCounter) & ", "
            sql = sql & rsConvert.Fields("Exercise_Counter").Valuetype & ", "
            sql = sql & rsConvert.Fields("Exercise_Code").Valuetype & ", "
            sql = sql & rsConvert.Fields("Program").ValueType & ", "
            sql = sql & rsConvert.Fields("Sets").Valuetype & ", "
            sql = sql & rsConvert.Fields("Repetitions").Valuetype & ", "
            sql = sql & rsConvert.Fields("Repetitions_Code").ValueType & ", "
            sql = sql & rsConvert.Fields("Times_Units").Valuetype & ", "
            sql = sql & rsConvert.Fields("Weight").Valuetype & ", "
            sql = sql & rsConvert.Fields("Weight_Units").Valuetype & ", "
            sql = sql & rsConvert.Fields("Hold").Valuetype & ", "
            sql = sql & rsConvert.Fields("Hold_Units").Valuetype & ", "
            sql = sql & rsConvert.Fields("Rest").Valuetype & ", "
            sql = sql & rsConvert.Fields("Rest_Units").Valuetype & ", "
            sql = sql & rsConvert.Fields("Rate").Valuetype & ", "
            sql = sql & rsConvert.Fields("Rate_Units").Valuetype & ", "
            sql = sql & rsConvert.Fields("Rate2").Valuetype & ", "
            sql = sql & rsConvert.Fields("Repetition_Units").Valuetype & ", "
            sql = sql & rsConvert.Fields("ASets").valuetype & ", "
            sql = sql & rsConvert.Fields("ARepetitions").valuetype & ", "
            sql = sql & rsConvert.Fields("AWeight").valuetype & ", "
            sql = sql & rsConvert.Fields("AHold").valuetype & ", "
            sql = sql & rsConvert.Fields("ARest").valuetype & ", "
            sql = sql & rsConvert.Fields("ARate").valuetype & ", "
            sql = sql & rsConvert.Fields("ARate2").valuetype & ", "
            sql = sql & rsConvert.Fields("ProgramOrder").valuetype & ", "
            ' The last two columns are read by position: 27 and 28 are the text and special
            ' instructions, the final two columns of both halves of the union.
            sql = sql & rsConvert.Fields(27).ValueType & ", "
            sql = sql & rsConvert.Fields(28).ValueType & ")"
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        'Update Program where Exercise_Counter = 676 to Exercise_Counter = 677
        'Delete any records from the History_Detail table that match the History Key/Exercise_Counter but are not the
        'records we have converted 
        sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        sql = sql & "History_Detail where Exercise_Counter = 676) and Exercise_Counter = 677"
        DC.Execute(sql, DTrans, False)
        ' Rename step for the first pair, run after its delete.
        sql = "Update History_Detail Set Exercise_Counter = 677 where Exercise_Counter = 676"
        DC.Execute(sql, DTrans, False)
        'Update Exercise_Counter
        sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        sql = sql & "History_Detail where Exercise_Counter = 1566) and Exercise_Counter = 1565"
        DC.Execute(sql, DTrans, False)
        sql = "Update History_Detail Set Exercise_Counter = 1565 where Exercise_Counter = 1566"
        DC.Execute(sql, DTrans, False)
        sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        sql = sql & "History_Detail where Exercise_Counter = 1888) and Exercise_Counter = 1887"
        DC.Execute(sql, DTrans, False)
        sql = "Update History_Detail Set Exercise_Counter = 1887 where Exercise_Counter = 1888"
        DC.Execute(sql, DTrans, False)
        sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        sql = sql & "History_Detail where Exercise_Counter = 1893) and Exercise_Counter = 1894"
        DC.Execute(sql, DTrans, False)
        sql = "Update History_Detail Set Exercise_Counter = 1894 where Exercise_Counter = 1893"
        DC.Execute(sql, DTrans, False)
        sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        sql = sql & "History_Detail where Exercise_Counter = 1895) and Exercise_Counter = 1896"
        DC.Execute(sql, DTrans, False)
        sql = "Update History_Detail Set Exercise_Counter = 1896 where Exercise_Counter = 1895"
        DC.Execute(sql, DTrans, False)
        '*************************** End Update history   *************************************
        '*************************** Update Precautions   *************************************
        'Create new Standard_Text
        ' The standard rows copied above still hold old text counters. They are marked by a
        ' negative counter (Protocol holds only copied rows, copied details are those from the
        ' history offset ListcodeCounter on), so the renumbering below changes only them, each once.
        DC.Execute("Update Protocol set Exercise_Counter = -Exercise_Counter where Standard_Flag = -1", DTrans, False)
        ' The offset is passed as an OleDb parameter value. The command is created with DTrans so
        ' it runs in the same transaction as the uncommitted rows it has to mark.
        Dim Marked As New OleDb.OleDbCommand("Update History_Detail set Exercise_Counter = -Exercise_Counter where Standard_Flag = -1 and History_Key >= ?", DB, DTrans)
        Marked.Parameters.AddWithValue("?", ListcodeCounter)
        Marked.ExecuteNonQuery()
        ' Only standard texts with a later Update_Date are copied, and each one gets a fresh
        ' Text_Counter.
        sql = "Select * from Standard_Text where Update_Date > #1/1/1900#"
        rsConvert.Open(sql, OAccess, "", True)
        sql = "Select Max(Text_Counter) from Standard_Text"
        rs2.Open(sql, DB, DTrans)
        ' New counters start after the target's largest Text_Counter, or at 1 if the table is
        ' empty.
        If IsDBNull(rs2.Fields(0).Value) Then ListcodeCounter = 1 Else ListcodeCounter = rs2.Fields(0).Value + 1
        rs2.Close()
        While Not rsConvert.EOF
            sql = "Insert into Standard_Text ("
            ' Column names are taken from the source recordset, as in the other whole-row copies.
            For i = 0 To rsConvert.Fields.Count - 1
                sql = sql & rsConvert.Fields(i).Name & ", "
            Next
            sql = sql.Substring(0, Len(sql) - 2) & ") Values ("
            For i = 0 To rsConvert.Fields.Count - 1
                If rsConvert.Fields(i).Name = "Text_Counter" Then
                    ' Example: an old Text_Counter of 12, with a target maximum of 30, becomes 31,
                    ' and the protocol and detail rows marked -12 become 31. Only negative rows
                    ' match, so a row already given 31 is not renamed again when a later old
                    ' counter of 31 is processed.
                    sql = sql & ListcodeCounter & ", "
                    ' In Protocol and History_Detail, rows with Standard_Flag = -1 keep a
                    ' Text_Counter in Exercise_Counter. Both tables were filled earlier with the
                    ' old counters, marked negative above, so this section must stay after them.
                    ' Moved earlier, these updates would find no rows to renumber.
                    DC.Execute("Update Protocol set Exercise_Counter = " & ListcodeCounter & " where Standard_Flag = -1 and " &
                            "Exercise_Counter = -" & rsConvert.Fields(i).Value, DTrans, False)
                    DC.Execute("Update History_Detail set Exercise_Counter = " & ListcodeCounter & " where Standard_Flag = -1 and " &
                        "Exercise_Counter = -" & rsConvert.Fields(i).Value, DTrans, False)
                Else
                    ' The FileName column is not copied as read. It is replaced by a new name,
                    ' "PE" plus the counter, and the old file is copied under that name.
                    If rsConvert.Fields(i).Name = "FileName" Then
                        Z = GetSetting(Service, SubService, "PicPath", "") & rsConvert.Fields(i).Value & ".tx"
                        ' With counter 31, "00000" & "31" ends in "00031", giving PE00031.tx in
                        ' PicPath. The source is the old installation's PicPath plus the old
                        ' FileName and ".tx". The copy is skipped when both paths are the same
                        ' ignoring case.
                        FilePath = PicPath & "PE" & PIC.RightStr("00000" & CStr(ListcodeCounter), 5) & ".tx"
                        sql = sql & "'PE" & PIC.RightStr("00000" & CStr(ListcodeCounter), 5) & "', "
                        If Z.ToUpper <> FilePath.ToUpper Then FileCopy(Z, FilePath)
                        ' A second file named "PE1" plus four digits is copied too: the source
                        ' uses the last four characters of the old FileName, and the target uses
                        ' the counter padded to four, so counter 31 gives PE10031.tx. A missing
                        ' source file raises error 53, which the handler skips.
                        Z = GetSetting(Service, SubService, "PicPath", "") & "PE1" & PIC.RightStr(CStr(rsConvert.Fields(i).Value), 4) & ".tx"
                        FilePath = PicPath & "PE1" & PIC.RightStr("0000" & CStr(ListcodeCounter), 4) & ".tx" : If Z.ToUpper <> FilePath.ToUpper Then FileCopy(Z, FilePath)
                    Else
                        sql = sql & rsConvert.Fields(i).ValueType & ", "
                    End If
                End If
            Next
            ' Cuts the trailing ", " and closes the values list before the insert runs.
            sql = sql.Substring(0, Len(sql) - 2) & ")"
            DC.Execute(sql, DTrans, False)
            ' The counter advances once per standard text, so the new Text_Counters are
            ' consecutive in read order.
            ListcodeCounter += 1
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        ' Marked rows whose standard text was not copied take their old counter back.
        DC.Execute("Update Protocol set Exercise_Counter = -Exercise_Counter where Standard_Flag = -1 and Exercise_Counter < 0", DTrans, False)
        DC.Execute("Update History_Detail set Exercise_Counter = -Exercise_Counter where Standard_Flag = -1 and Exercise_Counter < 0", DTrans, False)
        'Add Stock_Comments
        sql = "Select * from StockComments"
        rsConvert.Open(sql, OAccess, "", False)
        While Not rsConvert.EOF
            sql = "Insert into StockComments (CommentId, [Comment], [Default], Description, Office_Code) Values ("
            sql = sql & rsConvert.Fields("CommentId").Valuetype & ", "
            sql = sql & rsConvert.Fields("Comment").Valuetype & ", "
            sql = sql & rsConvert.Fields("Default").Valuetype & ", "
            sql = sql & rsConvert.Fields("Description").Valuetype & ", "
            ' A source table with more than four columns is taken to have Office_Code; a table
            ' with four columns gets 'MASTER'.
            If rsConvert.Fields.Count > 4 Then
                sql = sql & rsConvert.Fields("Office_Code").Valuetype & ") "
            Else
                sql = sql & "'MASTER')"
            End If
            DC.Execute(sql, DTrans, False)
            rsConvert.MoveNext()
        End While
        rsConvert.Close()
        '*************************** End Update Precautions   *************************************
        FileName = Dir(GetSetting(Service, SubService, "PicPath", "") & "US*.cmp")
        While FileName <> ""
            FilePath = GetSetting(Service, SubService, "PicPath", "") & FileName
            DestFilePath = PicPath & FileName
            ' A file is not copied onto itself when the old and new picture folders are the same
            ' path.
            If FilePath.ToUpper <> DestFilePath.ToUpper Then FileCopy(FilePath, DestFilePath)
            FileName = Dir()
        End While
        ' The source connection is closed before the commit; only the commit makes the inserts and
        ' updates done through DTrans permanent.
        OAccess.Close()
        DTrans.Commit()     'Close SQL Server Transaction
        Return True
ConvertError:
        ' Error 53 is the runtime's file-not-found error. Resume Next skips the failing statement,
        ' so the standard text and comment file copies continue when a file is absent.
        If Err.Number = 53 Then Resume Next
        ' Any other error shows its number and text, and End then stops the program without
        ' reaching the Commit.
        MsgBox("Unable to convert - " & Err.Number & ": " & Err.Description)
        End
    End Function
End Module
