''' <summary>
''' A report-options dialog for a client history report: it fills two name drop-downs from the
''' History table and lets the user filter by client last name, by practitioner, or by date range
''' only. Three radio buttons pick the mode, and their CheckedChanged handlers enable only the
''' matching frame and combo box. Print and View both check that the active combo holds text, then
''' copy the names and the two date fields into a CRptSettings object. Print runs rptClientHistory
''' directly and closes the form; View hands the settings to FmPreview shown modally and keeps this
''' form open.
''' </summary>
Friend Class FmPat
    Inherits System.Windows.Forms.Form
    Private Sub FmPat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim r As New CADORecordset
        Dim SQL As String

        Err.Clear()
        ' From here on, any runtime error jumps to ErrorHandler, which resumes past some errors
        ' and ends the application on all others.
        On Error GoTo ErrorHandler

        ' Opens in client mode, with the enable states set directly so the frames match the radio
        ' button whether or not its CheckedChanged handler fires.
        RBPatient.Checked = True
        FPatient.Enabled = True
        CMPatient.Enabled = True
        FPractitioner.Enabled = False
        CMPractitioner.Enabled = False
        ' The default range is the past week at the current time: opened at 14:30 on the 10th, the
        ' start is 14:30 on the 3rd and the end is 14:30 on the 10th.
        EnStart.Value = DateAdd(DateInterval.Day, -7, Now)
        EnEnd.Value = Now

        'Populate dropdown boxes
        SQL = "Select distinct Practitioner_Name from History order by Practitioner_Name"
        r.Open(SQL, DB)
        ' On an empty History table, MoveFirst raises error 3021, which the handler resumes; EOF
        ' is then True and the loop is skipped.
        r.MoveFirst()
        While Not r.EOF
            CMPractitioner.Items.Add(r.Fields(0).Value)
            r.MoveNext()
        End While

        ' Only distinct last names are listed, so clients who share a surname appear as one entry.
        SQL = "Select Distinct Last_Name from History order by Last_Name"
        r.Close()
        r.Open(SQL, DB)
        r.MoveFirst()
        While Not r.EOF
            CMPatient.Items.Add(r.Fields(0).Value)
            r.MoveNext()
        End While
        r.Close()
        Exit Sub

ErrorHandler:
        ' Errors 3021 and 91 resume at the next statement so the form still loads with partly
        ' filled lists.
        If Err.Number = 3021 Then Resume Next
        If Err.Number = 91 Then Resume Next
        ' After the message, End stops the whole application, not just this form.
        MsgBox("Error in FMPat Load. Error: " & Str(Err.Number), MsgBoxStyle.OkOnly, Security.Title)
        End
    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "reports_admin_clienthistory.htm")
    End Sub

    Private Sub PBPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPrint.Click
        Dim rptClientHistory As rptClientHistory
        Dim rptSettings As New CRptSettings

        ' Demo mode blocks printing before any input check.
        If Security.Demo = True Then
            MsgBox("Handouts may not be printed while running the demo. Please call " + GetReg("Supplier", "ElteTo Systems, Inc.") + " at " + GetReg("SupplierPhone", "1-800-555-0100") + " to order to program.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If
        ' Client mode needs non-blank combo text; in any other mode ClientName is blanked, so a
        ' stale selection never filters the report.
        If RBPatient.Checked = True Then
            If Len(Trim(CMPatient.Text)) < 1 Then
                Beep()
                MsgBox("You must select a valid client in order to view the report.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            Else
                rptSettings.ClientName = CMPatient.Text
            End If
        Else
            rptSettings.ClientName = ""
        End If

        ' The radio buttons exclude each other, so at most one of ClientName and IssuedBy is
        ' non-blank; date-only mode leaves both empty.
        If RBPractitioner.Checked = True Then
            If Len(Trim(CMPractitioner.Text)) < 1 Then
                Beep()
                MsgBox("You must select a valid staff member in order to view the report.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            Else
                rptSettings.IssuedBy = CMPractitioner.Text
            End If
        Else
            rptSettings.IssuedBy = ""
        End If

        ' The dates are passed as the controls' Text strings, not as their Date values.
        rptSettings.StartDate = EnStart.Text
        rptSettings.EndDate = EnEnd.Text

        'run the report
        rptClientHistory = New rptClientHistory
        rptClientHistory.rptSettings = rptSettings
        rptClientHistory.Run()
        rptClientHistory.Document.Name = ""
        rptClientHistory.Document.Print(True, False)

        ' The form closes only after a successful print; validation failures return early and
        ' leave it open.
        Me.Close()

    End Sub
    Private Sub PBView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBView.Click
        Dim rptSettings As New CRptSettings
        Dim frmPreview As FmPreview

        If RBPatient.Checked = True Then
            If Len(Trim(CMPatient.Text)) < 1 Then
                Beep()
                MsgBox("You must select a valid client in order to view the report.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            Else
                rptSettings.ClientName = CMPatient.Text
            End If
        Else
            rptSettings.ClientName = ""
        End If

        If RBPractitioner.Checked = True Then
            If Len(Trim(CMPractitioner.Text)) < 1 Then
                Beep()
                MsgBox("You must select a valid staff member in order to view the report.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            Else
                rptSettings.IssuedBy = CMPractitioner.Text
            End If
        Else
            rptSettings.IssuedBy = ""
        End If

        'run the report
        frmPreview = New FmPreview
        ' Only the preview path sets this flag; the print path runs the report object directly
        ' instead.
        rptSettings.rptClientHistory = True
        rptSettings.StartDate = EnStart.Text
        rptSettings.EndDate = EnEnd.Text
        frmPreview.RptSettings = rptSettings
        ' ShowDialog blocks until the preview closes, so Dispose runs only after the user is done
        ' with it.
        frmPreview.ShowDialog(Me)
        frmPreview.Dispose()


    End Sub
    Private Sub RBDate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RBDate.CheckedChanged
        ' Checking one radio button also raises CheckedChanged on the one being unchecked; acting
        ' only when Checked is True keeps the unchecked button from overwriting the enable states.
        If eventSender.Checked Then
            FPatient.Enabled = False
            CMPatient.Enabled = False
            FPractitioner.Enabled = False
            CMPractitioner.Enabled = False
        End If
    End Sub
    Private Sub RBPatient_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RBPatient.CheckedChanged
        If eventSender.Checked Then
            FPatient.Enabled = True
            CMPatient.Enabled = True
            FPractitioner.Enabled = False
            CMPractitioner.Enabled = False
        End If
    End Sub

    Private Sub RBPractitioner_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RBPractitioner.CheckedChanged
        If eventSender.Checked Then
            FPatient.Enabled = False
            CMPatient.Enabled = False
            FPractitioner.Enabled = True
            CMPractitioner.Enabled = True
        End If
    End Sub

End Class
