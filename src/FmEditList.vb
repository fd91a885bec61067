Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class FmEditList
    Inherits System.Windows.Forms.Form
    Public ListCode As Integer
    ''' <summary>
    ''' -1 selects add mode; any other value is the Code of the row being edited.
    ''' </summary>
    Public Code As Integer = -1
    Public LangCode As Integer = 0
    ''' <summary>
    ''' Shared by Load and PBOk_Click, which walk it in the same order used to fill the combo.
    ''' </summary>
    Dim DsSubList As New CADORecordset

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FmEditList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim DsListitem As New CADORecordset
        Dim Index As Integer
        Dim Qy As String
        ' Rows with ListCode 0 are the candidate sublists; the current list is excluded so a list
        ' cannot point to itself.
        Qy = "Select Code, Description from ListCode where ListCode = 0 and "
        Qy = Qy & "LanguageCode = " & LangCode & " and Code <> " & ListCode
        DsSubList.Open(Qy, DB, "", False)

        CmSubList.Items.Add("<none>")

        Do While Not DsSubList.EOF
            CmSubList.Items.Add(DsSubList.Fields("Description").Value)
            DsSubList.MoveNext()
        Loop
        If Code = -1 Then
            Text = "Add New List Item:"
            CmSubList.SelectedIndex = 0
        Else
            Text = "Edit List Item:"
            Qy = "Select Description, Code, Conversion, SubList from ListCode "
            Qy = Qy & "where ListCode = " & ListCode & " and Code = "
            Qy = Qy & Code & " and LanguageCode = " & LangCode
            DsListitem.Open(Qy, DB, "", False)
            EnDescription.Text = DsListitem.Fields("Description").Value
            EnConversion.Text = DsListitem.Fields("Conversion").Value
            If DsListitem.Fields("SubList").Value = 0 Then
                CmSubList.SelectedIndex = 0
            Else
                DsSubList.MoveFirst()
                ' A stored SubList code not among the loaded rows leaves "<none>" selected.
                Do While Not DsSubList.EOF AndAlso DsSubList.Fields("Code").Value <> DsListitem.Fields("SubList").Value
                    DsSubList.MoveNext()
                Loop
                ' The combo is matched by description text, so with duplicate descriptions the
                ' first matching entry is selected.
                Index = 0
                Do While Not DsSubList.EOF AndAlso CmSubList.Items(Index) <> DsSubList.Fields("Description").Value
                    Index = Index + 1
                Loop
                CmSubList.SelectedIndex = Index
            End If
        End If
    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

	Private Sub FmEditList_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		DsSubList.Close()
	End Sub

	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
        Dim Conversion As Double
        Dim Ds1 As New CADORecordset
        ' The de-quoted text is written back to the box, so it is what gets validated and saved.
        EnDescription.Text = DeQuote(EnDescription.Text, True)
        Dim NewCode As Integer
        Dim strQy As String
        Dim SubList As Integer
		If Len(Trim(EnDescription.Text)) < 1 Then
            MsgBox("Enter a Description for the list item.", MsgBoxStyle.OkOnly, Security.Title)
            EnDescription.Focus()
            Exit Sub
        End If
        ' A blank conversion is stored as 0; non-blank, non-numeric text is rejected.
        If Not IsNumber(EnConversion.Text) Then
            If Len(Trim(EnConversion.Text)) > 0 Then
                MsgBox("Conversion must be blank or numeric.", MsgBoxStyle.OkOnly, Security.Title)
                EnConversion.Focus()
                Exit Sub
            Else
                Conversion = 0
            End If
        Else
            Conversion = CDbl(EnConversion.Text)
        End If
        If CmSubList.Items(CmSubList.SelectedIndex) = "<none>" Then
            SubList = 0
        Else
            DsSubList.MoveFirst()
            ' The reverse lookup also matches on description, so duplicate descriptions resolve to
            ' the first such row's code.
            Do While DsSubList.Fields("Description").Value <> CmSubList.Items(CmSubList.SelectedIndex)
                DsSubList.MoveNext()
            Loop
            SubList = DsSubList.Fields("Code").Value
        End If

        If Code = -1 Then
			' New codes are one past the highest code for this list in language 0; an empty list
			' yields 1, and codes 1, 2, 5 yield 6.
			strQy = "Select Max(Code) from ListCode where ListCode = " & ListCode
			strQy = strQy & " and LanguageCode = 0"
			Ds1.Open(strQy, DB, "", False)
			If IsDBNull(Ds1.Fields(0).Value) Then
				NewCode = 1
			Else
				NewCode = Ds1.Fields(0).Value + 1
			End If
			Ds1.Close()
			' New items are always inserted with LanguageCode 0, and ListOrder takes the new code.
			strQy = "Insert into ListCode ([ListCode], Code, LanguageCode, Description, Sublist, "
			strQy = strQy & "[Default], Conversion, [Locked], Other, ListOrder) Values (" & ListCode & ", "
			strQy = strQy & NewCode & ", 0, '" & Trim(DBQuote(EnDescription.Text)) & "', "
			' Invariant culture keeps the decimal separator a period, so 2.5 is written as 2.5
			' rather than 2,5 under other locales.
			strQy = strQy & SubList & ", 0, " & Conversion.ToString(Globalization.CultureInfo.InvariantCulture) & ", 0, "
			' Other is 1 exactly when a sublist is linked.
			strQy = strQy & IIf(SubList = 0, "0", "1") & ", " & NewCode & ")"
        Else
            strQy = "Select Description from ListCode where ListCode = " & ListCode
            strQy = strQy & " and Code = " & Code & " and LanguageCode = " & LangCode
            Ds1.Open(strQy, DB, "", False)
            ' With no row yet for this language, the edit inserts one with the same Code and
            ' ListOrder.
            If Ds1.EOF Then
                strQy = "Insert into ListCode ([ListCode], Code, LanguageCode, Description, Sublist, "
                strQy = strQy & "[Default], Conversion, [Locked], Other, ListOrder) Values (" & ListCode & ", "
                strQy = strQy & Code & ", " & LangCode & ", '" & Trim(DBQuote(EnDescription.Text)) & "', "
                strQy = strQy & SubList & ", 0, " & Conversion.ToString(Globalization.CultureInfo.InvariantCulture) & ", 0, "
                strQy = strQy & IIf(SubList = 0, "0", "1") & ", " & Code & ")"
            Else
                strQy = "Update ListCode Set Description = '" & Trim(DBQuote(EnDescription.Text)) & "', "
                strQy = strQy & "SubList = " & SubList & ", Conversion = "
                strQy = strQy & Conversion.ToString(Globalization.CultureInfo.InvariantCulture) & ", Other = " & IIf(SubList = 0, "0", "1")
                strQy = strQy & " where ListCode = " & ListCode
                strQy = strQy & " and Code = " & Code & " and LanguageCode = " & LangCode
            End If
            Ds1.Close()
        End If
        ' The statement runs before the form closes; a failure here leaves the dialog open.
        DC.Execute(strQy)
        Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        ' The help topic follows the add/edit mode set through Code.
        If Code = -1 Then
            Help.ShowHelp(Me, HelpPath, "list_item_add.htm")
        Else
            Help.ShowHelp(Me, HelpPath, "list_item_edit.htm")
        End If
    End Sub
End Class
