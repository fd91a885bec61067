' Lets the user pick, add or delete a language, stored as rows of ListCode 11 in the database and
' mirrored both in the shared DsLanguage recordset and in the LBList list box. Load fills the list
' from DsLanguage. Add and Delete change the table, requery DsLanguage and then update the list
' box directly. When TranslateFlag is set before the form loads, closing through PBCancel requires
' a selection and stores its code as the TranslateCode setting.
Option Strict Off
Option Explicit On

Friend Class FmLanguage
	Inherits System.Windows.Forms.Form
    Public TranslateFlag As Boolean = False

    Private Sub FmLanguage_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        DsLanguage.MoveFirst()

        Do While Not DsLanguage.EOF
            ' Rows with code 0 are never listed, so they cannot be picked or deleted here.
            If DsLanguage.Fields("Code").Value <> 0 Then LBList.Items.Add(DsLanguage.Fields("Description").Value)
            DsLanguage.MoveNext()
        Loop

        LBList.SelectedIndex = -1

        If TranslateFlag = False Then LText.Text = "Please enter the new language for translation."

    End Sub
    Private Sub PBAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBAdd.Click
        Dim RsID As New CADORecordset
        Dim SqlString As String
        Dim CID As Short
        Dim Item As String

        Item = InputBox("Please enter the name of the Language.", "Add New Language")
        ' An empty answer, which is also what Cancel returns, adds nothing.
        If Item = "" Then Exit Sub

        SqlString = "Select Max(Code) from ListCode Where ListCode = 11"
        Call RsID.Open(SqlString, DB)

        CID = RsID.Fields(0).Value

        ' The new code is one past the highest in list 11: if the top code is 3, the new row gets
        ' 4. Single quotes in the name are doubled so the SQL literal stays intact.
        SqlString = "Insert Into ListCode (ListCode, Code, Description) Values (11, " & Trim(CID + 1) & ", '" & Replace(Trim(Item), "'", "''") & "')"
        DC.Execute(SqlString)

        DsLanguage.Requery()

        LBList.Items.Add(Trim(Item))

        MsgBox("The next step when adding language support to the program is to translate the lists. Select Admin>Maintain Lists from the main menu to edit and translate the lists. When all lists are translated, edit and translate the exercises.", MsgBoxStyle.OkOnly, Security.Title)

    End Sub
    Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Dim RsID As New CADORecordset
        Dim SqlString As String
        Dim Code As Short

        If LBList.SelectedIndex = -1 And TranslateFlag = True Then
            MsgBox("You must select a language to translate.")
            Exit Sub
        End If

        ' The row is found by its description, so the list box text must equal the stored
        ' Description.
        If LBList.SelectedIndex > -1 Then
            SqlString = "Select Code from ListCode where ListCode = 11 and Description = '"
            SqlString = SqlString & Replace(LBList.Items(LBList.SelectedIndex), "'", "''") & "'"
            RsID.Open(SqlString, DB)
            Code = RsID.Fields(0).Value

            ' Outside translate mode the looked-up code is not kept.
            If TranslateFlag = True Then SetReg("TranslateCode", Str(Code))
        End If

        Me.Close()

    End Sub
    Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDelete.Click
        Dim Sql As String

        If LBList.SelectedIndex = -1 Then
            MsgBox("A language must be selected to delete.", , Security.Title)
            Exit Sub
        End If

        If LBList.SelectedItem = "Spanish" Then
            MsgBox("Spanish may not be deleted.", , Security.Title)
            Exit Sub
        End If

        Sql = "Delete From ListCode where ListCode = 11 and Description = '"
        Sql = Sql + Replace(LBList.SelectedItem, "'", "''") + "'"
        DC.Execute(Sql)

        DsLanguage.Requery()
        ' This runs after the delete, while SelectedIndex still points at the deleted item.
        LBList.Items.RemoveAt(LBList.SelectedIndex)

    End Sub
    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "localizing.htm")
    End Sub
End Class
