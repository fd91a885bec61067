' Builds one labelled drop-down for a search category on a tab page and turns its selection into
' SQL filter text. The constructor reads the category name and Exclusive setting. It lists the
' category's criteria linked to the tab after a leading <None> entry, then sizes both controls.
' The caller places Label and DropDown and can use Width for layout. GetCriteria returns the test
' for the chosen flag and, for exclusive categories, adds GetExclusiveCriteria. ClearCriteria
' records the selection it replaces in UndoList so Undo can restore it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class CSearchDropDown
    ''' <summary>
    ''' This entry sits at index 0 and means no filter from this category.
    ''' </summary>
    Private Const ConstNone As String = "<None>"
    Public DropDown As System.Windows.Forms.ComboBox
    Public Label As System.Windows.Forms.Label
    Public Exclusive As Boolean
    ''' <summary>
    ''' Label width plus the 1-pixel gap plus combo width, set at the end of the constructor.
    ''' </summary>
    Public Width As Integer
    Private CategoryId As Short
    Private UndoList As CUndoList

    ''' <summary>
    ''' Makes a category name usable in control names. Example: "Upper Body/Arm" gives the combo
    ''' name "CMUpperBodyArm".
    ''' </summary>
    Private Function StripName(ByVal S As String) As String
        S = S.Replace(" ", "")
        S = S.Replace("-", "")
        S = S.Replace("/", "")
        Return S
    End Function

    Public Sub New(ByVal CatId As Short, ByVal TabId As Short, ByVal Cols As Short, ByVal X As Integer, ByVal Y As Integer, ByRef TP As TabPage)
        MyBase.New()
        UndoList = New CUndoList

        Dim RS, RS2 As CADORecordset
        Dim SQL As String
        Dim p As System.Drawing.SizeF
        Dim G As System.Drawing.Graphics

        Dim ComboBox1 As System.Windows.Forms.ComboBox
        Dim Label1 As System.Windows.Forms.Label

        ComboBox1 = New System.Windows.Forms.ComboBox
        Label1 = New System.Windows.Forms.Label

        RS = New CADORecordset
        RS2 = New CADORecordset

        Dim TmpMax As Integer
        TmpMax = 0

        CategoryId = CatId

        ' Used only to measure text for sizing, and disposed once the combo width is known.
        G = TP.CreateGraphics
        SQL = "Select Name, Exclusive from SearchCategory where CategoryId = " & CategoryId
        RS.Open(SQL, DB)

        ComboBox1.Name = "CM" & StripName(RS.Fields("Name").Value)
        Label1.Name = "L" & StripName(RS.Fields("Name").Value)

        Label1.Text = RS.Fields("Name").Value & ":"
        Exclusive = RS.Fields("Exclusive").Value
        RS.Close()
        Label1.Left = X
        Label1.Top = Y
        ' Adds 9 pixels of padding to the measured label text.
        Label1.Width = G.MeasureString(Label1.Text, Label1.Font).Width + 9
        ComboBox1.Top = Y
        ComboBox1.Left = Label1.Left + Label1.Width + 1
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList

        SQL = "Select Name, Criteria from SearchCriteria where CategoryId = "
        SQL = SQL & CategoryId
        SQL = SQL & " and CriteriaId in (Select CriteriaId from TabCriteria "
        SQL = SQL & "where TabId = " & TabId & ") "
        ' Criteria 97 and 98 are left out unless GlobalMaster is set.
        If Not GlobalMaster Then
            SQL = SQL & " and CriteriaId not in (97,98) "
        End If
        SQL = SQL & " order by Name"
        RS2.Open(SQL, DB)

        ComboBox1.Items.Add(ConstNone)
        Do While Not RS2.EOF
            If G.MeasureString(RS2.Fields("Name").Value, ComboBox1.Font).Width > TmpMax Then
                p = G.MeasureString(RS2.Fields("Name").Value, ComboBox1.Font)
                TmpMax = p.Width
            End If
            ComboBox1.Items.Add(RS2.Fields("Name").Value)
            RS2.MoveNext()
        Loop

        ' The combo only grows, to the widest name plus room for a scroll bar. It never shrinks
        ' below its default width.
        If TmpMax + SystemInformation.VerticalScrollBarWidth > ComboBox1.Width Then
            ComboBox1.Width = TmpMax + SystemInformation.VerticalScrollBarWidth
        End If
        G.Dispose()

        ComboBox1.SelectedIndex = 0

        RS2.Close()
        Label = Label1
        DropDown = ComboBox1
        Width = Label1.Width + ComboBox1.Width + 1
    End Sub

    ''' <summary>
    ''' Example: picking a name whose Criteria is Arm_Flag returns "[Arm_Flag] &lt;&gt; 0 ". For
    ''' exclusive categories, " and " plus the exclusive clause follows. With &lt;None&gt; selected,
    ''' only a space and that clause are returned.
    ''' </summary>
    Public Function GetCriteria() As String
        Dim S As String = ""
        Dim RS As CADORecordset = New CADORecordset
        Dim SQL As String

        If Me.DropDown.Items(Me.DropDown.SelectedIndex) <> ConstNone Then
            SQL = "Select Criteria from SearchCriteria where CategoryId = "
            SQL = SQL & CategoryId & " and Name = '" & Replace(CStr(Me.DropDown.Items(Me.DropDown.SelectedIndex)), "'", "''")
            SQL = SQL & "'"
            RS.Open(SQL, DB)
            S = "[" & RS.Fields("Criteria").Value & "] <> 0 "
            RS.Close()
        End If
        If Exclusive Then
            If Len(S) > 0 Then
                S = S & " and " & GetExclusiveCriteria()
            Else
                S = S & " " & GetExclusiveCriteria()
            End If
        End If
        Return S
    End Function

    ''' <summary>
    ''' Requires every other criterion in the category to be zero, unless Both_Flag is set. Example:
    ''' with others A_Flag and B_Flag, it returns "((A_Flag = 0 and B_Flag = 0) or (Both_Flag
    ''' &lt;&gt; 0))". With &lt;None&gt; selected, every criterion in the category is listed.
    ''' </summary>
    Public Function GetExclusiveCriteria() As String
        Dim RS As CADORecordset = New CADORecordset
        Dim S As String
        Dim SQL As String
        S = "(("
        SQL = "Select Criteria from SearchCriteria where CategoryId = "
        SQL = SQL & CategoryId & " and Name <> '" & Replace(CStr(Me.DropDown.Items(Me.DropDown.SelectedIndex)), "'", "''")
        SQL = SQL & "'"
        RS.Open(SQL, DB)
        Do While Not RS.EOF
            S = S & RS.Fields("Criteria").Value & " = 0 and "
            RS.MoveNext()
        Loop
        RS.Close()
        ' Cuts the trailing " and " (5 characters) left by the loop.
        S = S.Substring(0, Len(S) - 5) & ") or (Both_Flag <> 0))"
        Return S
    End Function

    ''' <summary>
    ''' Restores the first entry in UndoList, which ClearCriteria fills with the index it replaced.
    ''' </summary>
    Sub Undo()
        DropDown.SelectedIndex = UndoList.GetItemIndex(0)
    End Sub

    ''' <summary>
    ''' Passing False resets the selection without touching the saved undo entry.
    ''' </summary>
    Sub ClearCriteria(Optional ByVal UndoFlag As Boolean = True)
        If UndoFlag Then
            UndoList.Clear()
            UndoList.Add(Me.DropDown.SelectedIndex)
        End If
        DropDown.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' True when any entry other than &lt;None&gt; is selected.
    ''' </summary>
    Public Function HasOneFlag() As Boolean
        If Me.DropDown.SelectedIndex > 0 Then
            HasOneFlag = True
        Else
            HasOneFlag = False
        End If
    End Function

End Class
