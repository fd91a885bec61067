' Lets the user pick search criteria and then print or preview a summary report: a protocol
' summary when ReportType is "P", otherwise an exercise summary. The caller must set ReportType
' before the form loads. Load titles the form from it and builds the criteria groups. Print and
' View then ask those groups whether any flag is selected and fetch the criteria text. Both pack
' the report type and criteria into a settings object, and the thumbnail checkbox, after a
' confirmation prompt, picks the picture summary over the plain one.
Option Strict Off
Option Explicit On
Friend Class FmReport
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Read by Load, Help, Print and View; any value other than "P" is treated as an exercise
	''' summary.
	''' </summary>
	Public ReportType As String
	''' <summary>
	''' Created only in Load; Print and View dereference it, so they rely on Load having run first.
	''' </summary>
	Dim CSearchGroups As CSearchGroups

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub
	
    Private Sub CBThumbnail_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBThumbnail.CheckStateChanged
        ' Unticking the box here raises this event again with Checked false, so the message
        ' appears only once.
        If CBThumbnail.Checked And Security.Demo Then
            MsgBox("Thumbnail pictures may not be printed during the demo. Please purchase the program to print thumbnail pictures.", MsgBoxStyle.OkOnly, Security.Title)
            CBThumbnail.Checked = False
        End If
    End Sub

	Private Sub FmReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If ReportType = "P" Then
			Me.Text = "Print Protocol Summary"
			' Hidden so protocol summaries are not offered the picture report.
			CBThumbnail.Visible = False
		Else
			Me.Text = "Print Exercise Summary"
			' In demo mode, ticking this raises CheckStateChanged, which shows the demo message
			' and unticks the box at once.
			CBThumbnail.Checked = True
		End If
		
		' Built after the type branch. Its last argument stops one pixel above the thumbnail
		' checkbox.
		CSearchGroups = New CSearchGroups(-7, Me, 1, 19, Me.DisplayRectangle.Width, CBThumbnail.Top - 1)
		
		Me.Refresh()
	End Sub

    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        If ReportType = "P" Then
            Help.ShowHelp(Me, HelpPath, "reports_admin_protsumm.htm")
        Else
            Help.ShowHelp(Me, HelpPath, "reports_admin_exersumm.htm")
        End If
    End Sub

    Private Sub PBPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPrint.Click
        Dim CRptSettings As New CRptSettings

        ' Checked before the criteria, so demo users are turned away even with nothing selected.
        If Security.Demo Then
            MsgBox("Handouts may not be printed while running the demo. Please call " & GetReg("Supplier", "Sample Supplier Co.") & " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        If Not CSearchGroups.HasOneFlag Then
            MsgBox("At least one criteria must be selected for printing.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        CRptSettings.rptType = ReportType
        CRptSettings.SQLQ = CSearchGroups.GetCriteria

        ' Answering No exits without printing; the wait cursor is only set inside the confirmed
        ' branch.
        If CBThumbnail.Checked = True Then
            If MsgBox("Warning. This report can take as long as 15 minutes to run depending upon the number of criteria selected. Do you still want to run the report?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.Yes Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim rptPicSummary As New Selvotro.rptPicSummary()
                rptPicSummary.rptSettings = CRptSettings
                rptPicSummary.Run()

                rptPicSummary.Document.Name = ""
                rptPicSummary.Document.Print(True, False)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim rptSummary As New Selvotro.rptSummary()
            rptSummary.rptSettings = CRptSettings
            rptSummary.Run()

            rptSummary.Document.Name = ""
            rptSummary.Document.Print(True, False)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    Private Sub PBView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBView.Click
        Dim CRptSettings As New CRptSettings

        If Not CSearchGroups.HasOneFlag Then
            MsgBox("At least one criteria must be selected for printing.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        Dim FmPreview As New FmPreview

        CRptSettings.rptType = ReportType
        CRptSettings.SQLQ = CSearchGroups.GetCriteria

        FmPreview.RptSettings = CRptSettings

        If CBThumbnail.Checked = True Then
            If MsgBox("Warning. This report can take as long as 15 minutes to run depending upon the number of criteria selected. Do you still want to run the report?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.Yes Then
                FmPreview.RptSettings.rptPicSummary = True
            Else
                ' The preview form was already created, so it is disposed here before leaving.
                FmPreview.Dispose()
                Exit Sub
            End If
        Else
            FmPreview.RptSettings.rptSummary = True
        End If

        ' Shown modally, and disposed afterwards because a form closed from ShowDialog is not
        ' disposed automatically.
        FmPreview.ShowDialog(Me)
        FmPreview.Dispose()
    End Sub
End Class
