Imports System.Security.Principal
Public Class FmFacilities
  Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' Ds is filled by the caller before the form loads. Load reads its facility ids, and SetRow
  ''' leaves its cursor on the chosen facility's row, which is how the choice gets back to the
  ''' caller.
  ''' </summary>
  Public Ds As CADORecordset
  Dim DsName As New CADORecordset
  Dim DD As New OleDb.OleDbConnection

  ''' <summary>
  ''' Finds the DsName row whose name matches the list selection, then moves Ds to the row with the
  ''' same id. In Kindred mode, if no name matches, it returns and leaves Ds where it was.
  ''' </summary>
  Private Sub SetRow()
    If GetReg("Kindred", "False") = "True" Then
      DsName.MoveFirst()
      Do Until DsName.EOF
        If DsName.Fields("Facility_Name").Value = LB.SelectedItem Then
          Exit Do
        End If
        DsName.MoveNext()
      Loop
      If DsName.EOF Then
        Exit Sub
      End If

      Ds.MoveFirst()
      Do Until Ds.EOF
        If DsName.Fields("Facility_Id").value = Ds.Fields("Facility_Id").value Then
          Exit Do
        End If
        Ds.MoveNext()
      Loop

    ElseIf GetReg("Physio", "False") = "True" Then
      DsName.MoveFirst()
      Do Until DsName.EOF
        If DsName.Fields("FacName").Value = LB.SelectedItem Then
          Exit Do
        End If
        DsName.MoveNext()
      Loop

      '--sets the facility code for all the other forms
      Ds.MoveFirst()
      Do Until Ds.EOF
        ' Returning here ends the search with Ds on the matching row. If nothing matches, Ds is
        ' left at EOF.
        If DsName.Fields("FacCD").value = Ds.Fields("FacCD").value Then
          Exit Sub
        End If
        Ds.MoveNext()
      Loop
    End If
    End Sub

    Private Sub FmFacilities_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CC As String = ""
    If GetReg("Kindred", "False") = "True" Then
      Ds.MoveFirst()
      Do Until Ds.EOF
        ' Builds a comma-separated id list. For example, ids 3 and 7 give "3, 7, ", and the next
        ' line trims the trailing ", " to make "(3, 7)" for the IN clause.
        CC = CC & Ds.Fields("Facility_Id").Value() & ", "
        Ds.MoveNext()
      Loop

      CC = "(" & CC.Substring(0, CC.Length - 2) & ")"
      Dim SQL As String = "Select Facility_Name, Facility_Id From Facility_Profile "
      SQL = SQL & "where Facility_Id in " & CC
      Try
        ' CC is reused here: after the SQL text is built, it holds the connection string.
        CC = PIC.GetIni("ElteTo", "SQLContract", Application.StartupPath() & "\ElteTo.ini")
        DD.ConnectionString = CC
        DD.Open()
        DsName.Open(SQL, DD, "", False)
      Catch ex As Exception
        Console.WriteLine(ex.Message)
        WriteEvent("Kindred Open SQLContract in FmFacilities: " & ex.Message)
      End Try

      Do Until DsName.EOF
        LB.Items.Add(DsName.Fields("Facility_Name").Value)
        DsName.MoveNext()
      Loop
      DD.Close()
    ElseIf GetReg("Physio", "False") = "True" Then
      CC = WindowsIdentity.GetCurrent().Name
      Try
        DD.ConnectionString = PIC.GetIni("ElteTo", "SQLDSN", Application.StartupPath() & "\ElteTo.ini")
        DD.Open()
      Catch ex As Exception
        Console.WriteLine(ex.Message)
        WriteEvent("Physio Open: " & ex.Message)
      End Try

      '--- Bring back the facilities that this user can access ---

      Dim StrSQL As String = ""
      Dim Ret As String = WindowsIdentity.GetCurrent().Name

      ' --- Get the login name and use it to get the facilities ---
      Do Until Ret.Substring(Len(Ret) - 1) = "\"
        StrSQL = Ret.Substring(Len(Ret) - 1, 1) & StrSQL
        Ret = Ret.Substring(0, Len(Ret) - 1)
        If Ret = "" Then
          Exit Do
        End If
      Loop
      CC = StrSQL

      Try
        With DsName
          Dim PDm As New CADOParameters
          PDm.Add("@strUsrCD", CC)

          ' The stored procedure receives the user code and returns the facilities that user can
          ' access. They are listed in the same order.
          .OpenStoredProc("uspPTA_GetFacility_ByUser", DD, PDm)

        End With
      Catch ex As Exception
        Console.WriteLine(ex.Message)
        WriteEvent("Username" & CC & " Physio uspPTA_GetFacility_ByUser: " & ex.Message)
      End Try

      ' ---  assign the facility names to the list ---
      '     if more that one they can double click on the one they want to use.
      Do Until DsName.EOF
        LB.Items.Add(DsName.Fields("FacName").Value)
        DsName.MoveNext()
      Loop
      DD.Close()
    End If
    ' --- Set the default in the list box ----
    If LB.Items.Count > 0 Then
      ' Selecting the first entry means SetRow always has an item to match while the list is not
      ' empty.
      LB.SelectedIndex() = 0
    End If
  End Sub
    Private Sub LB_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB.DoubleClick
        SetRow()
        Me.Close()
    End Sub
    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        ' Cancel also runs SetRow, so Ds still ends on the selected facility, or on the default
        ' first one.
        SetRow()
        Me.Close()
    End Sub
End Class
