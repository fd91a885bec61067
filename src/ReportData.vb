''' <summary>
''' What the client, audit and summary reports share: recordsets opened with their values bound as
''' parameters, the exercises or protocols a summary's criteria select, and how an exercise is
''' numbered and named on them.
''' </summary>
Friend Module ReportData

    ''' <summary>
    ''' A recordset over SQL with each "?" bound to the next of Values. CADORecordset.Open takes no
    ''' parameters, so the rows are filled into its table here; a failing query is logged as Open
    ''' logs it and leaves the recordset empty.
    ''' </summary>
    Friend Function OpenRecordset(ByVal SQL As String, ByVal ParamArray Values() As Object) As CADORecordset
        Dim RS As New CADORecordset
        Dim Command As New OleDb.OleDbCommand(SQL, DB)
        Dim DA As New OleDb.OleDbDataAdapter
        ' OleDb binds each "?" by position, so the parameters go unnamed.
        For Each Value As Object In Values
            Command.Parameters.AddWithValue("", Value)
        Next
        DA.SelectCommand = Command
        Try
            DA.Fill(RS.DataTable)
        Catch ex As Exception
            WriteEvent("ReportData.OpenRecordset: " & ex.Message & " SQL = " & SQL)
        End Try
        Return RS
    End Function

    ''' <summary>The last second of D's day, so a range ending on D takes in all of that day.</summary>
    Friend Function DayEnd(ByVal D As Date) As Date
        Return D.Date.AddDays(1).AddSeconds(-1)
    End Function

    ''' <summary>
    ''' The exercises, or the protocols (the Exercise rows of code 'P'), that Criteria (a summary's
    ''' SQLQ) selects, by name, with each one's first picture.
    ''' </summary>
    Friend Function SummarySQL(ByVal Criteria As String, ByVal Protocols As Boolean) As String
        Dim SQL As String = "Select Exercise.Exercise_Counter, Exercise.Exercise_Code, Exercise_Description, CommonName, "
        SQL &= "Exercise_Short_Description, Picture from Exercise left join Picture on (Exercise.Exercise_Code = Picture.Exercise_Code) "
        ' Jet takes no constant in a join, so Picture_Seq is matched to a zero made from the row.
        SQL &= "and (Exercise.Exercise_Counter = Picture.Exercise_Counter) and (Picture.Picture_Seq = (Exercise.Exercise_Counter * 0)) where "
        SQL &= IIf(Protocols, "Exercise.Exercise_Code = 'P'", "Exercise.Exercise_Code <> 'P'")
        If Len(Trim(Criteria)) > 0 Then SQL &= " and " & Criteria
        Return SQL & " order by Exercise_Description"
    End Function

    ''' <summary>The number the user types for an exercise: user exercises end in "U", e.g. "12U".</summary>
    Friend Function ExerciseNumber(ByVal RS As CADORecordset) As String
        Return RS.Fields("Exercise_Counter").Value & IIf(RS.Fields("Exercise_Code").Value = "U", "U", "")
    End Function

    ''' <summary>The common name when Common is chosen and there is one, as CExercise.ExerciseName.</summary>
    Friend Function ExerciseName(ByVal RS As CADORecordset, ByVal Common As Boolean) As String
        If Common And DBLen(RS.Fields("CommonName").Value) > 0 Then Return RS.Fields("CommonName").Value
        Return RS.Fields("Exercise_Description").Value & ""
    End Function
End Module
