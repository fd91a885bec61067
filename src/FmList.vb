Option Strict Off
Option Explicit On

''' <summary>
''' Admin > Maintain Lists: the user picks one of the program's lists (ListCode) and a language,
''' and adds, edits (translates) or deletes its entries. Adding and editing go through FmEditList.
''' </summary>
Friend Class FmList
    ' The list number behind each CmList entry, the language code behind each CmLanguage entry,
    ' and the Code and Locked flag behind each LBList item.
    Dim ListCodes As New List(Of Integer)
    Dim LangCodes As New List(Of Integer)
    Dim Codes As New List(Of Integer)
    Dim LockedFlags As New List(Of Boolean)
    Dim Changed As Boolean = False

    Private Sub FmList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Row As DataRow

        ' The fixed lists, then the sub lists that list 0 names (colours, assistance).
        AddList(6, "Weight Units")
        AddList(7, "Time Units")
        AddList(8, "Frequency")
        AddList(9, "Repetition Units")
        AddList(10, "Print Phrases")
        For Each Row In GetTable("Select Code, Description from ListCode where ListCode = 0 and LanguageCode = 0 order by Code").Rows
            AddList(Row("Code"), Row("Description"))
        Next

        ' Languages are listed by code, so the base language (code 0) comes first.
        DsLanguage.MoveFirst()
        Do While Not DsLanguage.EOF
            If DsLanguage.Fields("LanguageCode").Value = 0 Then
                CmLanguage.Items.Add(DsLanguage.Fields("Description").Value)
                LangCodes.Add(DsLanguage.Fields("Code").Value)
            End If
            DsLanguage.MoveNext()
        Loop

        CmLanguage.SelectedIndex = 0
        CmList.SelectedIndex = 0
    End Sub

    Private Sub AddList(ByVal ListCode As Integer, ByVal Name As String)
        CmList.Items.Add(Name)
        ListCodes.Add(ListCode)
    End Sub

    Private Function GetTable(ByVal SQL As String, ByVal ParamArray Values() As Object) As DataTable
        Dim Cmd As New OleDb.OleDbCommand(SQL, DB)
        Dim DA As New OleDb.OleDbDataAdapter
        Dim Table As New DataTable
        Dim Value As Object

        For Each Value In Values
            Cmd.Parameters.AddWithValue("?", Value)
        Next
        DA.SelectCommand = Cmd
        DA.Fill(Table)
        Return Table
    End Function

    ''' <summary>
    ''' Shows the entries of the chosen list (the base-language rows, code 0 "none" left out) in
    ''' the chosen language; an entry with no translation yet shows its base text marked so.
    ''' </summary>
    Private Sub PopulateList()
        Dim Base, Translated As DataTable
        Dim Row As DataRow
        Dim Found() As DataRow

        If CmList.SelectedIndex < 0 Or CmLanguage.SelectedIndex < 0 Then Exit Sub
        LBList.Items.Clear()
        Codes.Clear()
        LockedFlags.Clear()

        Base = GetTable("Select Code, Description, Locked from ListCode where ListCode = ? and LanguageCode = 0 and Code <> 0 order by ListOrder, Code", ListCodes(CmList.SelectedIndex))
        Translated = GetTable("Select Code, Description from ListCode where ListCode = ? and LanguageCode = ?", ListCodes(CmList.SelectedIndex), LangCodes(CmLanguage.SelectedIndex))
        For Each Row In Base.Rows
            Found = Translated.Select("Code = " & Row("Code"))
            If Found.Length > 0 Then
                LBList.Items.Add(Found(0)("Description"))
            Else
                LBList.Items.Add(Row("Description") & " (not translated)")
            End If
            Codes.Add(Row("Code"))
            LockedFlags.Add(Row("Locked"))
        Next
    End Sub

    Private Sub CmList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmList.SelectedIndexChanged, CmLanguage.SelectedIndexChanged
        PopulateList()
    End Sub

    Private Sub EditItem(ByVal Code As Integer)
        Dim F As New FmEditList

        F.ListCode = ListCodes(CmList.SelectedIndex)
        F.LangCode = LangCodes(CmLanguage.SelectedIndex)
        F.Code = Code
        F.ShowDialog(Me)
        Changed = True
        PopulateList()
    End Sub

    Private Sub PBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAdd.Click
        EditItem(-1)
    End Sub

    Private Sub PBEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBEdit.Click, LBList.DoubleClick
        If LBList.SelectedIndex < 0 Then
            MsgBox("A list item must be selected to edit.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If
        EditItem(Codes(LBList.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Deletes the entry in every language. Locked entries are the program's own and stay.
    ''' </summary>
    Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDelete.Click
        Dim Cmd As OleDb.OleDbCommand

        If LBList.SelectedIndex < 0 Then
            MsgBox("A list item must be selected to delete.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If
        If LockedFlags(LBList.SelectedIndex) Then
            MsgBox("This list item may not be deleted.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If
        If MsgBox("Delete " & LBList.SelectedItem & " from the list?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.No Then Exit Sub

        Cmd = New OleDb.OleDbCommand("Delete from ListCode where ListCode = ? and Code = ?", DB)
        Cmd.Parameters.AddWithValue("@ListCode", ListCodes(CmList.SelectedIndex))
        Cmd.Parameters.AddWithValue("@Code", Codes(LBList.SelectedIndex))
        Cmd.ExecuteNonQuery()
        Changed = True
        PopulateList()
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub FmList_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The program's drop-down lists are loaded at start; reload them to show the changes.
        If Changed Then PopulateGlobalLists()
    End Sub
End Class
