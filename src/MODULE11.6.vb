' Decides whether data from an earlier installation should be converted, and converts it after
' asking the user. NeedsUpgrade looks for serial numbers saved by earlier products in settings,
' while NeedsUpgradeV3 reads a serial and a data path from an INI file chosen by Security.Program.
' Upgrade calls both checks and runs at most one conversion. NoPrompt sets the Convert5 flag that
' both checks test first, so after it runs neither check returns True again.
Partial Module MODULE11


    Public Function NeedsUpgrade() As Boolean
        Dim S As String

        If Security.Demo = True Then
            Return False
        End If

        If GetReg("Convert5", "False") = "True" Then Return False

        ' For "P", a serial from either earlier product is enough, and the first one that passes
        ' GetExerciseDemo returns True.
        If Security.Program = "P" Then

            S = Decrypt(GetSetting("Exercise Pro", "ExercisePro", "SerialNumber"))
            If GetExerciseDemo(S) = False Then Return True


            S = Decrypt(GetSetting("Exercise Pro - Active Care", "ActiveCare", "SerialNumber"))
            If GetExerciseDemo(S) = False Then Return True


        ElseIf Security.Program = "A" Then

            S = Decrypt(GetSetting("Exercise Pro - Active Care", "ActiveCare", "SerialNumber"))
            If GetExerciseDemo(S) = False Then Return True

        ElseIf Security.Program = "E" Then

            S = Decrypt(GetSetting("Exercise Expert", "ExerciseExpert", "SerialNumber"))
            If GetExerciseDemo(S) = False Then Return True

        End If

        Return False
    End Function


    Public Function NeedsUpgradeV3() As Boolean
        Dim S As String
        Dim Section, File As String

        If Security.Demo = True Then
            Return False
        End If

        If GetReg("Convert5", "False") = "True" Then Return False

        If Security.Program = "A" Then
            Section = "ExercisePro"
            File = "ActiveP.ini"
        ElseIf Security.Program = "E" Then
            Section = "ExerciseExpert"
            File = "ExerExp.ini"
        Else
            Section = "ExercisePro"
            File = "Exerpro3.ini"
        End If

        S = Security.DecryptPassword(PIC.GetIni(Section, "SerialNumber", File))
        ' An empty serial returns False before any Substring checks run.
        If S = "" Then Return False

        ' Serials with "D" or "H" at index 5, or starting with "AAAA" or "99Z", are not offered an
        ' upgrade.
        If S.Substring(5, 1) = "D" Or S.Substring(5, 1) = "H" Or S.Substring(0, 4) = "AAAA" Or S.Substring(0, 3) = "99Z" Then Return False

        ' Even a qualifying serial counts only if the same section also holds a non-empty DBMPath.
        If Len(PIC.GetIni(Section, "DBMPath", File)) > 0 Then Return True

        Return False
    End Function

    Public Sub Upgrade()
        Dim Msg As FmProgressMsg
        Dim ID As Integer
        Dim File, Section As String

        Dim NU, NU3 As Boolean
        NU = False
        NU3 = False

        NU = NeedsUpgrade()
        NU3 = NeedsUpgradeV3()

        If NU = False And NU3 = False Then Exit Sub

        ID = MsgBox("A previous version of " & Security.Title & " exists on this system. Do you wish to convert the data from this version into this version?", MsgBoxStyle.YesNo, "Convert?")
        If ID = MsgBoxResult.Yes Then
            Msg = New FmProgressMsg
            Msg.Msg = "Upgrading Data from Previous Version for " & Security.Title & "."
            Msg.Show()
            Msg.Refresh()
            ' Keeps the refreshed progress form on screen for half a second before the conversion
            ' starts.
            System.Threading.Thread.Sleep(500)
            Cursor.Current = Cursors.WaitCursor

            ' When both checks are True, only ConvertData runs.
            If NU = True Then
                ConvertData()
            ElseIf NU3 = True Then

                ' Must stay in step with the Section and File mapping in NeedsUpgradeV3.
                If Security.Program = "A" Then
                    Section = "ExercisePro"
                    File = "ActiveP.ini"
                ElseIf Security.Program = "E" Then
                    Section = "ExerciseExpert"
                    File = "ExerExp.ini"
                Else
                    Section = "ExercisePro"
                    File = "Exerpro3.ini"
                End If

                ConvertData3(Section, File)
            End If

            ' Runs after every conversion, so the user is not offered it again.
            NoPrompt()

            Msg.Close()
        Else
            ' Answering Yes leaves Convert5 unset, so the offer returns on the next start.
            If MsgBoxResult.No = MsgBox("Do you wish to be prompted to convert data from the previous version next time you start " & Security.Title & "?", MsgBoxStyle.YesNo) Then
                NoPrompt()
            End If

        End If

    End Sub

    Public Sub NoPrompt()
        SetReg("Convert5", "True")

        ' Writes the flag to the copy of ElteTo.ini under DBMPath and to the copy in the startup
        ' folder.
        PIC.SetIni("ElteTo", "Convert5", DBMPath & "ElteTo.ini", "True")
        PIC.SetIni("ElteTo", "Convert5", Application.StartupPath & "\ElteTo.ini", "True")
    End Sub

End Module
