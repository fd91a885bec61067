' Copies data from a second Jet database into the program's own database inside one transaction on
' DB, then copies files and settings named in an INI section. Rows are read with H over the source
' connection DL, current maximum keys of the target are read with R inside the transaction, and
' every write goes through DC.Execute with DTrans. New lookup codes, practitioners, history keys
' and standard text counters are shifted past the target's current maximum. The offsets found
' while copying the lookup lists are reused later to remap codes in exercise text, so the steps
' must run in the order written. Existing exercise, text and picture rows are overwritten from
' source rows that carry an update date, and a few exercise counters are merged in Protocol and
' History_Detail before the single commit at the end.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module MODULE11
    ''' <summary>
    ''' Section and FileName select the INI section and file read by every GetIni call: DBMPath
    ''' locates the source database, PicPath the source picture folder, and the other keys are
    ''' handed to SetReg. The function returns True after the commit. On an unexpected error the
    ''' handler ends the program, so a False result is never returned.
    ''' </summary>
    Public Function ConvertData3(ByVal Section As String, ByVal FileName As String) As Boolean

' DL is the source database. H walks its rows, while R reads single maximums from the target
' through DB and DTrans, so those reads also see rows this function has already inserted but not
' yet committed.
Dim DL As New OleDbConnection
Dim H As New CADORecordset
Dim R As New CADORecordset
' CodeValue is reused by each step in turn: a lookup maximum, then the first free practitioner
' code, then the history key offset, then the next standard text counter.
Dim CodeValue As Integer
' These four offsets are set by the lookup list steps and read again when Exercise_Text codes are
' remapped, so they must keep their values until that step.
Dim CheckCode As Integer
Dim TimesCheckCode As Integer
Dim TimeCheckCode As Integer
Dim WeightCheckCode As Integer
' D1 holds the last date converted for a History insert.
Dim D1 As Date

    ' Errors 53 and 55 resume at the next statement; any other error shows a message and stops the
    ' program.
    On Error GoTo ErrorHandler

        ' The INI path is joined directly to the file name, so DBMPath must end with a path
        ' separator.
        DL.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Trim(GetIni(Section, "DBMPath", FileName)) & "velviza3.mdb;"
        DL.Open()
        ' Every command on DB must be given DTrans, including the parameterised OleDbCommand
        ' further down. OleDb refuses commands on a connection with a pending local transaction
        ' when the command has none.
        DTrans = DB.BeginTransaction

        Dim Sql As String

        ' Codes up to 4 are not copied. The same threshold later decides which Repetition_Code
        ' values in Exercise_Text are shifted by CheckCode.
        Sql = "Select Rep_Code, Language_Code, Rep_Description from Rep_Code "
        Sql = Sql & "where Rep_Code > 4 order by Rep_Code"
        H.Open(Sql, DL, "", False)
        Sql = "Select Max(Code) from ListCode where ListCode = 9"
        R.Open(Sql, DB, DTrans)
        CodeValue = R.Fields(0).Value
        R.Close()
        Dim Counter As Integer
        Counter = 1
        ' The offset puts the lowest copied code, which comes first because of the ORDER BY, just
        ' above the target's maximum and keeps the gaps between the rest. With a maximum of 12 and
        ' a first Rep_Code of 5, CheckCode is 8, so 5 becomes 13 and 7 becomes 15. With no source
        ' rows the offset is 0 and later remapping leaves codes unchanged.
        If Not H.EOF() Then
            CheckCode = CodeValue - H.Fields("Rep_Code").Value + 1
        Else
            CheckCode = 0
        End If
        Do Until H.EOF()
            Sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, "
            Sql = Sql & "[Default], Conversion, Locked, Other, ListOrder) Values (9, "
            ' Each code is shifted by the offset, and ListOrder receives the offset itself, so it
            ' has the same value for every row copied into this list.
            Sql = Sql & H.Fields("Rep_Code").Value + CheckCode
            Sql = Sql & ", " & H.Fields("Language_Code").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Rep_Description").Value, False) & "', 0 , False, 0, False, ' ', " & CheckCode & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
            Counter = Counter + 1
        Loop
        H.Close()

        ' Times codes above 5 go to list 8, and their PerWeek value is written into the Other
        ' column.
        Sql = "Select Times_Code, Language_Code, Times_Description, PerWeek from Times_Code "
        Sql = Sql & "where Times_Code > 5 order by Times_Code"
        H.Open(Sql, DL, "", False)
        Sql = "Select Max(Code) from ListCode where ListCode = 8"
        R.Open(Sql, DB, DTrans)
        CodeValue = R.Fields(0).Value
        R.Close()
        Counter = 1
        If Not H.EOF() Then
            ' Same offset rule as the Rep list. TimesCheckCode is later added to Exercise_Text
            ' Times_Code values above 5.
            TimesCheckCode = CodeValue - H.Fields("Times_Code").Value + 1
        Else
            TimesCheckCode = 0
        End If
        Do Until H.EOF()
            Sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, "
            Sql = Sql & "[Default], Conversion, Locked, Other, ListOrder) Values (8, "
            Sql = Sql & H.Fields("Times_Code").Value + TimesCheckCode
            Sql = Sql & ", " & H.Fields("Language_Code").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Times_Description").Value, False) & "', 0 , False, "
            Sql = Sql & H.Fields("PerWeek").Value & ", False, ' ', " & TimesCheckCode & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
            Counter = Counter + 1
        Loop
        H.Close()

        ' Time codes above 4 go to list 7. Their offset TimeCheckCode is later shared by
        ' Rest_Code, Hold_Code and Rate_Code.
        Sql = "Select Time_Code, Language_Code, Time_Description from Time_Code "
        Sql = Sql & "where Time_Code > 4 order by Time_Code"
        H.Open(Sql, DL, "", False)
        Sql = "Select Max(Code) from ListCode where ListCode = 7"
        R.Open(Sql, DB, DTrans)
        CodeValue = R.Fields(0).Value
        R.Close()
        Counter = 1
        If Not H.EOF() Then
            TimeCheckCode = CodeValue - H.Fields("Time_Code").Value + 1
        Else
            TimeCheckCode = 0
        End If
        Do Until H.EOF()
            Sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, "
            Sql = Sql & "[Default], Conversion, Locked, Other, ListOrder) Values (7, "
            Sql = Sql & H.Fields("Time_Code").Value + TimeCheckCode
            Sql = Sql & ", " & H.Fields("Language_Code").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Time_Description").Value, False) & "', 0 , False, 0, False, ' ', " & TimeCheckCode & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
            Counter = Counter + 1
        Loop
        H.Close()

        ' Weight codes above 17 go to list 6. WeightCheckCode is later added to Exercise_Text
        ' Weight_Code values above 17.
        Sql = "Select Weight_Code, Language_Code, Weight_Description, Qualifier from Weight_Code "
        Sql = Sql & "where Weight_Code > 17 order by Weight_Code"
        H.Open(Sql, DL, "", False)
        Sql = "Select Max(Code) from ListCode where ListCode = 6"
        R.Open(Sql, DB, DTrans)
        CodeValue = R.Fields(0).Value
        R.Close()
        Counter = 1
        If Not H.EOF() Then
            WeightCheckCode = CodeValue - H.Fields("Weight_Code").Value + 1
        Else
            WeightCheckCode = 0
        End If
        Do Until H.EOF()
            Sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, "
            Sql = Sql & "[Default], Conversion, Locked, Other, ListOrder) Values (6, "
            Sql = Sql & H.Fields("Weight_Code").Value + WeightCheckCode
            Sql = Sql & ", " & H.Fields("Language_Code").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Weight_Description").Value, False) & "', 0 , False, 0, False, "
            ' A true Qualifier is stored as '1' in Other; anything else is stored as a single
            ' space.
            Sql = Sql & IIf(H.Fields("Qualifier").Value, "'1'", "' '") & ", " & WeightCheckCode & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
            Counter = Counter + 1
        Loop
        H.Close()

        ' All source practitioners are copied. Their own codes are discarded and they are
        ' renumbered in source code order.
        Sql = "Select Practitioner_Code, Practitioner_Name, Office_Code, Email from "
        Sql = Sql & "Practitioner order by Practitioner_Code"
        H.Open(Sql, DL, "", False)
        Sql = "Select Max(Practitioner_Code) from Practitioner "
        R.Open(Sql, DB, DTrans)
        ' CodeValue becomes the first free code, or 0 for an empty table. With a target maximum of
        ' 7, the first copied row gets 8 and the second gets 9, since Counter starts at 0.
        If IsDBNull(R.Fields(0).Value) Then
            CodeValue = 0
        Else
            CodeValue = R.Fields(0).Value + 1
        End If
        R.Close()
        Counter = 0
        Do Until H.EOF()
            Sql = "Insert into Practitioner (Practitioner_Name, Practitioner_Code, Office_Code, "
            Sql = Sql & "Email, DeleteFlag, PractitionerType) Values ('"
            Sql = Sql & DeQuote(H.Fields("Practitioner_Name").Value, False) & "', "
            Sql = Sql & CodeValue + Counter & ", '"
            ' A null office code is stored as a single space.
            Sql = Sql & DeQuote(IIf(IsDBNull(H.Fields("Office_Code").Value), " ", H.Fields("Office_Code").Value), False) & "' "
            ' The email column is used only when the source recordset has more than three columns;
            ' otherwise an empty string is stored.
            If H.Fields().Count > 3 Then
                Sql = Sql & ", '" & DeQuote(H.Fields("Email").Value, False) & "', "
            Else
                Sql = Sql & ",'', "
            End If
            ' Copied practitioners are stored as not deleted and with type 'A'.
            Sql = Sql & "False, 'A')"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
            Counter = Counter + 1
        Loop
        H.Close()

        ' Exercises with code 'U' are copied whole. The column list comes from the field names and
        ' the value list from each field's ValueType() text, in the same order. Left(Sql, Len(Sql)
        ' - 2) removes the trailing ", " after each list.
        Sql = "Select * from Exercise where Exercise_Code = 'U'"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Insert into Exercise ("
            For Counter = 0 To H.Fields().Count - 1
                Sql = Sql & H.Fields(Counter).Name & ", "
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ") Values ("
            For Counter = 0 To H.Fields().Count - 1
                Sql = Sql & H.Fields(Counter).ValueType() & ", "
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' Texts of the 'U' exercises are copied the same generic way.
        Sql = "Select * from Exercise_Text where Exercise_Code = 'U' "
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Insert into Exercise_Text ("
            For Counter = 0 To H.Fields().Count - 1
                Sql = Sql & H.Fields(Counter).Name & ", "
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ") Values ("
            For Counter = 0 To H.Fields().Count - 1
                Sql = Sql & H.Fields(Counter).ValueType() & ", "
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' Pictures of the 'U' exercises are copied the same generic way.
        Sql = "Select * from Picture where Exercise_Code = 'U'"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Insert into Picture ("
            For Counter = 0 To H.Fields().Count - 1
                Sql = Sql & H.Fields(Counter).Name & ", "
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ") Values ("
            For Counter = 0 To H.Fields().Count - 1
                Sql = Sql & H.Fields(Counter).ValueType() & ", "
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' Muscle links of the 'U' exercises are copied with explicit columns.
        Sql = "Select Exercise_Counter, Exercise_Code, Muscle_Number from MELink where "
        Sql = Sql & "Exercise_Code = 'U'"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Insert into MELink (Exercise_Counter, Exercise_Code, Muscle_Number) Values ("
            Sql = Sql & H.Fields("Exercise_Counter").Value & ", '"
            Sql = Sql & H.Fields("Exercise_Code").Value & "', "
            Sql = Sql & H.Fields("Muscle_Number").Value & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' Only 'E' exercises with an update date after 1900 are overwritten. The five listed
        ' counters are left as they are in the target.
        Sql = "Select * from Exercise where Exercise_Code = 'E' and Update_Date > #1/1/1900# "
        Sql = Sql & "and Exercise_Counter not in (676, 1565, 1887, 1894, 1896)"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Update Exercise Set "
            ' The columns are written in two UPDATE statements: the first covers field positions 0
            ' to 100 and the second the rest. The key columns are skipped because they form the
            ' WHERE clause. Reading Fields(100) requires the source Exercise table to have at
            ' least 101 columns.
            For Counter = 0 To 100
                If H.Fields(Counter).Name = "Exercise_Counter" Or H.Fields(Counter).Name = "Exercise_Code" Then
                Else
                    Sql = Sql & H.Fields(Counter).Name & " = " & H.Fields(Counter).ValueType() & ", "
                End If
            Next
            ' Target rows are matched by counter and code, so a source row with no matching target
            ' row changes nothing.
            Sql = Left(Sql, Len(Sql) - 2) & " where Exercise_Counter = " & H.Fields("Exercise_Counter").Value & " and Exercise_Code = '"
            Sql = Sql & H.Fields("Exercise_Code").Value & "'"
            DC.Execute(Sql, DTrans, False)

            Sql = "Update Exercise Set "
            For Counter = 101 To H.Fields().Count - 1
                If H.Fields(Counter).Name = "Exercise_Counter" Or H.Fields(Counter).Name = "Exercise_Code" Then
                Else
                    Sql = Sql & H.Fields(Counter).Name & " = " & H.Fields(Counter).ValueType() & ", "
                End If
            Next
            Sql = Left(Sql, Len(Sql) - 2) & " where Exercise_Counter = " & H.Fields("Exercise_Counter").Value & " and Exercise_Code = '"
            Sql = Sql & H.Fields("Exercise_Code").Value & "'"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' Every non-'U' exercise text with an update date is written over the matching target
        ' text, and its list codes are remapped to the codes created above.
        Sql = "Select Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, "
        Sql = Sql & "Exercise_Special_Instructions, Sets, Repetitions, Times_Code, Weight, "
        Sql = Sql & "Weight_Code, Rest, Rest_Code, Hold, Hold_Code, Update_Date, Repetitions_Flag, "
        Sql = Sql & "Rate, Rate_Code, Rate2, Repetition_Code from Exercise_Text where "
        Sql = Sql & "Exercise_Code <> 'U' and Update_date > #1/1/1900# "
        Sql = Sql & "and Exercise_Counter not in (676, 1565, 1887, 1894, 1896)"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Update Exercise_Text Set Exercise_Text = '" & DeQuote(H.Fields("Exercise_Text").Value, False)
            Sql = Sql & "', Exercise_Special_Instructions = '" & DeQuote(H.Fields("Exercise_Special_Instructions").Value, False)
            Sql = Sql & "', Sets = " & H.Fields("Sets").Value & ", "
            Sql = Sql & "Repetitions = " & H.Fields("Repetitions").Value & ", "
            ' Only codes above the copy threshold were shifted in the list, so only they get the
            ' offset. With TimesCheckCode 3, Times_Code 7 becomes 10 and Times_Code 4 stays 4.
            Sql = Sql & "Times_Code = " & IIf(H.Fields("Times_Code").Value > 5, H.Fields("Times_Code").Value + TimesCheckCode, H.Fields("Times_Code").Value) & ", "
            Sql = Sql & "Weight = '" & DeQuote(H.Fields("Weight").Value, False) & "', "
            ' Weight codes above 17 follow the Weight list offset.
            Sql = Sql & "Weight_Code = " & IIf(H.Fields("Weight_Code").Value > 17, H.Fields("Weight_Code").Value + WeightCheckCode, H.Fields("Weight_Code").Value) & ", "
            Sql = Sql & "Rest = " & H.Fields("Rest").Value & ", "
            ' Rest, Hold and Rate codes all use the Time list offset and its threshold of 4.
            Sql = Sql & "Rest_Code = " & IIf(H.Fields("Rest_Code").Value > 4, H.Fields("Rest_Code").Value + TimeCheckCode, H.Fields("Rest_Code").Value) & ", "
            Sql = Sql & "Hold = " & H.Fields("Hold").Value & ", "
            Sql = Sql & "Hold_Code = " & IIf(H.Fields("Hold_Code").Value > 4, H.Fields("Hold_Code").Value + TimeCheckCode, H.Fields("Hold_Code").Value) & ", "
            ' The invariant month-first format makes Jet read the #...# literal correctly whatever
            ' the current culture is.
            Sql = Sql & "Update_Date = #" & CDate(H.Fields("Update_Date").Value).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#, "
            Sql = Sql & "Repetitions_Flag = " & H.Fields("Repetitions_Flag").Value & ", "
            Sql = Sql & "Rate = " & H.Fields("Rate").Value & ", "
            Sql = Sql & "Rate_Code = " & IIf(H.Fields("Rate_Code").Value > 4, H.Fields("Rate_Code").Value + TimeCheckCode, H.Fields("Rate_Code").Value) & ", "
            Sql = Sql & "Rate2 = " & H.Fields("Rate2").Value & ", "
            ' A null repetition code is stored as 1. Otherwise codes above 4 get CheckCode, the
            ' offset of the Rep list.
            If IsDBNull(H.Fields("Repetition_Code").Value) Then
                Sql = Sql & "Repetition_Code = 1 "
            Else
                Sql = Sql & "Repetition_Code = " & IIf(H.Fields("Repetition_Code").Value > 4, H.Fields("Repetition_Code").Value + CheckCode, H.Fields("Repetition_Code").Value) & " "
            End If
            ' Texts are matched per exercise and per language.
            Sql = Sql & "Where Exercise_Counter = " & H.Fields("Exercise_Counter").Value
            Sql = Sql & " and Exercise_Code = '" & DeQuote(H.Fields("Exercise_Code").Value, False) & "' and "
            Sql = Sql & "Language_Code = " & H.Fields("Language_Code").Value
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' Pictures of the same 'E' exercises are updated in place: update date, picture, alignment
        ' and old picture.
        Sql = "Select Exercise_Counter, Exercise_Code, Picture_Seq, Update_Date, Picture, "
        Sql = Sql & "Alignment, OldPicture from Picture where Exercise_Code = 'E' and "
        Sql = Sql & "Update_Date > #1/1/1900# and Exercise_Counter not in (676, 1565, 1887, 1894, 1896)"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Update Picture Set Update_Date = #" & CDate(H.Fields("Update_Date").Value).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            Sql = Sql & "#, Picture = '" & DeQuote(H.Fields("Picture").Value, False)
            Sql = Sql & "', Alignment = '" & DeQuote(H.Fields("Alignment").Value, False)
            Sql = Sql & "', OldPicture = '" & DeQuote(H.Fields("OldPicture").Value, False) & "' "
            Sql = Sql & "Where Exercise_Counter = " & H.Fields("Exercise_Counter").Value
            Sql = Sql & " and Exercise_Code = '" & H.Fields("Exercise_Code").Value & "' and "
            ' Every selected row updates the row of its exercise that has the same sequence
            ' number.
            Sql = Sql & "Picture_Seq = " & H.Fields("Picture_Seq").Value & " "
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' 'P' exercises above 1200 are inserted as new rows with the counter raised by 200, so
        ' 1250 becomes 1450. All other values are copied from ValueType() as in the generic
        ' copies.
        Sql = "Select * from Exercise where Exercise_Code = 'P' and Exercise_Counter > 1200"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Insert into Exercise ("
            For Counter = 0 To H.Fields().Count - 1
                Sql = Sql & H.Fields(Counter).Name & ", "
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ") Values ("
            For Counter = 0 To H.Fields().Count - 1
                ' The name test ignores case. The counter's ValueType() text is turned into a
                ' number before 200 is added.
                If H.Fields(Counter).Name.ToLower = "exercise_counter" Then
                    Sql = Sql & CDbl(H.Fields(Counter).ValueType()) + 200 & ", "
                Else
                    Sql = Sql & H.Fields(Counter).ValueType & ", "
                End If
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ")"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' 'P' exercises up to 1200 that have an update date are overwritten in place with the same
        ' two-statement split as the 'E' exercises.
        Sql = "Select * from Exercise where Exercise_Code = 'P' and "
        Sql = Sql & "Update_Date > #1/1/1900# and Exercise_Counter <= 1200"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Update Exercise Set "
            For Counter = 0 To 100
                If H.Fields(Counter).Name = "Exercise_Counter" Or H.Fields(Counter).Name = "Exercise_Code" Then
                Else
                    Sql = Sql & H.Fields(Counter).Name & " = " & H.Fields(Counter).ValueType() & ", "
                End If
            Next
            Sql = Left(Sql, Len(Sql) - 2) & " where Exercise_Counter = " & H.Fields("Exercise_Counter").Value & " and Exercise_Code = '"
            Sql = Sql & H.Fields("Exercise_Code").Value & "'"
            DC.Execute(Sql, DTrans, False)

            Sql = "Update Exercise Set "
            For Counter = 101 To H.Fields().Count - 1
                If H.Fields(Counter).Name = "Exercise_Counter" Or H.Fields(Counter).Name = "Exercise_Code" Then
                Else
                    Sql = Sql & H.Fields(Counter).Name & " = " & H.Fields(Counter).ValueType() & ", "
                End If
            Next
            Sql = Left(Sql, Len(Sql) - 2) & " where Exercise_Counter = " & H.Fields("Exercise_Counter").Value & " and Exercise_Code = '"
            Sql = Sql & H.Fields("Exercise_Code").Value & "'"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' Each protocol line above 1200 is joined to the language 0 text of its exercise. A line
        ' whose exercise has no language 0 text is not copied.
        Sql = "Select Protocol_Counter, Protocol.Exercise_Counter, Protocol.Exercise_Code, Exercise_Seq, "
        Sql = Sql & "Standard_Flag, Protocol.Update_Date, KCriteria, ICD9, [Comment], Exercise_Text, "
        Sql = Sql & "Exercise_Special_Instructions, Sets, Repetitions, Times_Code, Weight, "
        Sql = Sql & "Weight_Code, Rest, Rest_Code, Hold, Hold_Code, Rate, Rate_Code, Rate2, "
        Sql = Sql & "Repetition_Code from Protocol, Exercise_Text Where Protocol_Counter > 1200 and "
        Sql = Sql & "Exercise_Text.Exercise_Counter = Protocol.Exercise_Counter and Exercise_Text.Exercise_Code = "
        Sql = Sql & "Protocol.Exercise_Code and Exercise_Text.Language_Code = 0"
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, "
            Sql = Sql & "Exercise_Seq, Standard_Flag, Update_Date, KCriteria, ICD9, Comment, "
            Sql = Sql & "Exercise_Text, Exercise_Special_Instructions, Sets, Repetitions, "
            Sql = Sql & "Times_Code, Weight, Weight_Code, Rest, Rest_Code, Hold, Hold_Code, "
            Sql = Sql & "Rate, Rate_Code, Rate2, Repetition_Code, Program) Values ("
            ' Adding 200 places every copied protocol above 1400 (1201 becomes 1401). The marking
            ' step later relies on this, treating Protocol_Counter above 1400 as copied rows.
            Sql = Sql & H.Fields("Protocol_Counter").Value + 200 & ", "
            Sql = Sql & H.Fields("Exercise_Counter").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Exercise_Code").Value, False) & "', "
            Sql = Sql & H.Fields("Exercise_Seq").Value & ", "
            Sql = Sql & H.Fields("Standard_Flag").Value & ", #"
            Sql = Sql & H.Fields("Update_Date").Value & "#, '"
            Sql = Sql & DeQuote(H.Fields("KCriteria").Value, False) & "', '"
            Sql = Sql & DeQuote(H.Fields("ICD9").Value, False) & "', '"
            Sql = Sql & DeQuote(H.Fields("Comment").Value, False) & "', '"
            Sql = Sql & DeQuote(H.Fields("Exercise_text").Value, False) & "', '"
            Sql = Sql & DeQuote(H.Fields("Exercise_Special_Instructions").Value, False) & "', "
            Sql = Sql & H.Fields("Sets").Value & ", "
            Sql = Sql & H.Fields("Repetitions").Value & ", "
            Sql = Sql & H.Fields("Times_Code").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Weight").Value, False) & "', "
            Sql = Sql & H.Fields("Weight_Code").Value & ", "
            Sql = Sql & H.Fields("Rest").Value & ", "
            Sql = Sql & H.Fields("Rest_Code").Value & ", "
            Sql = Sql & H.Fields("Hold").Value & ", "
            Sql = Sql & H.Fields("Hold_Code").Value & ", "
            Sql = Sql & H.Fields("Rate").Value & ", "
            Sql = Sql & H.Fields("Rate_Code").Value & ", "
            Sql = Sql & H.Fields("Rate2").Value & ", "
            ' Copied protocol lines are stored with Program 'M'.
            Sql = Sql & H.Fields("Repetition_Code").Value & ", 'M')"
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        'Delete duplicate normal category
        Sql = "Update Protocol Set Exercise_Counter = 677 where Exercise_Counter = 676"
        ' Each statement moves every Protocol row in the target, copied or not, from one counter
        ' of a pair to the other. History_Detail gets the same pairs further down, with duplicates
        ' removed.
        DC.Execute(Sql, DTrans, False)
        Sql = "Update Protocol Set Exercise_Counter = 1565 where Exercise_Counter = 1566"
        DC.Execute(Sql, DTrans, False)
        Sql = "Update Protocol Set Exercise_Counter = 1887 where Exercise_Counter = 1888"
        DC.Execute(Sql, DTrans, False)
        Sql = "Update Protocol Set Exercise_Counter = 1894 where Exercise_Counter = 1893"
        DC.Execute(Sql, DTrans, False)
        Sql = "Update Protocol Set Exercise_Counter = 1896 where Exercise_Counter = 1895"
        DC.Execute(Sql, DTrans, False)

        ' All source history rows are copied. Their keys are shifted by CodeValue, which is the
        ' target's maximum History_Key plus 1, or 0 for an empty table.
        Sql = "Select * from History "
        H.Open(Sql, DL, "", False)
        Sql = "Select Max(History_Key) from History"
        R.Open(Sql, DB, DTrans)
        If IsDBNull(R.Fields(0).Value) Then
            CodeValue = 0
        Else
            CodeValue = R.Fields(0).Value + 1
        End If
        R.Close()
        Do Until H.EOF()
            ' D1 changes only when a date is present. IIf evaluates both branches, so the format
            ' call runs even for a null date, on the previous value, and its result is discarded
            ' in favour of "Null".
            If Not IsDBNull(H.Fields("Date").Value) Then D1 = H.Fields("Date").value
            Sql = "Insert into History (First_Name, Last_Name, Practitioner_Name, [Date], [Language], "
            Sql = Sql & "[Comment], History_Key, Office_Code, GridStart, GridDays, ChartComment, "
            Sql = Sql & "ClientId, Email, Inactive, ClientGuid) Values ('"
            Sql = Sql & DeQuote(H.Fields("First_Name").Value, False) & "', '"
            ' The Last_Name column receives the first and last name joined by a space.
            Sql = Sql & DeQuote(H.Fields("First_Name").Value, False) & " " & DeQuote(H.Fields("Last_Name").Value, False) & "', '"
            Sql = Sql & DeQuote(H.Fields("Practitioner_Name").Value, False) & "', "
            ' The en-US month-first format keeps the Jet date literal unambiguous.
            Sql = Sql & IIf(IsDBNull(H.Fields("Date").Value), "Null", "#" & D1.ToString("MM/dd/yyyy", Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#") & ", "
            Sql = Sql & H.Fields("Language").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Comment").Value, False) & "', "
            ' With a target maximum of 40, CodeValue is 41 and source key 3 becomes 44. The
            ' details below add the same CodeValue, so they stay attached to their copied history.
            Sql = Sql & H.Fields("History_Key").Value + CodeValue & ", '"
            Sql = Sql & DeQuote(H.Fields("Office_Code").Value, False) & "', "
            If IsDBNull(H.Fields("GridStart").Value) Then
                Sql = Sql & "Null, "
            Else
                D1 = H.Fields("GridStart").value
                Sql = Sql & "#" & D1.ToString("MM/dd/yyyy", Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, "
            End If
            Sql = Sql & H.Fields("GridDays").Value & ", '"
            ' A space is appended to the chart comment, and ClientId is stored as 0.
            Sql = Sql & DeQuote(H.Fields("ChartComment").Value, False) & " ', 0, '"
            ' Email is read only when the source History has more than 11 columns. A null or empty
            ' email is stored as a single space, and every copy is active with an empty
            ' ClientGuid.
            If H.Fields().Count > 11 Then
                If IsDBNull(H.Fields("Email").Value) Then
                    Sql = Sql & " ', False, '')"
                Else
                    If Len(H.Fields("Email").Value) = 0 Then
                        Sql = Sql & " ', False, '')"
                    Else
                        Sql = Sql & DeQuote(H.Fields("Email").Value, False) & "', False, '')"
                    End If
                End If
            Else
                Sql = Sql & " ', False, '')"
            End If
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' The union gives non-standard details the language 0 text of their exercise and gives
        ' standard details two empty strings. A non-standard detail whose exercise has no language
        ' 0 text is not copied.
        Sql = "Select Standard_Flag, History_Key, History_Detail.Exercise_Counter, "
        Sql = Sql & "History_Detail.Exercise_Code, History_Detail.Sets, "
        Sql = Sql & "History_Detail.Repetitions, History_Detail.Repetitions_Flag, History_Detail.Times_Units, History_Detail.Weight, History_Detail.Weight_Units, "
        Sql = Sql & "History_Detail.Hold, History_Detail.Hold_Units, History_Detail.Rest, History_Detail.Rest_Units, "
        Sql = Sql & "History_Detail.Rate, History_Detail.Rate_Units, History_Detail.Rate2, History_Detail.Repetition_Units, "
        Sql = Sql & "Exercise_Text.Exercise_Text, Exercise_Text.Exercise_Special_Instructions from History_Detail, Exercise_Text "
        Sql = Sql & "where History_Detail.Exercise_Counter = Exercise_Text.Exercise_Counter and "
        Sql = Sql & "History_Detail.Exercise_Code = Exercise_Text.Exercise_Code and "
        Sql = Sql & "Exercise_Text.Language_Code = 0 and Standard_Flag = False "
        Sql = Sql & "Union All "
        Sql = Sql & "Select Standard_Flag, History_Key, History_Detail.Exercise_Counter, "
        Sql = Sql & "History_Detail.Exercise_Code, History_Detail.Sets, "
        Sql = Sql & "History_Detail.Repetitions, History_Detail.Repetitions_Flag, History_Detail.Times_Units, History_Detail.Weight, "
        Sql = Sql & "History_Detail.Weight_Units, History_Detail.Hold, History_Detail.Hold_Units, History_Detail.Rest, "
        Sql = Sql & "History_Detail.Rest_Units, History_Detail.Rate, History_Detail.Rate_Units, History_Detail.Rate2, "
        Sql = Sql & "History_Detail.Repetition_Units, '', '' from History_Detail where Standard_Flag = True "
        H.Open(Sql, DL, "", False)
        Do Until H.EOF()
            Sql = "Insert into History_Detail (Standard_Flag, History_Key, Exercise_Counter, "
            Sql = Sql & "Exercise_Code, Program, Sets, Repetitions, Repetitions_Code, Times_Units, "
            Sql = Sql & "Weight, Weight_Units, Hold, Hold_Units, Rest, Rest_Units, Rate, Rate_Units, "
            Sql = Sql & "Rate2, Repetition_Units, ProgramOrder, Exercise_Text, Exercise_Special_Instructions) Values ("
            Sql = Sql & H.Fields("Standard_Flag").Value & ", "
            ' CodeValue must still hold the history offset here, so that each detail points at its
            ' shifted History_Key.
            Sql = Sql & H.Fields("History_Key").Value + CodeValue & ", "
            Sql = Sql & H.Fields("Exercise_Counter").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Exercise_Code").Value, False) & "', 'M', "
            Sql = Sql & H.Fields("Sets").Value & ", "
            Sql = Sql & H.Fields("Repetitions").Value & ", "
            ' A true Repetitions_Flag becomes repetition code 2, otherwise 4.
            Sql = Sql & IIf(H.Fields("Repetitions_Flag").Value, "2", "4") & ", '"
            Sql = Sql & DeQuote(H.Fields("Times_Units").Value, False) & "', '"
            Sql = Sql & DeQuote(H.Fields("Weight").Value, False) & "', '"
            Sql = Sql & DeQuote(H.Fields("Weight_Units").Value, False) & "', "
            Sql = Sql & H.Fields("Hold").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Hold_Units").Value, False) & "', "
            Sql = Sql & H.Fields("Rest").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Rest_Units").Value, False) & "', "
            Sql = Sql & H.Fields("Rate").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Rate_Units").Value, False) & "', "
            Sql = Sql & H.Fields("Rate2").Value & ", '"
            Sql = Sql & DeQuote(H.Fields("Repetition_Units").Value, False) & "', 0, '"
            ' The two text columns are read by position because the second union branch leaves
            ' them unnamed.
            Sql = Sql & DeQuote(H.Fields(18).Value, False) & "', '"
            Sql = Sql & DeQuote(H.Fields(19).Value, False) & "') "
            DC.Execute(Sql, DTrans, False)
            H.MoveNext()
        Loop
        H.Close()

        ' For each pair, target-counter rows are deleted from any history that also holds the
        ' source counter, and the source counter is then renamed. History 50 holding both 676 and
        ' 677 loses its 677 row and its 676 row becomes 677. Renaming first would leave two 677
        ' rows.
        Sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        Sql = Sql & "History_Detail where Exercise_Counter = 676) and Exercise_Counter = 677"
        DC.Execute(Sql, DTrans, False)
        Sql = "Update History_Detail Set Exercise_Counter = 677 where Exercise_Counter = 676"
        DC.Execute(Sql, DTrans, False)

        Sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        Sql = Sql & "History_Detail where Exercise_Counter = 1566) and Exercise_Counter = 1565"
        DC.Execute(Sql, DTrans, False)
        Sql = "Update History_Detail Set Exercise_Counter = 1565 where Exercise_Counter = 1566"
        DC.Execute(Sql, DTrans, False)

        Sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        Sql = Sql & "History_Detail where Exercise_Counter = 1888) and Exercise_Counter = 1887"
        DC.Execute(Sql, DTrans, False)
        Sql = "Update History_Detail Set Exercise_Counter = 1887 where Exercise_Counter = 1888"
        DC.Execute(Sql, DTrans, False)

        Sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        Sql = Sql & "History_Detail where Exercise_Counter = 1893) and Exercise_Counter = 1894"
        DC.Execute(Sql, DTrans, False)
        Sql = "Update History_Detail Set Exercise_Counter = 1894 where Exercise_Counter = 1893"
        DC.Execute(Sql, DTrans, False)

        Sql = "Delete from History_Detail where History_Key in (Select History_Key from "
        Sql = Sql & "History_Detail where Exercise_Counter = 1895) and Exercise_Counter = 1896"
        DC.Execute(Sql, DTrans, False)
        Sql = "Update History_Detail Set Exercise_Counter = 1896 where Exercise_Counter = 1895"
        DC.Execute(Sql, DTrans, False)

        ' The standard rows copied above still hold old text counters. They are marked by a
        ' negative counter (copied protocols are those above 1400, copied details those from the
        ' history offset CodeValue on), so the renumbering below changes only them, each once.
        DC.Execute("Update Protocol set Exercise_Counter = -Exercise_Counter where Standard_Flag = -1 and Protocol_Counter > 1400", DTrans, False)
        ' The ? parameter is positional. CodeValue still holds the history offset at this point,
        ' so only details of copied histories are negated, and this must run before CodeValue is
        ' reused below.
        Dim Marked As New OleDbCommand("Update History_Detail set Exercise_Counter = -Exercise_Counter where Standard_Flag = -1 and History_Key >= ?", DB, DTrans)
        Marked.Parameters.AddWithValue("?", CodeValue)
        Marked.ExecuteNonQuery()
        ' Copied standard texts get new counters starting at the target's maximum Text_Counter
        ' plus 1, or 1 for an empty table.
        Sql = "Select * from Standard_Text where Update_Date > #1/1/1900#"
        H.Open(Sql, DL, "", False)
        Sql = "Select Max(Text_Counter) from Standard_Text"
        R.Open(Sql, DB, DTrans)
        If IsDBNull(R.Fields(0).Value) Then
            CodeValue = 1
        Else
            CodeValue = R.Fields(0).Value + 1
        End If
        R.Close()
        ' FileName1 is a file in the source picture folder and FileName2 its copy under PicPath.
        Dim FileName1, FileName2 As String
        Do Until H.EOF()
            Sql = "Insert into Standard_Text ("
            For Counter = 0 To H.Fields().Count - 1
                Sql = Sql & H.Fields(Counter).Name & ", "
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ") Values ("
            For Counter = 0 To H.Fields().Count - 1
                ' The source Text_Counter is replaced by the next new counter, and the negated old
                ' counter is used to find the marked rows.
                If H.Fields(Counter).Name = "Text_Counter" Then
                    Sql = Sql & CodeValue & ", "
                    ' Copied standard rows in Protocol and History_Detail, marked with the old
                    ' Text_Counter negated, are repointed to the new one. This is why the standard
                    ' text block must run after protocols and history details have been copied.
                    DC.Execute("Update Protocol set Exercise_Counter = " & CodeValue & " where Standard_Flag = -1 and Exercise_Counter = -" & H.Fields(Counter).Value, DTrans, False)
                    DC.Execute("Update History_Detail set Exercise_Counter = " & CodeValue & " where Standard_Flag = -1 and Exercise_Counter = -" & H.Fields(Counter).Value, DTrans, False)
                ElseIf H.Fields(Counter).Name = "FileName" Then
                    ' The text file gets a name built from the new counter: CodeValue 37 gives
                    ' PE00037, stored in FileName and used for the copied .tx file.
                    FileName1 = Trim(GetIni(Section, "PicPath", FileName)) & H.Fields(Counter).Value & ".tx"
                    FileName2 = PicPath & "PE" & RightStr("00000" & CodeValue, 5) & ".tx"
                    Sql = Sql & "'" & "PE" & RightStr("00000" & CodeValue, 5) & "', "
                    ' The copy is skipped when both paths name the same file. A missing source
                    ' file raises error 53, which the handler resumes past.
                    If FileName1.ToUpper <> FileName2.ToUpper Then FileCopy(FileName1, FileName2)
                    ' The second file keeps the PE1 prefix plus the last four characters of the
                    ' old name and is renamed to PE1 plus the new counter in four digits, so 37
                    ' gives PE10037.tx.
                    FileName1 = Trim(GetIni(Section, "PicPath", FileName)) & "PE1" & RightStr(H.Fields(Counter).Value, 4) & ".tx"
                    FileName2 = PicPath & "PE1" & RightStr("0000" & CodeValue, 4) & ".tx"
                    If FileName1.ToUpper <> FileName2.ToUpper Then FileCopy(FileName1, FileName2)
                Else
                    Sql = Sql & H.Fields(Counter).ValueType() & ", "
                End If
            Next Counter
            Sql = Left(Sql, Len(Sql) - 2) & ")"
            DC.Execute(Sql, DTrans, False)
            ' One new counter is used per copied row, whether or not its files existed.
            CodeValue = CodeValue + 1
            H.MoveNext()
        Loop
        H.Close()
        ' Marked rows whose standard text was not copied take their old counter back.
        DC.Execute("Update Protocol set Exercise_Counter = -Exercise_Counter where Standard_Flag = -1 and Exercise_Counter < 0", DTrans, False)
        DC.Execute("Update History_Detail set Exercise_Counter = -Exercise_Counter where Standard_Flag = -1 and Exercise_Counter < 0", DTrans, False)
        Dim FName As String
        ' Dir with a pattern starts the search, each Dir() without arguments returns the next
        ' match, and an empty string ends the loop.
        FName = Dir(GetIni(Section, "PicPath", FileName) & "US*.cmp", FileAttribute.Normal)
        Do Until FName = ""
            FileCopy(Trim(GetIni(Section, "PicPath", FileName)) & FName, PicPath & FName)
            FName = Dir()
        Loop
        ' The source database is closed before the settings are copied.
        DL.Close()
        ' Each of these INI values is passed to SetReg under the name shown.
        SetReg("Clipboard", GetIni(Section, "ChartClipboard", FileName))
        SetReg("GlobalBlanks", GetIni(Section, "GlobalBlanks", FileName))
        ' SearchTab is set only when the Search value starts with Pic; otherwise it is left
        ' unchanged.
        If Left(GetIni(Section, "Search", FileName), 3) = "Pic" Then SetReg("SearchTab", "Picture")
        SetReg("MailServer", GetIni(Section, "MailServer", FileName))
        SetReg("EmailAuth", GetIni(Section, "EmailAuth", FileName))
        SetReg("EmailUser", GetIni(Section, "EmailUser", FileName))
        SetReg("Emailpassword", GetIni(Section, "Emailpassword", FileName))
        SetReg("CC", GetIni(Section, "CC", FileName))

        ' All database work becomes permanent only here. Any error that ends the program through
        ' the handler leaves it uncommitted.
        DTrans.Commit()

        ConvertData3 = True
        Exit Function
ErrorHandler:
        ' Error 53 (file not found) and 55 (file already open) resume at the statement after the
        ' failing one, so a missing picture or text file is skipped and the conversion goes on.
        ' Any other error shows its number and description, and End stops the application.
        If Err.Number = 53 Or Err.Number = 55 Then Resume Next
        MsgBox("Unable to convert - " & Err.Number & ": " & Err.Description)
        End
    End Function

End Module
