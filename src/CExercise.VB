Imports VB = Microsoft.VisualBasic


Public Class CExercise : Implements ICloneable

    Public PComment As Short 'Number of carriage returns for comment
    Public Exercise_Counter, Sets, Repetitions, Times_Code, Rest, Rest_Code, Hold, Hold_Code, _
                RateVal, Rate2, Rate_Code, Weight_Code, Repetition_Code As Short
    Public Exercise_Code, Exercise_Short_Description, Exercise_Description, Alignment, _
            Picture As String
    Public Common_Name, Exercise_Text2, Exercise_Special_Instructions2, Times_Units, Weight, Weight_Units, Rest_Units, _
                Hold_Units, Rate_Units, Repetition_Units, Office_Code As String
    Public Qualifier, PicReverse As Boolean
    Public Update_Date As Date
    Public Frequency As Single
    Public Program As String = "M"      'Master Preventative, Maintainance, Classic, Diary
    Public ProtNum As Short = -1
    Public Seq As Short = 0 'Exercise selection order when saved to protocol
    Public Pyramids As CPyramids
    Public UseCommonName As Boolean = False
    Public AquaLine As Short = -1       'Used in Aquatics by a centers info box

    Private LeftVal As Boolean = False
    Private OriginalExerText, OriginalSpecialText, OriginalExerText2, OriginalSpecialText2 As String
    Private LanguageCode As Short
    Private ExerciseText, ExerciseSpecialInstructions As String

    Public Property Exercise_Text() As String
        Get
            Exercise_Text = ExerciseText
        End Get
        Set(ByVal Value As String)
            ExerciseText = Value
            If Not Left Then
                OriginalExerText = Value
            Else
                OriginalExerText = LeftRight(Value)
            End If

        End Set
    End Property

    Public Property Exercise_Special_Instructions() As String
        Get
            Exercise_Special_Instructions = ExerciseSpecialInstructions
        End Get
        Set(ByVal Value As String)
            ExerciseSpecialInstructions = Value
            If Not Left Then
                OriginalSpecialText = Value
            Else
                OriginalSpecialText = LeftRight(Value)
            End If
        End Set
    End Property

    Public Property Left() As Boolean
        Get
            Left = LeftVal
        End Get
        Set(ByVal Value As Boolean)

            LeftVal = Value
            If Value Then
                Exercise_Text = LeftRight(OriginalExerText)
                Exercise_Special_Instructions = LeftRight(OriginalSpecialText)
            Else
                Exercise_Text = OriginalExerText
                Exercise_Special_Instructions = OriginalSpecialText
            End If
        End Set
    End Property

    Private Function LeftRight(ByVal S As String) As String
        LeftRight = Replace(S, "Right", "RightOld")
        LeftRight = Replace(LeftRight, "right", "rightold")
        LeftRight = Replace(LeftRight, "Left", "Right")
        LeftRight = Replace(LeftRight, "left", "right")
        LeftRight = Replace(LeftRight, "RightOld", "Left")
        LeftRight = Replace(LeftRight, "rightold", "left")

        LeftRight = Replace(LeftRight, "Derecha", "RightOld")
        LeftRight = Replace(LeftRight, "derecha", "rightold")
        LeftRight = Replace(LeftRight, "Izquierdo", "Derecha")
        LeftRight = Replace(LeftRight, "izquierdo", "derecha")
        LeftRight = Replace(LeftRight, "RightOld", "Izquierdo")
        LeftRight = Replace(LeftRight, "rightold", "izquierdo")
        LeftRight = Replace(LeftRight, "Derecho", "RightOld")
        LeftRight = Replace(LeftRight, "derecho", "rightold")
        LeftRight = Replace(LeftRight, "RightOld", "Izquierdo")
        LeftRight = Replace(LeftRight, "rightold", "izquierdo")

        LeftRight = Replace(LeftRight, "Droite", "RightOld")
        LeftRight = Replace(LeftRight, "droite", "rightold")
        LeftRight = Replace(LeftRight, "Gauche", "Droite")
        LeftRight = Replace(LeftRight, "gauche", "droite")
        LeftRight = Replace(LeftRight, "RightOld", "Gauche")
        LeftRight = Replace(LeftRight, "rightold", "gauche")
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone

        Dim E As New CExercise(Exercise_Counter, Exercise_Code, UseCommonName)
        E.PComment = PComment

        E.Exercise_Short_Description = Exercise_Short_Description
        E.Exercise_Description = Exercise_Description
        E.Common_Name = Common_Name
        E.Exercise_Text = Exercise_Text
        E.OriginalExerText = OriginalExerText
        E.Exercise_Text2 = Exercise_Text2
        E.Exercise_Special_Instructions = Exercise_Special_Instructions
        E.OriginalSpecialText = OriginalSpecialText
        E.Exercise_Special_Instructions2 = Exercise_Special_Instructions2
        E.Sets = Sets
        E.Repetitions = Repetitions
        E.Times_Units = Times_Units
        E.Times_Code = Times_Code
        E.Weight = Weight
        E.Weight_Code = Weight_Code
        E.Weight_Units = Weight_Units
        E.Rest = Rest
        E.Rest_Code = Rest_Code
        E.Rest_Units = Rest_Units
        E.Hold = Hold
        E.Hold_Code = Hold_Code
        E.Hold_Units = Hold_Units
        E.RateVal = RateVal
        E.Rate2 = Rate2
        E.Rate_Code = Rate_Code
        E.Rate_Units = Rate_Units
        E.Alignment = Alignment
        E.Picture = Picture
        E.Qualifier = Qualifier
        E.Repetition_Code = Repetition_Code
        E.Repetition_Units = Repetition_Units
        E.Frequency = Frequency
        E.Office_Code = Office_Code
        E.PicReverse = PicReverse
        E.Update_Date = Update_Date
        E.Program = Program
        E.ProtNum = ProtNum
        E.Seq = Seq
        E.Pyramids = Pyramids
        E.LanguageCode = LanguageCode
        E.UseCommonName = UseCommonName
        E.Left = Left
        E.AquaLine = AquaLine

        Return E

    End Function

    Public ReadOnly Property ExerciseName() As String
        Get
            If UseCommonName Then
                If Common_Name = "" Then
                    ExerciseName = Exercise_Description
                Else
                    ExerciseName = Common_Name
                End If
            Else
                ExerciseName = Exercise_Description
            End If
        End Get
    End Property

    Public Property Language_Code() As Short
        Get
            Language_Code = LanguageCode
        End Get
        Set(ByVal Value As Short)
            LanguageCode = Value
            GetLangText(Value)
        End Set
    End Property

    Public Function CalcTime() As Long
        Dim Q As Double
        Q = 0
        If Repetition_Code = 3 Or Repetition_Code = 4 Then
            Q = Q + (Sets * Repetitions)
        ElseIf Repetition_Code = 5 Or Repetition_Code = 6 Then
            Q = Q + (Sets * Repetitions) * 60
        End If
        If Hold_Code > 0 Then
            DsTime.MoveFirst()
            Do While DsTime.Fields("Code").value <> Hold_Code Or DsTime.Fields("LanguageCode").value <> 0
                DsTime.MoveNext()
                If DsTime.EOF Then Return 0
            Loop
            If IsDBNull(DsTime.Fields("Conversion").value) _
            OrElse DsTime.Fields("Conversion").value = 0 Then
                Q = Q + (Hold * Repetitions)
            Else
                Q = Q + (Hold / DsTime.Fields("Conversion").value) * Repetitions
            End If
        End If
        If Rest_Code > 0 Then
            DsTime.MoveFirst()
            Do While DsTime.Fields("Code").value <> Rest_Code Or DsTime.Fields("LanguageCode").value <> 0
                DsTime.MoveNext()
                If DsTime.EOF Then Return 0
            Loop
            If IsDBNull(DsTime.Fields("Conversion").value) _
            OrElse DsTime.Fields("Conversion").value = 0 Then
                Q = Q + (Rest * Sets)
            Else
                Q = Q + (Rest / DsTime.Fields("Conversion").value) * Sets
            End If
        End If
        If Rate_Code > 0 AndAlso RateVal <> 0 Then
            DsTime.MoveFirst()
            Do While DsTime.Fields("Code").value <> Rate_Code Or DsTime.Fields("LanguageCode").value <> 0
                DsTime.MoveNext()
                If DsTime.EOF Then Return 0
            Loop
            If IsDBNull(DsTime.Fields("Conversion").value) _
            OrElse DsTime.Fields("Conversion").value = 0 Then
                Q = Q + Rate2 * (Repetitions / RateVal)
            Else
                Q = Q + (Rate2 / DsTime.Fields("Conversion").Value) * (Repetitions / RateVal)
            End If
        End If

        CalcTime = Q * 60

    End Function

    Public Function GetInstructions() As String
        Dim S As String, C, Z As Integer
        S = Chr(149)
        C = 0
        If LanguageCode > 0 Then
            Z = Len(Exercise_Text2) + 2
        Else
            Z = Len(Exercise_Text) + 2
        End If
        GetInstructions = S & " " & IIf(LanguageCode = 0, Exercise_Text, Exercise_Text2)
        Do While C < Z - 1
            C = C + 1
            If GetInstructions.Substring(C, 1) = Chr(13) Then
                GetInstructions = GetInstructions.Insert(C + 2, S & " ")
            End If
        Loop

    End Function

    Public Function GetSpecialInstructions() As String
        Dim Vid As Boolean = False
        Dim R As New CADORecordset, S As String

        If LanguageCode = 0 Then
            If GlobalVideo And Vid Then
                S = Exercise_Special_Instructions
                R.Open("Select Notes from ExerciseVideoNote where Exercise_Counter = " _
                    & Exercise_Counter.ToString, DB)
                If Not S Is Nothing AndAlso S.Length > 0 Then
                    If Not R.EOF Then S = S + (vbCrLf & vbCrLf + R.Fields(0).Value)
                Else
                    S = R.Fields(0).Value
                End If
                GetSpecialInstructions = S
                R.Close()
            Else
                GetSpecialInstructions = Exercise_Special_Instructions
            End If
        Else
            GetSpecialInstructions = Exercise_Special_Instructions2
        End If

    End Function

    Public Function HasSpecial() As Boolean

        Dim Vid As Boolean = False
        Dim R As New CADORecordset

        If Len(Exercise_Special_Instructions) > 0 Then
            HasSpecial = True
        ElseIf GlobalVideo And Vid Then
            R.Open("Select Notes from ExerciseVideoNote where Exercise_Counter = " _
                & Exercise_Counter.ToString, DB)
            If (R.EOF) Then
                HasSpecial = False
            Else
                HasSpecial = True
            End If
            R.Close()
        Else
            HasSpecial = False
        End If

    End Function
    Public Sub New(ByVal ExNum As Short, ByVal ExCode As String, ByVal CommonName As Boolean)
        Exercise_Counter = ExNum
        Exercise_Code = ExCode
        UseCommonName = CommonName
    End Sub
    Public Function GetPerformOnlyEnglish(ByVal Blank As Boolean, ByRef PWeight As Boolean) As String
        Dim S As String, Pyrnd As CPyramid
        If Language_Code = 0 Then Return GetPerformOnly(Blank, PWeight)
        PWeight = False
        If Blank Then
            GetPerformOnlyEnglish = GetTextVal(8, 0) + " _____ " + GetTextVal(10, 0) + " " + GetTextVal(11, 0) + " _____ " + GetTextVal(17, 0) + " _______________."
        Else
            If HasPyramids() Then
                S = ""
                For Each Pyrnd In Pyramids
                    S = S & GetTextVal(8, 0) & " 1 " & GetTextVal(9, 0) & " " & GetTextVal(11, 0) & " "
                    S = S & Pyrnd.Repetitions & " "
                    If Pyrnd.Repetitions = 1 Then
                        S = S & GetTextVal(26, 0)
                    Else
                        S = S & GetTextVal(27, 0)
                    End If
                    S = S & ", " & GetEnglishText(Times_Units, DsTimes)
                    If Pyrnd.Weight = 0 Then
                        S = S & "."
                    Else
                        S = S & " " & GetTextVal(28, 0) & " " & Pyrnd.Weight & " "
                        S = S & GetEnglishText(Weight_Units, DsWeight) & "."
                        PWeight = True
                    End If
                    S = S & vbCrLf
                Next
                S = S.Substring(0, Len(S) - 2)
            Else
                S = GetTextVal(8, 0)
                S = S & " " & Sets & " "
                If Sets = 1 Then
                    S = S & GetTextVal(9, 0)
                Else
                    S = S & GetTextVal(10, 0)
                End If
                If Repetitions <= 0 Then
                    S = S + ", "
                ElseIf Repetitions = 1 Then
                    S = S & " " & GetTextVal(11, 0) & " 1 " & GetTextVal(26, 0) & ", "
                Else
                    S = S & " " & GetTextVal(11, 0) & " " & Repetitions & " " & GetTextVal(27, 0) & ", "
                End If
                S = S & GetEnglishText(Times_Units, DsTimes) & "."
            End If
            GetPerformOnlyEnglish = S
        End If

    End Function
    Private Function GetEnglishText(ByVal S As String, ByRef Ds As CADORecordset) As String
        Dim C As Short
        Ds.MoveFirst()
        Do While Ds.Fields("Description").Value <> S
            Ds.MoveNext()
            If Ds.EOF Then Return S
        Loop
        C = Ds.Fields("Code").Value
        Ds.MoveFirst()
        Do While Ds.Fields("Code").Value <> C Or Ds.Fields("LanguageCode").Value <> 0
            Ds.MoveNext()
        Loop

        GetEnglishText = Ds.Fields("Description").Value

    End Function

    Public Function GetPerformOnly(ByVal Blank As Boolean, ByRef PWeight As Boolean) As String
        Dim S As String, Pyrnd As CPyramid
        PWeight = False
        If Blank Then
            Return GetTextVal(8, LanguageCode) + " _____ " + GetTextVal(10, LanguageCode) + " " + GetTextVal(11, LanguageCode) + " _____ " + GetTextVal(17, LanguageCode) + " _______________."
        Else
            If HasPyramids() Then
                S = ""
                For Each Pyrnd In Pyramids
                    S = S & GetTextVal(8, LanguageCode) & " 1 " & GetTextVal(9, LanguageCode) & " " & GetTextVal(11, LanguageCode) & " "
                    S = S & Pyrnd.Repetitions & " "
                    If Pyrnd.Repetitions = 1 Then
                        S = S & GetTextVal(26, LanguageCode)
                    Else
                        S = S & GetTextVal(27, LanguageCode)
                    End If
                    S = S & ", " & Times_Units
                    If Pyrnd.Weight = 0 Then
                        S = S & "."
                    Else
                        S = S & " " & GetTextVal(28, LanguageCode) & " " & Pyrnd.Weight & " "
                        S = S & Weight_Units & "."
                        PWeight = True
                    End If
                    S = S & vbCrLf
                Next
                S = S.Substring(0, Len(S) - 2)
            Else
                S = GetTextVal(8, LanguageCode)
                S = S & " " & Sets & " "
                If Sets = 1 Then
                    S = S & GetTextVal(9, LanguageCode)
                Else
                    S = S & GetTextVal(10, LanguageCode)
                End If
                If Repetitions <= 0 Then
                    S = S + ", "
                ElseIf Repetitions = 1 Then
                    S = S & " " & GetTextVal(11, LanguageCode) & " 1 " & Repetition_Units & ", "
                Else
                    S = S & " " & GetTextVal(11, LanguageCode) & " " & Repetitions & " " & Repetition_Units & ", "
                End If
                S = S & Times_Units & "."
            End If
            Return S
        End If

    End Function
    Public Function GetUseOnlyEnglish(ByVal Blank As Boolean, ByVal PWeight As Boolean) As String
        Dim S As String = ""
        If Language_Code = 0 Then Return GetUseOnly(Blank, PWeight)
        If Len(Trim(Weight_Units)) > 0 Or Len(Trim(Rest_Units)) > 0 _
             Or Len(Trim(Hold_Units)) > 0 Or Len(Trim(Rate_Units)) > 0 Then
            If Len(Trim(Weight_Units)) > 0 And Not PWeight Then
                S = S & GetTextVal(18, 0) & " "
                If Weight = "" Then
                    S = S & GetEnglishText(Weight_Units, DsWeight) & "." + vbCrLf
                Else
                    S = S & Weight & " " & GetEnglishText(Weight_Units, DsWeight) & "." + vbCrLf
                End If
            End If
            If Len(Trim(Hold_Units)) > 0 Then
                S = S & GetTextVal(19, 0) & " " & Hold & " " _
                    & GetEnglishText(Hold_Units, DsTime) & "." & vbCrLf
            End If
            If Len(Trim(Rest_Units)) > 0 And Repetitions > 1 Then
                S = S & GetTextVal(20, 0) & " " & Rest & " " _
                    & GetEnglishText(Rest_Units, DsTime) & " " & GetTextVal(21, 0) & "." & vbCrLf
            End If
            If Len(Trim(Rate_Units)) > 0 Then
                S = S & GetTextVal(15, 0) & " " & RateVal & " "
                If RateVal = 1 Then
                    S = S & GetTextVal(16, 0) & " "
                Else
                    S = S & GetTextVal(17, 0) & " "
                End If
                S = S & Rate2 & " " & GetEnglishText(Rate_Units, DsTime) & "." & vbCrLf
            End If
            S = S.Substring(0, Len(S) - 2)  'Take off last carriage return
        End If

        Return S

    End Function

    Public Function GetUseOnly(ByVal Blank As Boolean, ByVal PWeight As Boolean) As String
        Dim S, SaveSetsReg, SaveSetsRegVal As String
        S = ""
        If Len(Trim(Weight_Units)) > 0 Or Len(Trim(Rest_Units)) > 0 _
             Or Len(Trim(Hold_Units)) > 0 Or Len(Trim(Rate_Units)) > 0 Then
            If Len(Trim(Weight_Units)) > 0 And Not PWeight Then
                S = S & GetTextVal(18, LanguageCode) & " "
                If Weight = "" Then
                    S = S & Weight_Units & "." & vbCrLf
                Else
                    S = S & Weight & " " & Weight_Units & "." & vbCrLf
                End If
            End If
            If Len(Trim(Hold_Units)) > 0 Then
                S = S & GetTextVal(19, LanguageCode) & " " & Hold & " " _
                    & Hold_Units & "." & vbCrLf
            End If
            If Len(Trim(Rest_Units)) > 0 Then
                SaveSetsReg = "NoRestOneSet"
                SaveSetsRegVal = "True"

                If GetReg(SaveSetsReg, SaveSetsRegVal) = "False" Or Sets > 1 Then
                    S = S & GetTextVal(20, LanguageCode) & " " & Rest & " " _
                        & Rest_Units & " " & GetTextVal(21, LanguageCode) & "." & vbCrLf
                End If
            End If
            If Len(Trim(Rate_Units)) > 0 Then
                S = S & GetTextVal(15, LanguageCode) & " " & RateVal & " "
                If RateVal = 1 Then
                    S = S & GetTextVal(16, LanguageCode) & " "
                Else
                    S = S & GetTextVal(17, LanguageCode) & " "
                End If
                S = S & Rate2 & " " & Rate_Units & "." & vbCrLf
            End If
            If Len(S) > 2 Then S = S.Substring(0, Len(S) - 2)  'Take off last carriage return
        End If
        GetUseOnly = S
    End Function
    Public Function GetPerform(ByVal Blank As Boolean) As String
        Dim S1, S2 As String
        Dim PWeight As Boolean = False

        S1 = GetPerformOnly(Blank, PWeight)
        S2 = GetUseOnly(Blank, PWeight)
        If Len(S2) > 0 Then
            Return S1 + vbCrLf + vbCrLf + S2
        Else
            Return S1
        End If

    End Function


    Friend Sub GetFromDB()

        Dim R As New CADORecordset, S As String

        S = "SELECT Picture, Exercise.Exercise_Counter, Alignment, Exercise_Short_Description, Exercise_Description, "
        S = S & "Exercise_Text.Update_Date, Delete_Flag, Language_Code, Exercise_Text, Exercise_Special_Instructions, "
        S = S & "Weight_Code, Sets, Repetitions, Repetition_Code, Times_Code, Rest, Rest_Code, Hold, Hold_Code, "
        S = S & "Rate, Rate2, Rate_Code, Exercise.Exercise_Code, Exercise.Office_Code, CommonName FROM (Exercise LEFT JOIN Picture ON "
        S = S & "Exercise.Exercise_Counter = Picture.Exercise_Counter and Exercise.Exercise_Code = Picture.Exercise_Code) "
        S = S & "INNER JOIN Exercise_Text ON Exercise.Exercise_Counter "
        S = S & "= Exercise_Text.Exercise_Counter and Exercise.Exercise_Code = Exercise_Text.Exercise_Code WHERE "
        S = S & "((Exercise.Exercise_Counter = (" & Exercise_Counter & ")) and Exercise.Exercise_Code = '" & Exercise_Code & "' and Language_Code=0) "

        R.Open(S, DB)
        If R.EOF Then
            Exit Sub
        End If

        If Not IsDBNull(R.Fields(0).Value) Then
            Picture = R.Fields(0).Value & ".cmp"
            Alignment = R.Fields(2).Value
        End If
        Update_Date = R.Fields(5).Value
        Office_Code = R.Fields(23).Value
        Exercise_Short_Description = IIf(IsDBNull(R.Fields(3).Value), "", R.Fields(3).Value)
        Exercise_Description = R.Fields(4).Value
        Common_Name = IIf(IsDBNull(R.Fields(24).Value), "", R.Fields(24).Value)
        LanguageCode = 0
        Exercise_Text = R.Fields(8).Value
        OriginalExerText = R.Fields(8).Value
        If Not IsDBNull(R.Fields(9).Value) Then
            Exercise_Special_Instructions = R.Fields(9).Value
            OriginalSpecialText = R.Fields(9).Value
        Else : OriginalSpecialText = ""
        End If

        If IsDBNull(R.Fields(10).Value) Then 'Weight
            Qualifier = False       'True if text qualifier (bend over, sitting on bench, etc.)
            Weight_Code = -1
            Weight_Units = ""
        ElseIf R.Fields(10).Value = 0 Then
            Qualifier = False
            Weight_Code = -1
            Weight_Units = ""
        Else
            Weight_Code = R.Fields(10).Value
            DsWeight.MoveFirst()
            Do While Not DsWeight.Fields("Code").Value = Weight_Code Or Not DsWeight.Fields("LanguageCode").Value = Language_Code
                DsWeight.MoveNext()
                If DsWeight.EOF Then
                    DsWeight.MoveFirst()
                    Exit Do
                End If
            Loop
            Qualifier = IIf(IsDBNull(DsWeight.Fields("Other").Value), False, True)
            Weight_Units = DsWeight.Fields("Description").Value
        End If

        If Not IsDBNull(R.Fields(11).Value) Then
            Sets = R.Fields(11).Value
        End If
        If Not IsDBNull(R.Fields(12).Value) Then
            Repetitions = R.Fields(12).Value
        End If

        Repetition_Code = R.Fields(13).Value
        If Not IsDBNull(R.Fields(13).Value) Then
            DsRep.MoveFirst()
            Do While Not DsRep.Fields("Code").Value = Repetition_Code Or Not DsRep.Fields("LanguageCode").Value = Language_Code
                DsRep.MoveNext()
                If DsRep.EOF Then
                    DsRep.MoveFirst()
                    Exit Do
                End If
            Loop
            Repetition_Units = DsRep.Fields("Description").Value

        End If

        If Not IsDBNull(R.Fields(14).Value) Then
            Times_Code = R.Fields(14).Value
            DsTimes.MoveFirst()
            Do While Not DsTimes.Fields("Code").Value = Times_Code Or Not DsTimes.Fields("LanguageCode").Value = Language_Code
                DsTimes.MoveNext()
                If DsTimes.EOF Then
                    DsTimes.MoveFirst()
                    Exit Do
                End If
            Loop
            Times_Units = DsTimes.Fields("Description").Value
            Frequency = DsTimes.Fields("Conversion").Value
        Else
            Times_Code = -1
            Times_Units = ""
            Frequency = 0
        End If
        If Not IsDBNull(R.Fields(15).Value) Then
            Rest = R.Fields(15).Value
        Else : Rest = 0
        End If
        If Not IsDBNull(R.Fields(16).Value) _
                AndAlso R.Fields(16).Value > 0 Then
            Rest_Code = R.Fields(16).Value
            DsTime.MoveFirst()
            Do While Not DsTime.Fields("Code").Value = Rest_Code _
                             Or Not DsTime.Fields("LanguageCode").Value = Language_Code
                DsTime.MoveNext()
                If DsTime.EOF Then
                    DsTime.MoveFirst()
                    Exit Do
                End If
            Loop
            Rest_Units = DsTime.Fields("Description").Value
        Else
            Rest_Code = -1
            Rest_Units = ""
        End If
        If Not IsDBNull(R.Fields(17).Value) Then
            Hold = R.Fields(17).Value
        Else : Hold = 0
        End If
        If Not IsDBNull(R.Fields(18).Value) Then
            If R.Fields(18).Value > 0 Then
                Hold_Code = R.Fields(18).Value
                DsTime.MoveFirst()
                Do While Not DsTime.Fields("Code").Value = Hold_Code _
                                 Or Not DsTime.Fields("LanguageCode").Value = Language_Code
                    DsTime.MoveNext()
                    If DsTime.EOF Then
                        DsTime.MoveFirst()
                        Exit Do
                    End If
                Loop
                Hold_Units = DsTime.Fields("Description").Value
            Else
                Hold_Code = -1
                Hold_Units = ""
            End If
        Else
            Hold_Code = -1
            Hold_Units = ""
        End If

        If Not IsDBNull(R.Fields(19).Value) Then
            RateVal = R.Fields(19).Value
        Else : RateVal = 0
        End If
        If Not IsDBNull(R.Fields(20).Value) Then
            Rate2 = R.Fields(20).Value
        Else : Rate2 = 0
        End If
        If Not IsDBNull(R.Fields(21).Value) Then
            If R.Fields(21).Value > 0 Then
                Rate_Code = R.Fields(21).Value
                DsTime.MoveFirst()
                Do While Not DsTime.Fields("Code").Value = Rate_Code _
                                 Or Not DsTime.Fields("LanguageCode").Value = Language_Code

                    DsTime.MoveNext()
                    If DsTime.EOF Then
                        DsTime.MoveFirst()
                        Exit Do
                    End If
                Loop
                Rate_Units = DsTime.Fields("Description").Value
            Else
                Rate_Code = -1
                Rate_Units = ""
            End If
        Else
            Rate_Code = -1
            Rate_Units = ""
        End If

    End Sub

    'This proc from Protocol database and joins Exercise table so there are no links in the program
    Private Sub GetFromProtocolDB()

        Dim R As New CADORecordset, S As String

        S = "SELECT Picture, Exercise.Exercise_Counter, Alignment, Exercise_Short_Description, Exercise_Description, "
        S = S & "Protocol.Update_Date, Delete_Flag, Exercise_Text, Exercise_Special_Instructions, "
        S = S & "Weight_Code, Sets, Repetitions, Repetition_Code, Times_Code, Rest, Rest_Code, Hold, Hold_Code, "
        S = S & "Rate, Rate2, Rate_Code, Exercise.Exercise_Code, Exercise.Office_Code, CommonName, Exercise_Seq, "
        S = S & "Program FROM (Exercise LEFT JOIN Picture ON "
        S = S & "Exercise.Exercise_Counter = Picture.Exercise_Counter and Exercise.Exercise_Code = Picture.Exercise_Code) "
        S = S & "INNER JOIN Protocol ON Exercise.Exercise_Counter "
        S = S & "= Protocol.Exercise_Counter and Exercise.Exercise_Code = Protocol.Exercise_Code "
        S = S & " WHERE("
        S = S & "((Exercise.Exercise_Counter = (" & Exercise_Counter & ")) and Exercise.Exercise_Code = '" _
        & Exercise_Code & "' and Protocol_Counter = " & ProtNum & "))"

        R.Open(S, DB)

        If Not PIC.IsEmpty(R.Fields(0).Value) Then
            Picture = R.Fields(0).Value & ".cmp"
            Alignment = R.Fields(2).Value
        End If
        Seq = R.Fields(24).Value 'Seq sort order when added to a protocol
        Office_Code = IIf(PIC.IsEmpty(R.Fields(22).Value), "MASTER", R.Fields(22).Value) 'sets office that added it to protocol
        Exercise_Short_Description = IIf(IsDBNull(R.Fields(3).Value), "", R.Fields(3).Value)
        Exercise_Description = R.Fields(4).Value
        Common_Name = IIf(PIC.IsEmpty(R.Fields(23).Value), "", R.Fields(23).Value)
        LanguageCode = 0
        Exercise_Text = R.Fields(7).Value
        OriginalExerText = R.Fields(7).Value
        If Not PIC.IsEmpty(R.Fields(8).Value) Then
            Exercise_Special_Instructions = R.Fields(8).Value
            OriginalSpecialText = R.Fields(8).Value
        Else : OriginalSpecialText = ""
        End If

        If IsDBNull(R.Fields(9).Value) Then 'Weight
            Qualifier = False       'True if text qualifier (bend over, sitting on bench, etc.)
        ElseIf R.Fields(9).Value < 1 Then
            Qualifier = False
        Else
            Weight_Code = R.Fields(9).Value
            DsWeight.MoveFirst()
            Do While Not DsWeight.Fields("Code").Value = Weight_Code Or Not DsWeight.Fields("LanguageCode").Value = Language_Code
                DsWeight.MoveNext()
                If DsWeight.EOF Then
                    WriteEvent("Unable to find Weight with Weight_Code of " & Weight_Code)
                    DsWeight.MoveFirst()
                    Exit Do
                End If
            Loop
            Qualifier = IIf(IsDBNull(DsWeight.Fields("Other").Value), False, True)
            Weight_Units = DsWeight.Fields("Description").Value
        End If

        If Not IsDBNull(R.Fields(10).Value) Then
            Sets = R.Fields(10).Value
        End If
        If Not IsDBNull(R.Fields(11).Value) Then
            Repetitions = R.Fields(11).Value
        End If

        Repetition_Code = R.Fields(12).Value
        If Not IsDBNull(R.Fields(12).Value) Then
            DsRep.MoveFirst()
            Do While Not DsRep.Fields("Code").Value = Repetition_Code Or Not DsRep.Fields("LanguageCode").Value = Language_Code
                DsRep.MoveNext()
            Loop
            Repetition_Units = DsRep.Fields("Description").Value

        End If

        If Not IsDBNull(R.Fields(13).Value) Then
            Times_Code = R.Fields(13).Value
            DsTimes.MoveFirst()
            Do While Not DsTimes.Fields("Code").Value = Times_Code Or Not DsTimes.Fields("LanguageCode").Value = Language_Code
                DsTimes.MoveNext()
            Loop
            Times_Units = DsTimes.Fields("Description").Value
            Frequency = DsTimes.Fields("Conversion").Value
        End If
        If Not IsDBNull(R.Fields(14).Value) Then
            Rest = R.Fields(14).Value
        End If
        If Not IsDBNull(R.Fields(15).Value) Then
            If R.Fields(15).Value > 0 Then
                Rest_Code = R.Fields(15).Value
                DsTime.MoveFirst()
                Do While Not DsTime.Fields("Code").Value = Rest_Code _
                                 Or Not DsTime.Fields("LanguageCode").Value = Language_Code
                    DsTime.MoveNext()
                Loop
                Rest_Units = DsTime.Fields("Description").Value
            End If
        End If
        If Not IsDBNull(R.Fields(16).Value) Then
            Hold = R.Fields(16).Value
        End If
        If Not IsDBNull(R.Fields(17).Value) Then
            If R.Fields(17).Value > 0 Then
                Hold_Code = R.Fields(17).Value
                DsTime.MoveFirst()
                Do While Not DsTime.Fields("Code").Value = Hold_Code _
                                 Or Not DsTime.Fields("LanguageCode").Value = Language_Code
                    DsTime.MoveNext()
                Loop
                Hold_Units = DsTime.Fields("Description").Value
            End If
        End If

        If Not IsDBNull(R.Fields(18).Value) Then
            RateVal = R.Fields(18).Value
        End If
        If Not IsDBNull(R.Fields(19).Value) Then
            Rate2 = R.Fields(19).Value
        End If
        If Not IsDBNull(R.Fields(20).Value) Then
            If R.Fields(20).Value > 0 Then
                Rate_Code = R.Fields(20).Value
                DsTime.MoveFirst()
                Do While Not DsTime.Fields("Code").Value = Rate_Code _
                                 Or Not DsTime.Fields("LanguageCode").Value = Language_Code
                    DsTime.MoveNext()
                Loop
                Rate_Units = DsTime.Fields("Description").Value
            End If
        End If

        If Not IsDBNull(R.Fields("Program").value) Then
            Program = R.Fields("Program").value
        End If

    End Sub

    'Overwrite means to overwrite an ad hoc exercise with one selected from the database
    Public Sub GetFromDB(ByVal Overwrite As Boolean)

        If Len(Exercise_Description) > 0 And Not Overwrite Then
            'Already complete
        ElseIf ProtNum = -1 Then             'Not from Protocol
            GetFromDB()
        Else                                    'From Protocol
            GetFromProtocolDB()
        End If

    End Sub

    Public Sub SaveToDB()

        Dim R As New CADORecordset, S As String


        Update_Date = Now()

        If Exercise_Counter < 0 Then
            S = "Select Max(Exercise_Counter) from Exercise where Exercise_Code = '"
            S = S & IIf(GlobalMaster, "E", "U") & "' "
            Try
                R.Open(S, DB)
            Catch E As Exception
                WriteEvent("CExercise.SavetoDB: " & E.Message)
                System.Diagnostics.Debug.WriteLine(E.Message)
            End Try
            If IsDBNull(R.Fields(0).Value) Then
                Exercise_Counter = 1
            Else
                Exercise_Counter = R.Fields(0).Value + 1
            End If
            R.Close()
        End If


        S = "Select Language_Code from Exercise_Text where Exercise_Counter = " _
            & Exercise_Counter & " and Exercise_Code = '" & Exercise_Code & "'"
        R.Open(S, DB)
        If R.EOF Then
            Exercise_Code = IIf(GlobalMaster, "E", "U")
            S = "Insert Into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, "
            S = S & "Exercise_Text, Exercise_Special_Instructions, Sets, Repetitions, "
            S = S & "Repetition_Code, Times_Code, Weight, Weight_Code, Rest, Rest_Code, Hold, Hold_Code, "
            S = S & "Update_Date, Repetitions_Flag,Rate, Rate2, Rate_Code) VALUES (" _
            & Exercise_Counter & ", '" & Exercise_Code & "', 0, '"
            S = S & DBQuote(Exercise_Text) & "', '" _
            & DBQuote(Exercise_Special_Instructions) & "', " & Str(Sets) & ", "
            S = S & Str(Repetitions) & ", " & Repetition_Code & ", "
            S = S & Times_Code & ", '" & DBQuote(Weight) & "', " & Weight_Code & ", "
            S = S & Rest & ", " & Rest_Code & ", " & Hold & ", "
            S = S & Hold_Code & ", '" & Update_Date & "', 0, " & RateVal & ", "
            S = S & Rate2 & ", " & Rate_Code & ")"
            Try
                DC.Execute(S)
            Catch E As Exception
                WriteEvent("CExercise.SaveToDB: " & E.Message)
                System.Diagnostics.Debug.WriteLine(E.Message)
            End Try
        Else
            'Update only when language code equals zero
            S = "Update Exercise_Text Set Exercise_Text = '"
            S = S & DBQuote(Exercise_Text) & "', "
            S = S & "Exercise_Special_Instructions = '"
            S = S & DBQuote(Exercise_Special_Instructions) & "', "
            S = S & "Sets = " & Sets & ", Repetitions = " & Repetitions & ", "
            S = S & "Repetition_Code = " & Repetition_Code & ", "
            S = S & "Times_Code = " & Times_Code & ", Weight = '" & DBQuote(Weight) & "', "
            S = S & "Weight_Code = " & Weight_Code & ", Rest = " & Rest & ", "
            S = S & "Rest_Code = " & Rest_Code & ", Hold = " & Hold & ", "
            S = S & "Hold_Code = " & Hold_Code & ", Update_Date = '" & Update_Date
            S = S & "', Rate = " & RateVal & ", Rate2 = " & Rate2 & ", Rate_Code = "
            S = S & Rate_Code & " Where Language_Code = 0 And Exercise_Counter = " & Exercise_Counter
            S = S & " and Exercise_Code = '" & Exercise_Code & "'"
            Try
                DC.Execute(S)
            Catch E As Exception
                WriteEvent("CExercise.SaveToDB: " & E.Message)
                System.Diagnostics.Debug.WriteLine(E.Message)
            End Try
        End If

        If LanguageCode > 0 Then
            S = "Delete From Exercise_Text where Exercise_Counter = " & Exercise_Counter
            S = S & " and Exercise_Code = '" & Exercise_Code & "' and Language_Code = "
            S = S & LanguageCode

            Try
                DC.Execute(S)
            Catch E As Exception
                WriteEvent("CExercise.SaveToDB: " & E.Message)
                System.Diagnostics.Debug.WriteLine(E.Message)
            End Try
            S = "Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, "
            S = S & "Exercise_Text, Exercise_Special_Instructions, Update_Date) Values ("
            S = S & Exercise_Counter & ", '" & Exercise_Code & "', "

            S = S & LanguageCode & ", '"
            S = S & DBQuote(Exercise_Text2) & "', '"

            S = S & DBQuote(Exercise_Special_Instructions2) & "', '"

            S = S & Update_Date _
           & "')"

            Try
                DC.Execute(S)
            Catch E As Exception
                WriteEvent("CExercise.SaveToDB: " & E.Message)
                System.Diagnostics.Debug.WriteLine(E.Message)
            End Try

        End If

    End Sub

    Private Sub GetLangText(ByVal LangCode As Short)

        Dim R As New CADORecordset, S As String

        If LangCode = 0 Then
            Exercise_Text2 = ""
            Exercise_Special_Instructions2 = ""
        Else
            S = "Select Exercise_Text, Exercise_Special_Instructions from Exercise_Text Where "
            S = S & "Exercise_Counter = " & Exercise_Counter & " and Exercise_Code = '"
            S = S & Exercise_Code & "' and Language_Code = " & LangCode
            R.Open(S, DB)
            If Not R.EOF Then
                Exercise_Text2 = R.Fields("Exercise_Text").Value
                Exercise_Special_Instructions2 = _
                    IIf(IsDBNull(R.Fields("Exercise_Special_Instructions").Value), "", R.Fields("Exercise_Special_Instructions").Value)
            Else
                Exercise_Text2 = ""
                Exercise_Special_Instructions2 = ""
            End If
            If Left Then
                Exercise_Text2 = LeftRight(Exercise_Text2)
                Exercise_Special_Instructions2 = LeftRight(Exercise_Special_Instructions2)

            End If
        End If
    End Sub

    Public Sub SaveToProtocolDB()
        Dim R As New CADORecordset, S As String

        Dim ILine As String = ""
        Dim STI As String = ""

        ILine = Exercise_Text.Replace("'", "''") ' Escape the tick marks in the text
        If Not Exercise_Special_Instructions Is Nothing Then
            If Exercise_Special_Instructions.Length > 0 Then
                STI = Exercise_Special_Instructions.Replace("'", "''") ' Escape the tick marks in the text
            End If
        End If

        S = "Delete From Protocol where Protocol_Counter = " & ProtNum
        S = S & " and Exercise_Counter = " & Exercise_Counter & " and Exercise_Code = '"
        S = S & Exercise_Code & "'"
        DC.Execute(S)
        Update_Date = Now()

        S = "Insert Into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, "
        S = S & "Exercise_Seq, Standard_Flag, "

        S = S & "Exercise_Text, Exercise_Special_Instructions, Sets, Repetitions, "
        S = S & "Repetition_Code, Times_Code, Weight, Weight_Code, Rest, Rest_Code, Hold, Hold_Code, "
        S = S & "Update_Date, Rate, Rate2, Rate_Code, Program) VALUES (" & ProtNum & ", "
        S = S & Str(Exercise_Counter) & ", '"
        S = S & Exercise_Code & "', "
        S = S & Seq & ", False, '"
        S = S & ILine & "', '"
        S = S & STI & "', "
        S = S & Str(Sets) & ", "
        S = S & Str(Repetitions) & ", " & Repetition_Code & ", "
        S = S & Times_Code & ", '" & DBQuote(Weight) & "', " & Weight_Code & ", "
        S = S & Rest & ", " & Rest_Code & ", " & Hold & ", "
        S = S & Hold_Code & ", #" & Update_Date.ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, " & RateVal & ", "
        S = S & Rate2 & ", " & Rate_Code & ", '" & DBQuote(Program) & "')"
        Try
            DC.Execute(S)
        Catch E As Exception
            WriteEvent("CExercise.SaveToProtocolDB: " & E.Message)
            System.Diagnostics.Debug.WriteLine(E.Message)
        End Try

    End Sub

    Public Function AddPyramid(ByVal Reps As Short, ByVal Weight As Short) As CPyramid
        If Pyramids Is Nothing Then Pyramids = New CPyramids
        Return Pyramids.AddPyramid(Reps, Weight)
    End Function

    Public Function HasPyramids() As Boolean
        If Pyramids Is Nothing Then Return False
        Return True
    End Function

    Public Sub SaveHistory(ByVal Key As Integer, ByVal PrintBlank As Boolean, ByVal POrder As Short, ByRef DTrans As OleDb.OleDbTransaction)
        Dim R, R1 As New CADORecordset, Q, S As String

        If IsDBNull(Sets) Then Sets = 0
        If IsDBNull(Repetitions) Then Repetitions = 0
        If IsDBNull(Repetition_Units) Or Repetition_Units = "" Then Repetition_Units = " "
        If IsDBNull(Times_Units) Or Times_Units = "" Then Times_Units = " "
        If IsDBNull(Weight) Or Weight = "" Then Weight = " "
        If IsDBNull(Weight_Units) Or Weight_Units = "" Then Weight_Units = " "
        If IsDBNull(Hold) Then Hold = 0
        If IsDBNull(Hold_Units) Or Hold_Units = "" Then Hold_Units = " "
        If IsDBNull(Rest) Then Rest = 0
        If IsDBNull(Rest_Units) Or Rest_Units = "" Then Rest_Units = " "
        If IsDBNull(RateVal) Then RateVal = 0
        If IsDBNull(Rate2) Then Rate2 = 0
        If IsDBNull(Rate_Units) Or Rate_Units = "" Then Rate_Units = " "

        S = "Insert Into History_Detail (History_Key, Exercise_Counter, Program, Exercise_Code, "
        S = S & "Exercise_Text, Exercise_Special_Instructions, Sets, Repetitions, Repetition_Units, "
        S = S & "Times_Units, Weight, Weight_Units, Hold, Hold_Units, Rest, Rest_Units, Rate, Rate2, "
        S = S & "Rate_Units, Standard_Flag, ProgramOrder) Values (" & Key.ToString & ", "
        S = S & Exercise_Counter.ToString & ", '" & DBQuote(Program) & "', '" & DBQuote(Exercise_Code) & "', '"
        If Security.Program = "E" AndAlso Not Security.GetModule(14) Then
            Q = "Select Exercise_Text, Exercise_Special_Instructions from Exercise_Text where "
            Q = Q & "Exercise_Counter = " & Exercise_Counter.ToString & " and Exercise_Code = '"
            Q = Q & Exercise_Code & "' and Language_Code = " & Language_Code.ToString
            R1.Open(Q, DB, DTrans)
            If R1.EOF Then
                S = S & DBQuote(OriginalExerText) & "', '" & DBQuote(OriginalSpecialText) & "', "
            Else
                S = S & DBQuote(R1.Fields("Exercise_Text").value) & "', '"
                If IsDBNull(R1.Fields("Exercise_Special_Instructions").value) Then
                    S = S & " ', "
                Else
                    S = S & DBQuote(R1.Fields("Exercise_Special_Instructions").value) & "', "
                End If
            End If
            R1.Close()
        Else
            S = S & DBQuote(Exercise_Text) & "', '"
            S = S & DBQuote(Exercise_Special_Instructions) & "', "
        End If
        If PrintBlank Then
            S = S & "0, 0, ' ', ' ', '"
        Else
            If HasPyramids() Then
                S = S & "0, 0, '"
            Else
                S = S & Sets.ToString & ", " & Repetitions.ToString & ", '"
            End If
            S = S & DBQuote(Repetition_Units) & "', '" & DBQuote(Times_Units) & "', '"
        End If
        S = S & DBQuote(Weight) & "', '" & DBQuote(Weight_Units) & "', " & Hold.ToString _
                    & ", '" & DBQuote(Hold_Units) & "', " & Rest.ToString _
                    & ", '" & DBQuote(Rest_Units) & "', " & RateVal.ToString _
                    & ", " & Rate2.ToString & ", '" & DBQuote(Rate_Units) _
                    & "', False, " & POrder.ToString & ") "
        DC.Execute(S, DTrans)
        R.Close()

        If Not Pyramids Is Nothing Then
            For I As Integer = 0 To Pyramids.Count - 1
                S = "Insert into Pyramids (History_Key, Exercise_Counter, Exercise_Code, "
                S = S & "[Set], Program, Repetitions, Weight, Weight_Code, ProgramOrder) Values ("
                S = S & Key & ", " & Exercise_Counter & ", '" & DBQuote(Exercise_Code)
                S = S & "', " & I + 1 & ", '" & DBQuote(Program) & "', " & Pyramids.GetReps(I)
                S = S & ", " & Pyramids.GetWeight(I) & ", " & Weight_Code & ", "
                S = S & POrder & ") "
                DC.Execute(S, DTrans)

            Next

        End If

    End Sub

    Public Sub GetDBHistory(ByVal Key As Integer, Optional ByVal Prog As String = "")

        Dim R As New CADORecordset, S As String

        S = "SELECT Picture, Exercise.Exercise_Counter, Alignment, Exercise_Short_Description, Exercise_Description, "
        S = S & "Exercise_Text.Update_Date, Delete_Flag, Language_Code, History_Detail.Exercise_Text, History_Detail.Exercise_Special_Instructions, "
        S = S & "History_Detail.Weight_Units, History_Detail.Sets, History_Detail.Repetitions, "
        S = S & "History_Detail.Repetition_Units, History_Detail.Times_Units, History_Detail.Rest, "
        S = S & "History_Detail.Rest_Units, History_Detail.Hold, History_Detail.Hold_Units, "
        S = S & "History_Detail.Rate, History_Detail.Rate2, History_Detail.Rate_Units, "
        S = S & "Exercise.Exercise_Code, Exercise.Office_Code, CommonName, "
        S = S & "History_Detail.Program, History_Detail.Weight, History_Detail.AWeight, "
        S = S & "History_Detail.ASets, History_Detail.ARepetitions, Exercise_Text.Exercise_Text, Exercise_Text.Exercise_Special_Instructions "

        S = S & " FROM ((Exercise LEFT JOIN Picture ON "
        S = S & "Exercise.Exercise_Counter = Picture.Exercise_Counter and Exercise.Exercise_Code = Picture.Exercise_Code) "
        S = S & "INNER JOIN Exercise_Text ON Exercise.Exercise_Counter "
        S = S & "= Exercise_Text.Exercise_Counter and Exercise.Exercise_Code = Exercise_Text.Exercise_Code) "
        S = S & "INNER JOIN History_Detail On Exercise.Exercise_Counter = "
        S = S & "History_Detail.Exercise_Counter and Exercise.Exercise_Code = "
        S = S & "History_Detail.Exercise_Code WHERE "
        S = S & "((Exercise.Exercise_Counter = (" & Exercise_Counter _
            & ")) and Exercise.Exercise_Code = '" & Exercise_Code _
            & "' and Language_Code=0) and History_Key = " & Key
        If Not (Prog = "") Then S = S & " and History_Detail.Program = '" & DBQuote(Prog) & "' "
        R.Open(S, DB)

        If Not IsDBNull(R.Fields(0).Value) Then
            Picture = R.Fields(0).Value & ".cmp"
            Alignment = R.Fields(2).Value
        End If
        Update_Date = R.Fields(5).Value
        Office_Code = R.Fields(23).Value
        Exercise_Short_Description = R.Fields(3).Value
        Exercise_Description = R.Fields(4).Value
        Common_Name = IIf(IsDBNull(R.Fields(24).Value), "", R.Fields(24).Value)
        Program = R.Fields(25).Value
        If Program = "D" Then Program = "C"

        LanguageCode = 0


        If IsDBNull(R.Fields(8).Value) Then
            Exercise_Text = R.Fields(30).Value
            OriginalExerText = R.Fields(30).Value

            If Not IsDBNull(R.Fields(31).Value) Then
                Exercise_Special_Instructions = R.Fields(31).Value
                OriginalSpecialText = R.Fields(31).Value
            Else
                OriginalSpecialText = ""
            End If
        Else
            Exercise_Text = R.Fields(8).Value
            OriginalExerText = R.Fields(8).Value

            If Not IsDBNull(R.Fields(9).Value) Then
                Exercise_Special_Instructions = R.Fields(9).Value
                OriginalSpecialText = R.Fields(9).Value
            Else : OriginalSpecialText = ""
            End If
        End If
        If GetReg("UseActual", "False") = "True" And Not IsDBNull(R.Fields(27).Value) _
            AndAlso R.Fields(27).Value <> "" AndAlso R.Fields(27).Value > 0 Then
            Weight = R.Fields(27).Value
        ElseIf Not IsDBNull(R.Fields(26).Value) Then
            Weight = R.Fields(26).Value
        End If
        If GetReg("UseActual", "False") = "True" And Not IsDBNull(R.Fields(28).Value) _
            AndAlso R.Fields(28).Value > 0 Then
            Sets = R.Fields(28).Value
        ElseIf Not IsDBNull(R.Fields(11).Value) Then
            Sets = R.Fields(11).Value
        End If
        If GetReg("UseActual", "False") = "True" And Not IsDBNull(R.Fields(29).Value) _
            AndAlso R.Fields(29).Value > 0 Then
            Repetitions = R.Fields(29).Value
        ElseIf Not IsDBNull(R.Fields(12).Value) Then
            Repetitions = R.Fields(12).Value
        End If


        If PIC.IsEmpty(R.Fields(10).Value) Then
            Qualifier = False       'True if text qualifier (bend over, sitting on bench, etc.)
        Else
            Weight_Units = R.Fields(10).Value
            DsWeight.MoveFirst()
            Do While IsDBNull(DsWeight.Fields("Description").Value) OrElse DsWeight.Fields("Description").Value <> Weight_Units _
                    Or DsWeight.Fields("LanguageCode").Value <> Language_Code
                DsWeight.MoveNext()
                If DsWeight.EOF Then
                    Exit Do
                End If
            Loop
            If DsWeight.EOF Then
                Qualifier = False
                Weight_Code = 0
            Else
                Qualifier = IIf(IsDBNull(DsWeight.Fields("Other").Value), False, True)
                Weight_Code = DsWeight.Fields("Code").Value
            End If
        End If
        If Not PIC.IsEmpty(R.Fields(13).Value) Then
            Repetition_Units = R.Fields(13).Value
            DsRep.MoveFirst()
            Do While IsDBNull(DsRep.Fields("Description").Value) OrElse DsRep.Fields("Description").Value <> Repetition_Units _
                    Or DsRep.Fields("LanguageCode").Value <> Language_Code
                DsRep.MoveNext()
                If DsRep.EOF Then
                    Exit Do
                End If
            Loop
            If DsRep.EOF Then
                Repetition_Code = 0
            Else
                Repetition_Code = DsRep.Fields("Code").Value
            End If
        End If

        If Not PIC.IsEmpty(R.Fields(14).Value) Then
            Times_Units = R.Fields(14).Value
            DsTimes.MoveFirst()
            Do While IsDBNull(DsTimes.Fields("Description").Value) OrElse DsTimes.Fields("Description").Value <> Times_Units _
                    Or DsTimes.Fields("LanguageCode").Value <> Language_Code
                DsTimes.MoveNext()
                If DsTimes.EOF Then
                    Exit Do
                End If
            Loop
            If DsTimes.EOF Then
                Times_Code = 0
                Frequency = 0
            Else
                Times_Code = DsTimes.Fields("Code").Value
                Frequency = DsTimes.Fields("Conversion").Value
            End If
        End If
        If Not IsDBNull(R.Fields(15).Value) Then
            Rest = R.Fields(15).Value
        End If
        If Not PIC.IsEmpty(R.Fields(16).Value) Then
            Rest_Units = R.Fields(16).Value
            DsTime.MoveFirst()
            Do While IsDBNull(DsTime.Fields("Description").Value) OrElse DsTime.Fields("Description").Value <> Rest_Units _
                    Or DsTime.Fields("LanguageCode").Value <> Language_Code
                DsTime.MoveNext()
                If DsTime.EOF Then
                    Exit Do
                End If
            Loop
            If DsTime.EOF Then
                Rest_Code = 0
            Else
                Rest_Code = DsTime.Fields("Code").Value
            End If
        End If
        If Not IsDBNull(R.Fields(17).Value) Then
            Hold = R.Fields(17).Value
        End If
        If Not PIC.IsEmpty(R.Fields(18).Value) Then
            Hold_Units = R.Fields(18).Value
            DsTime.MoveFirst()
            Do While IsDBNull(DsTime.Fields("Description").Value) OrElse DsTime.Fields("Description").Value <> Hold_Units _
                    Or DsTime.Fields("LanguageCode").Value <> Language_Code
                DsTime.MoveNext()
                If DsTime.EOF Then
                    Exit Do
                End If
            Loop
            If DsTime.EOF Then
                Hold_Code = 0
            Else
                Hold_Code = DsTime.Fields("Code").Value
            End If
        End If

        If Not IsDBNull(R.Fields(19).Value) Then
            RateVal = R.Fields(19).Value
        End If
        If Not IsDBNull(R.Fields(20).Value) Then
            Rate2 = R.Fields(20).Value
        End If
        If Not PIC.IsEmpty(R.Fields(21).Value) Then
            Rate_Units = R.Fields(21).Value
            DsTime.MoveFirst()
            Do While IsDBNull(DsTime.Fields("Description").Value) OrElse DsTime.Fields("Description").Value <> Rate_Units _
                    Or DsTime.Fields("LanguageCode").Value <> Language_Code
                DsTime.MoveNext()
                If DsTime.EOF Then
                    Exit Do
                End If
            Loop
            If DsTime.EOF Then
                Rate_Code = 0
            Else
                Rate_Code = DsTime.Fields("Code").Value
            End If
        End If
        R.Close()

        S = "Select [Set], Repetitions, Weight, ARepetitions, AWeight From Pyramids where History_Key = " & Key
        S = S & " and Exercise_Counter = " & Exercise_Counter & " and Exercise_Code = '"
        S = S & Exercise_Code & "' order by [Set]"
        R.Open(S, DB)
        If R.EOF Then
            'Do Nothing
        Else
            Pyramids = New CPyramids
            Do While Not R.EOF
                If GetReg("UseActual", "False") = "True" And IsNumber(R.Fields("ARepetitions").Value) _
                    And IsNumber(R.Fields("AWeight").Value) Then
                    Pyramids.AddPyramid(IIf(R.Fields("ARepetitions").Value = 0, R.Fields("Repetitions").Value, R.Fields("ARepetitions").Value), IIf(R.Fields("AWeight").Value = 0, R.Fields("Weight").Value, R.Fields("AWeight").Value))
                Else
                    Pyramids.AddPyramid(R.Fields("Repetitions").Value, R.Fields("Weight").Value)
                End If
                R.MoveNext()
            Loop
        End If


    End Sub
    Public Function GetNextExercise() As Short
        Dim R As New CADORecordset, S As String
        S = "Select Exercise_Counter from Exercise where Exercise_Code = '" & Exercise_Code
        S = S & "' and Exercise_Counter > " & Exercise_Counter & " order by Exercise_Counter"
        R.Open(S, DB)
        If R.EOF Then
            Return -1
        Else
            Return R.Fields(0).value
        End If
    End Function
    Public Function GetPrevExercise() As Short
        Dim R As New CADORecordset, S As String
        S = "Select Exercise_Counter from Exercise where Exercise_Code = '" & Exercise_Code
        S = S & "' and Exercise_Counter < " & Exercise_Counter & " order by Exercise_Counter Desc"
        R.Open(S, DB)
        If R.EOF Then
            Return -1
        Else
            Return R.Fields(0).value
        End If
    End Function
    Private Function GetTextVal(ByVal Code As Short, ByVal Lang As Short) As String

        DsPrint.MoveFirst()
        Do While Not (DsPrint.Fields("LanguageCode").Value = Lang _
            And DsPrint.Fields("Code").Value = Code)
            DsPrint.MoveNext()
        Loop
        Return DsPrint.Fields("Description").Value

    End Function
    Public Function HasColorPics() As Boolean
        Dim R As New CADORecordset, S As String

        S = "Select * from Picture where Picture_Seq > 0 and Exercise_Counter = "
        S = S & Exercise_Counter & " and Exercise_Code = '" & Exercise_Code & "'"
        R.Open(S, DB)
        If R.EOF Then HasColorPics = False Else HasColorPics = True
        R.Close()

    End Function
    Public Function GetColorImage(ByVal Index As Short, ByVal PicRight As Boolean) As System.Drawing.Image
        Dim R As New CADORecordset, S As String, Rc As New Leadtools.Codecs.RasterCodecs
        Dim RI As Leadtools.RasterImage

        S = "Select Picture from Picture where Picture_Seq = " & Index + 1 & " and Exercise_Counter = "
        S = S & Exercise_Counter & " and Exercise_Code = '" & Exercise_Code & "'"
        R.Open(S, DB)

        If R.EOF Then
            Return Nothing
        Else
            Try
                RI = Rc.Load(PicPath & R.Fields("Picture").Value & ".cmp")
            Catch
                Return Nothing
            End Try
            R.Close()
            GetColorImage = RI.ConvertToGdiPlusImage
            If PicRight Then GetColorImage.RotateFlip(Drawing.RotateFlipType.RotateNoneFlipX)
        End If
    End Function
End Class
