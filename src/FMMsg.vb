' Asks the user for the value of one use (a weight or similar) and reports it back to the caller.
' The caller sets MsgDescription, MsgCode and Weight before showing the form. On load it finds the
' matching DsWeight row, which decides between a free-text box and a drop-down list. On close it
' writes msgAnswer and Weight_Units for the caller to read.
Option Strict Off
Option Explicit On
Imports System.Math
Friend Class FmMsg
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One letter for how the form was left: "C" (set on load, kept on Cancel or window close), "A"
    ''' for PBAll, "O" for PBOk. It becomes the first character of msgAnswer.
    ''' </summary>
    Dim Button As String
    Public msgAnswer As String
    Public MsgDescription As String
    Public MsgCode As String
    Public Weight As String = ""
    Public Weight_Units As String = ""

    Private Sub FmMsg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ds As New CADORecordset
        Button = "C"
        LDescription.Text = MsgDescription
        EnUse.Text = Weight ' for the moment we assume that the current use is for all

        ' Looks for the row whose Code is MsgCode and whose LanguageCode is 0. If it reaches EOF
        ' without a match, it falls back to the row with Code 2.
        DsWeight.MoveFirst()
        While Not (DsWeight.Fields("Code").Value = MsgCode And DsWeight.Fields("LanguageCode").Value = 0)
            DsWeight.MoveNext()
            If DsWeight.EOF = True Then
                DsWeight.MoveFirst()
                While DsWeight.Fields("Code").value <> 2
                    DsWeight.MoveNext()
                End While
                Exit While
            End If
        End While

        ' Code 2 shows the GTheraband group instead of the LUse label, but only when the registry
        ' value "Theraband" is "True".
        If DsWeight.Fields("Code").Value = 2 And GetReg("Theraband", "False") = "True" Then
            GTheraband.Visible = True
            LUse.Visible = False
        Else
            LUse.Text = DsWeight.Fields("Description").Value
        End If


        ' A positive SubList means the answer is picked from a list; zero or less means it is
        ' typed into EnUse.
        If DsWeight.Fields("SubList").Value > 0 Then
            EnUse.Visible = False
            CmUse.Visible = True
            ' SubList 12 in Theraband mode uses these fixed colour names instead of reading
            ' ListCode.
            If DsWeight.Fields("SubList").Value = 12 And GetReg("Theraband", "False") = "True" Then
                CmUse.Items.Add("tan")
                CmUse.Items.Add("yellow")
                CmUse.Items.Add("red")
                CmUse.Items.Add("green")
                CmUse.Items.Add("blue")
                CmUse.Items.Add("black")
                CmUse.Items.Add("silver")
                CmUse.Items.Add("gold")
            Else
                If DsWeight.Fields("Sublist").value = 34 Then ' In case of Assistance
                    ' Only LanguageCode 0 rows are added, in ListOrder.
                    ds.Open("Select Description, LanguageCode from ListCode where ListCode = " & DsWeight.Fields("SubList").Value & " order by ListOrder", DB, "", False)
                    While Not (ds.EOF)
                        If ds.Fields("LanguageCode").Value = 0 Then
                            CmUse.Items.Add(ds.Fields("Description").Value)
                        End If
                        ds.MoveNext()
                    End While
                    ds.Close()

                Else
                    ds.Open("Select Description, LanguageCode from ListCode where ListCode = " & DsWeight.Fields("SubList").Value & " order by ListOrder", DB, "", False)
                    While Not (ds.EOF)
                        If ds.Fields("LanguageCode").Value = 0 Then
                            CmUse.Items.Add(ds.Fields("Description").Value)
                        End If
                        ds.MoveNext()
                    End While
                    ds.Close()

                End If

            End If
        Else
            EnUse.Visible = True
            CmUse.Visible = False
            ' Selects the first character of the prefilled Weight, so typing replaces it.
            EnUse.Select(0, 1)
        End If
    End Sub

    Private Sub FmMsg_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        ' Whichever control is visible supplies the text. For example, OK with EnUse " 12 " gives
        ' msgAnswer "O12".
        If EnUse.Visible = True Then
            msgAnswer = Button & Trim(EnUse.Text)
            Weight_Units = LUse.Text
        Else
            If GTheraband.Visible Then
                msgAnswer = Button & Trim(CmUse.Text)
                ' In Theraband mode the units come from the radio buttons rather than the LUse
                ' label.
                Weight_Units = IIf(RBTheraband.Checked, "Thera-Band® Elastic Band", "Thera-Band® Tubing")
            Else
                msgAnswer = Button & Trim(CmUse.Text)
                Weight_Units = LUse.Text
            End If
        End If

    End Sub
    Private Sub PBAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBAll.Click
        ' Only sets the letter; the Closed handler builds the answer.
        Button = "A"
        Me.Close()
    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "use.htm")
    End Sub

    Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
        Button = "O"
        Me.Close()
    End Sub
End Class
