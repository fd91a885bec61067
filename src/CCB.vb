Public Class CCB
	''' <summary>
	''' Enabled is a copy taken at construction and is not kept in sync with the checkbox
	''' afterwards.
	''' </summary>
	Public CB As CheckBox
	Public Enabled As Boolean '	Handles a bug in the TX control.
	Sub New(C As CheckBox)
		CB = C
		Enabled = CB.Enabled
	End Sub
End Class
