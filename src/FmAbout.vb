' Fills the About box from Security's title, program code and serial number. For program "E" it
' lists the enabled modules from the Modules table; otherwise it hides that list and shrinks the
' form.
Option Strict Off
Option Explicit On

Friend Class FmAbout
	Inherits System.Windows.Forms.Form
	Private Sub FmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim RS As New CADORecordset
Dim Sql As String


        Label1.Text = Security.Title

		If Security.Program = "A" Then
			Label1.Font = New Font("Arial", 32)
		End If


        Label2.Text = Chr(169) & " ElteTo Systems, Inc. 1996-2013"

        ' Serials whose first four characters are "50A0" show "(none)" instead of the raw value.
        If Mid(Security.SerialNumber, 1, 4) = "50A0" Then
            LSerial.Text = "(none)"
        Else
            LSerial.Text = Security.SerialNumber
        End If

        If Security.Program = "E" Then
            Sql = "Select [Module], [Name], [Description] from [Modules] order by [Module]"
            RS.Open(Sql, DB, "", False)

            Do While Not RS.EOF
                ' Only rows that Security.GetModule accepts are listed, kept in the query's Module
                ' order.
                If Security.GetModule(RS.Fields("Module").Value) Then _
                    LBModule.Items.Add(RS.Fields("Name").Value & " - " & RS.Fields("Description").Value)
                RS.MoveNext()
            Loop

            LBModule.Items.Add("Contact your sales representative to find out about new modules.")

            RS.Close()
        Else
            LModules.Visible = False
            LBModule.Visible = False

            ' With the list hidden, the button sits 4 pixels under the link label, and the serial
            ' labels 20 pixels below the button's top.
            Me.PBCancel.Top = Me.LLabel.Top + Me.LLabel.Height + 4
            Me.LSerial.Top = Me.PBCancel.Top + 20
            Me.LSDesc.Top = Me.LSerial.Top

            ' Adds the border and title-bar height so the client area ends 10 pixels below the
            ' button.
            Me.Height = Me.PBCancel.Top + Me.PBCancel.Height + (Me.Height - Me.ClientSize.Height) + 10
        End If


    End Sub


    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		Me.Close()
	End Sub


    Private Sub LLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLabel.LinkClicked
        System.Diagnostics.Process.Start("http://www.bioexsystems.com/support-license_info.aspx")
        ' Marks the link visited once it has been handed to the system to open.
        Me.LLabel.LinkVisited = True
    End Sub
End Class
