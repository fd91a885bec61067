' Sets up a form for choosing default settings per exercise category. Three check boxes each
' enable or disable their paired entry and drop-down controls, and a shared radio-button handler
' maps each button's Tag to a short code passed to GetDefaults. Two top-level radio buttons swap
' between the GMain and GPediatrics groups and force a starting selection in the group shown. On
' load, the drop-downs are filled from the DsRep, DsTime and DsTimes recordsets, and some choices
' are disabled depending on Security.Program. Option Strict Off is needed because the handlers
' read Checked and Tag through an untyped eventSender.
Option Strict Off
Option Explicit On
Partial Friend Class FmDef
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' EnHold and CMHold are always enabled or disabled together, following the check box.
    ''' </summary>
    Private Sub CBHold_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBHold.CheckedChanged

        If CBHold.Checked Then
            EnHold.Enabled = True
            CMHold.Enabled = True
        Else
            EnHold.Enabled = False
            CMHold.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all 24 category radio buttons in both groups.
    ''' </summary>
    Private Sub RB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
    RBPResisted.CheckedChanged, RBPActive.CheckedChanged, RBPSensory.CheckedChanged, _
    RBPMotor.CheckedChanged, RBPADL.CheckedChanged, RBPSkills.CheckedChanged, _
    RBPPositioning.CheckedChanged, RBPStabilize.CheckedChanged, RBPIsometric.CheckedChanged, _
    RBPStretch.CheckedChanged, RBPPassive.CheckedChanged, RBCardioVascular.CheckedChanged, _
    RBResisted.CheckedChanged, RBAROM.CheckedChanged, RBAAROM.CheckedChanged, _
    RBMobilization.CheckedChanged, RBStabilization.CheckedChanged, RBPROM.CheckedChanged, _
    RBIsometrics.CheckedChanged, RBStretch.CheckedChanged, RBYoga.CheckedChanged, _
    RBPlyometrics.CheckedChanged, RBDynamic.CheckedChanged, RBStatic.CheckedChanged

        ' CheckedChanged fires both for the button being cleared and for the one being set, so
        ' this test makes GetDefaults run only for the newly selected button.
        If eventSender.Checked Then

            ' The code comes from the button's Tag, not its name, so a Tag not listed here leaves
            ' the current defaults unchanged. For example, Tag "Pilates_Flag" calls
            ' GetDefaults("PQ").
            Select Case eventSender.Tag

                Case "Stretch_Flag"
                    GetDefaults("S")
                Case "Isometrics_Flag"
                    GetDefaults("I")
                Case "Passive_Flag"
                    GetDefaults("P")
                Case "Stabilization_Flag"
                    GetDefaults("ST")
                Case "Mobilization_Flag"
                    GetDefaults("M")
                Case "Assisted_Flag"
                    GetDefaults("A")
                Case "Active_Flag"
                    GetDefaults("AR")
                Case "Resisted_Flag"
                    GetDefaults("R")
                Case "Plyometrics_Flag"
                    GetDefaults("PL")
                Case "Cardiovascular_Flag"
                    GetDefaults("C")
                Case "Pilates_Flag"
                    GetDefaults("PQ")
                Case "Yoga_Flag"
                    GetDefaults("Y")
                Case "ADL_Flag"
                    GetDefaults("PA")
                Case "Motor_Flag"
                    GetDefaults("PM")
                Case "SMotor_Flag"
                    GetDefaults("PS")
                Case "PActive_Flag"
                    GetDefaults("PO")
                Case "PResisted_Flag"
                    GetDefaults("PR")
                Case "PStabilization_Flag"
                    GetDefaults("PT")
                Case "PIsometrics_Flag"
                    GetDefaults("PI")
                Case "PStretch_Flag"
                    GetDefaults("PE")
                Case "PPassive_Flag"
                    GetDefaults("PP")
                Case "Skills_Flag"
                    GetDefaults("PK")
                Case "Positioning_Flag"
                    GetDefaults("PN")
                Case "Static_Flag"
                    GetDefaults("SA")
                Case "Dynamic_Flag"
                    GetDefaults("D")
            End Select

        End If

    End Sub
    ''' <summary>
    ''' Setting Checked to True raises no event if RBStretch is already checked, so the handler is
    ''' also called directly to make sure its defaults load. If the button was not already checked,
    ''' the handler can run twice.
    ''' </summary>
    Private Sub RBMain_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RBMain.CheckedChanged
        If eventSender.Checked Then
            GMain.Visible = True
            RBStretch.Checked = True
            RB_CheckedChanged(RBStretch, Nothing)
            GPediatrics.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Mirrors RBMain for the pediatric group, with RBPADL as the starting selection and the same
    ''' direct call for the same reason.
    ''' </summary>
    Private Sub RBPediatrics_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RBPediatrics.CheckedChanged
        If eventSender.Checked Then
            GMain.Visible = False
            GPediatrics.Visible = True
            RBPADL.Checked = True
            RB_CheckedChanged(RBPADL, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' CBRate controls two entry boxes, EnRate and EnRate2, plus the CmRate drop-down.
    ''' </summary>
    Private Sub CBRate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBRate.CheckedChanged

        If CBRate.Checked Then
            EnRate.Enabled = True
            EnRate2.Enabled = True
            CmRate.Enabled = True
        Else
            EnRate.Enabled = False
            EnRate2.Enabled = False
            CmRate.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Same pattern as CBHold, applied to EnRest and CMRest.
    ''' </summary>
    Private Sub CBRest_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBRest.CheckedChanged

        If CBRest.Checked Then
            EnRest.Enabled = True
            CMRest.Enabled = True
        Else
            EnRest.Enabled = False
            CMRest.Enabled = False
        End If

    End Sub

    Private Sub FmDef_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If Security.Program = "E" Then RBPediatrics.Enabled = False

        ' Only rows with LanguageCode 0 are added, in recordset order, so each drop-down index
        ' follows that order.
        With DsRep

            .MoveFirst()
            Do While Not .EOF
                If .Fields("LanguageCode").Value = 0 Then
                    CmRepetitions.Items.Add(.Fields("Description").Value)
                End If
                .MoveNext()
            Loop

        End With

        With DsTime
            .MoveFirst()
            Do While Not .EOF
                ' Rows with Code 0 are skipped. The same filtered list feeds all three time
                ' drop-downs, so their indexes line up.
                If .Fields("Code").Value <> 0 And .Fields("LanguageCode").Value = 0 Then
                    CMRest.Items.Add(.Fields("Description").Value)
                    CMHold.Items.Add(.Fields("Description").Value)
                    CmRate.Items.Add(.Fields("Description").Value)
                End If
                .MoveNext()
            Loop
        End With

        With DsTimes
            .MoveFirst()
            Do While Not .EOF
                ' Equivalent to Code <> 0, because Not is applied after the comparison.
                If Not .Fields("Code").Value = 0 And .Fields("LanguageCode").Value = 0 Then
                    CmTimes.Items.Add(.Fields("Description").Value)
                End If
                .MoveNext()
            Loop
        End With

        RBStretch.Checked = True

        ' These four buttons are disabled only after Stretch has been selected, so the starting
        ' selection is never one of them.
        If Security.Program = "A" Then
            RBPROM.Enabled = False
            RBStabilization.Enabled = False
            RBMobilization.Enabled = False
            RBAAROM.Enabled = False
        End If

        GetDefaults("S")
    End Sub
End Class
