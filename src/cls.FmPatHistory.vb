''' <summary>
''' Archives or restores client history for a date range through one form. In archive mode the OK
''' handler copies History rows in the chosen range, along with their History_Detail and Pyramids
''' rows, into an XML file with schema, then deletes them from the database. In restore mode it
''' reads such a file back and inserts the rows. The load handler preselects archive mode and a
''' one-month range, and the restore button disables the date fields because restoring uses no
''' range.
''' </summary>
Friend Class FmPatHistory
	Inherits Form
	
	
	
	Private Sub FmPatHistory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo L0
		
		RBArchive.Checked = True
		' Start is the first day of the month three months back: on May 15, DateAdd gives Feb 15,
		' and subtracting 15 days then adding one gives Feb 1.
		Dim DateVar As Object = DateAdd(DateInterval.Month, -3, Now)
		DateVar = DateAdd(DateInterval.Day, (-1 * CInt(Format(DateVar, "dd"))) + 1, DateVar)
		EnStart.Text = Format(DateVar, "short date")
		
		' End is the last day of the following month's predecessor: May 15 minus two months is Mar
		' 15, and subtracting 15 days gives the last day of February, so the default range is one
		' whole calendar month.
		DateVar = DateAdd(DateInterval.Month, -2, Now)
		DateVar = DateAdd(DateInterval.Day, (-1 * CInt(Format(DateVar, "dd"))) - 0, DateVar)
		EnEnd.Text = Format(DateVar, "short date")
		
		Exit Sub
L0: 
		' Error 68 is passed over by resuming at the next statement; any other error shows a
		' message and End stops the whole application.
		If Err.Number = 68 Then
			Resume Next
		End If
		MsgBox("Error in FmPatHistory Load.  Error - " & Str(Err.Number) & ": " & ErrorToString, MsgBoxStyle.OkOnly, Security.Title)
		End
	End Sub
	
	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		Me.Close()
	End Sub
	
	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
		Help.ShowHelp(Me, HelpPath, "clienthistory_archiverestore.htm")
	End Sub
	
	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
		Dim i As Integer
		Dim cb As System.Data.OleDb.OleDbCommandBuilder
		Dim ds As New DataSet("HistoryInfo")
		Dim dt As DataTable
		Dim oFileDlg As OpenFileDialog
		Dim sfd As SaveFileDialog
		Dim command As String
		Dim dater As Date
		Dim odp As System.Data.OleDb.OleDbDataAdapter
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		If RBArchive.Checked Then
			sfd = New SaveFileDialog
			sfd.CheckPathExists = True
			sfd.AddExtension = True
			sfd.DefaultExt = ".dat"
			sfd.FileName = "Archive.dat"
			sfd.Filter = "Archive Files (*.dat)|*.dat"
			sfd.OverwritePrompt = True
			sfd.Title = "Specify where to save the archive file:"
			sfd.ValidateNames = True
			' Cancelling the save dialog leaves before the database is touched.
			If sfd.ShowDialog() <> DialogResult.OK Then Exit Sub
			If sfd.FileName = "" Then
				Exit Sub
			End If
			
			Try
				'Ceate and save data
				command = "Select * from History where Date >= #" & EnStart.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
				command = command & "# and Date <= #" & EnEnd.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
				odp = New System.Data.OleDb.OleDbDataAdapter(command, DB.ConnectionString)
				odp.Fill(ds, "History")
				
				command = "Select * from History_Detail where History_Key in "
				command = command & "(Select History_Key from History where Date >= #" & EnStart.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
				command = command & "# and Date <= #" & EnEnd.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)"
				odp = New System.Data.OleDb.OleDbDataAdapter(command, DB.ConnectionString)
				odp.Fill(ds, "History_Detail")
				
				' The file is written before any delete runs, so History and History_Detail rows
				' are on disk first.
				ds.WriteXml(sfd.FileName, XmlWriteMode.WriteSchema)
				
				'Delete data
				command = "Delete from History_Detail where History_Key in "
				' Child rows are found through a subquery on History, so they must be deleted
				' before History itself; deleting History first would leave the subquery empty and
				' the child rows in place.
				command = command & "(Select History_Key from History where Date >= #" & EnStart.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
				command = command & "# and Date <= #" & EnEnd.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)"
				DC.Execute(command)
				
				'Pyramids attached to history
				command = "Select * From Pyramids where History_Key in "
				command = command & "(Select History_Key from History where Date >= #" & EnStart.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
				command = command & "# and Date <= #" & EnEnd.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)"
				odp = New System.Data.OleDb.OleDbDataAdapter(command, DB.ConnectionString)
				odp.Fill(ds, "Pyramids")
				' Writing the same file again replaces it with all three tables, adding Pyramids
				' to the archive.
				ds.WriteXml(sfd.FileName, XmlWriteMode.WriteSchema)
				
				command = "Delete from Pyramids where History_Key in "
				command = command & "(Select History_Key from History where Date >= #" & EnStart.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
				command = command & "# and Date <= #" & EnEnd.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)"
				DC.Execute(command)
				
				' History goes last, once no subquery still needs its keys.
				command = "Delete From History where Date >= #" & EnStart.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
				command = command & "# and Date <= #" & EnEnd.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
				DC.Execute(command)
			Catch
				' Any failure in the archive steps lands here, and deletes that already ran are
				' not undone.
				MsgBox("Error in Archive History. Error: " & CStr(Err.Number) & " - " & Err.Description)
				Debug.WriteLine(Err.Description)
			End Try
		Else
			oFileDlg = New OpenFileDialog
			oFileDlg.Title = "Select the file to restore:"
			oFileDlg.Multiselect = False
			oFileDlg.CheckPathExists = True
			oFileDlg.CheckFileExists = True
			oFileDlg.DefaultExt = ".dat"
			oFileDlg.Filter = "Archive Files (*.dat)|*.dat"
			' The dialog result is not checked; a cancelled dialog leaves FileName empty, which
			' the next test catches.
			oFileDlg.ShowDialog()
			If oFileDlg.FileName = "" Then
				Exit Sub
			End If
			
			Try
				' This fill gives the DataSet a History table with the database's columns; ReadXml
				' with IgnoreSchema loads data only into tables the DataSet already holds, so this
				' read fills History alone.
				command = "Select * from History where History_Key = -1"
				odp = New System.Data.OleDb.OleDbDataAdapter(command, DB.ConnectionString)
				odp.Fill(ds, "History")
				ds.ReadXml(oFileDlg.FileName, XmlReadMode.IgnoreSchema)
				dt = New DataTable("History")
				dt = ds.Tables("History")
				command = "Insert into History (First_Name, Last_Name, Practitioner_Name, [Date], "
				command = command & "[Language], Comment, History_Key, Office_Code, GridStart, GridDays, "
				' OleDb parameters bind by position, not by name, so the AddWithValue calls below
				' must follow this column order. History_Key is inserted as it was, so restored
				' detail and pyramid rows still match their parent.
				command = command & "ChartComment, ClientId, Email) Values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
				Using conn As New System.Data.OleDb.OleDbConnection(DB.ConnectionString)
					conn.Open()
					For i = 0 To dt.Rows.Count - 1
						Using ins As New System.Data.OleDb.OleDbCommand(command, conn)
							' Empty text fields are stored as a single space, and an empty
							' Office_Code as MASTER.
							ins.Parameters.AddWithValue("@First_Name", CStr(IIf(PIC.IsEmpty(dt.Rows(i).Item("First_Name")), CStr(" "), dt.Rows(i).Item("First_Name"))))
							ins.Parameters.AddWithValue("@Last_Name", CStr(IIf(PIC.IsEmpty(dt.Rows(i).Item("Last_Name")), CStr(" "), dt.Rows(i).Item("Last_Name"))))
							ins.Parameters.AddWithValue("@Practitioner_Name", CStr(IIf(PIC.IsEmpty(dt.Rows(i).Item("Practitioner_Name")), CStr(" "), dt.Rows(i).Item("Practitioner_Name"))))
							' Date and GridStart keep only their date part.
							dater = dt.Rows(i).Item("Date")
							ins.Parameters.AddWithValue("@Date", dater.Date)
							ins.Parameters.AddWithValue("@Language", dt.Rows(i).Item("Language"))
							ins.Parameters.AddWithValue("@Comment", CStr(dt.Rows(i).Item("Comment") & ""))
							ins.Parameters.AddWithValue("@History_Key", dt.Rows(i).Item("History_Key"))
							ins.Parameters.AddWithValue("@Office_Code", CStr(IIf(PIC.IsEmpty(dt.Rows(i).Item("Office_Code")), CStr("MASTER"), dt.Rows(i).Item("Office_Code"))))
							dater = dt.Rows(i).Item("GridStart")
							ins.Parameters.AddWithValue("@GridStart", dater.Date)
							ins.Parameters.AddWithValue("@GridDays", dt.Rows(i).Item("GridDays"))
							ins.Parameters.AddWithValue("@ChartComment", CStr(IIf(PIC.IsEmpty(dt.Rows(i).Item("ChartComment")), CStr(" "), dt.Rows(i).Item("ChartComment"))))
							ins.Parameters.AddWithValue("@ClientId", dt.Rows(i).Item("ClientId"))
							ins.Parameters.AddWithValue("@Email", CStr(IIf(PIC.IsEmpty(dt.Rows(i).Item("Email")), CStr(" "), dt.Rows(i).Item("Email"))))
							Try
								ins.ExecuteNonQuery()
							Catch
								' An insert failing with this error number is passed over
								' silently, so the loop goes on with the next row.
								If Err.Number = -2147467259 Then
									'Original err, we just dont want anything here
								Else
									MsgBox("Error in Archive History. Error: " & CStr(Err.Number) & " - " & Err.Description)
									Debug.WriteLine(Err.Description)
								End If
							End Try
						End Using
					Next 
				End Using
				
				'Notes Detail
				command = "Select * from History_Detail where History_Key = -1"
				odp = New System.Data.OleDb.OleDbDataAdapter(command, DB.ConnectionString)
				odp.Fill(ds, "History_Detail")
				' Now that History_Detail exists in the DataSet, this read fills it; History rows
				' are read in again too but are not inserted a second time.
				ds.ReadXml(oFileDlg.FileName, XmlReadMode.IgnoreSchema)
				' Rows loaded by ReadXml are in the Added state, so Update sends each one through
				' this insert command. A row that fails (one already there) is skipped, as History's
				' rows are, and the rest go on.
				cb = New System.Data.OleDb.OleDbCommandBuilder(odp)
				odp.InsertCommand = cb.GetInsertCommand
				odp.ContinueUpdateOnError = True
				Try
					odp.Update(ds, "History_Detail")
				Catch
					If Err.Number = -2147467259 Or Err.Number = 5 Then
						'Original err, we just dont want anything here
					Else
						MsgBox("Error in Archive History. Error: " & CStr(Err.Number) & " - " & Err.Description)
						Debug.WriteLine(Err.Description)
					End If
				End Try
				
				'Pyramids
				command = "Select * from Pyramids where History_Key = -1"
				odp = New System.Data.OleDb.OleDbDataAdapter(command, DB.ConnectionString)
				odp.Fill(ds, "Pyramids")
				' Third read of the file, this time bringing in the Pyramids rows.
				ds.ReadXml(oFileDlg.FileName, XmlReadMode.IgnoreSchema)
				cb = New System.Data.OleDb.OleDbCommandBuilder(odp)
				' Set is a reserved word, so the built insert brackets the column names.
				cb.QuotePrefix = "[" : cb.QuoteSuffix = "]"
				odp.InsertCommand = cb.GetInsertCommand
				odp.ContinueUpdateOnError = True
				Try
					odp.Update(ds, "Pyramids")
				Catch
					If Err.Number = -2147467259 Or Err.Number = 5 Then
						'Original err, we just dont want anything here
					Else
						MsgBox("Error in Archive History. Error: " & CStr(Err.Number) & " - " & Err.Description)
						Debug.WriteLine(Err.Description)
					End If
				End Try
			Catch
				MsgBox("Error in Archive History. Error: " & CStr(Err.Number) & " - " & Err.Description)
				Debug.WriteLine(Err.Description)
			End Try
		End If
		
		' Reached after either branch, including after errors shown in the catches; the early
		' exits skip it.
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub RBRestore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBRestore.CheckedChanged
		' Restoring takes every row in the file, so the range fields are disabled while restore is
		' chosen.
		If RBRestore.Checked Then
			EnStart.Enabled = False
			EnEnd.Enabled = False
		Else
			EnStart.Enabled = True
			EnEnd.Enabled = True
		End If
	End Sub
End Class
