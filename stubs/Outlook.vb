' Stand-in for Outlook's interop (Office and COM can't be had here). A profile's store is
' the file named after it plus ".txt" in the working directory: one item a line, a contact's
' full name and e-mail address separated by a tab, or a distribution list's name alone.
Namespace Microsoft.Office.Interop.Outlook

	Public Enum OlDefaultFolders
		olFolderContacts = 10
	End Enum

	Public Class Application
		Public Function GetNamespace(type As String) As [NameSpace]
			Return New [NameSpace]
		End Function
	End Class

	Public Class [NameSpace]
		Private store As String()

		' A profile with no store can't log on: reading it throws.
		Public Sub Logon(profile As String, password As String, showDialog As Boolean, newSession As Boolean)
			store = IO.File.ReadAllLines(profile & ".txt")
		End Sub

		Public Function GetDefaultFolder(folder As OlDefaultFolders) As MAPIFolder
			Dim contacts As New Items
			For Each line In store
				Dim fields = line.Split(ControlChars.Tab)
				If fields.Length = 1 Then
					contacts.Add(New DistListItem)
				Else
					contacts.Add(New ContactItem With {.FullName = fields(0), .Email1Address = fields(1)})
				End If
			Next
			Return New MAPIFolder With {.Items = contacts}
		End Function
	End Class

	Public Class MAPIFolder
		Public Property Items As Items
	End Class

	Public Class Items
		Inherits ObjectModel.Collection(Of Object)
		Private position As Integer

		Public Function GetFirst() As Object
			position = -1
			Return GetNext()
		End Function

		' Nothing past the last item.
		Public Function GetNext() As Object
			position += 1
			Return If(position < Count, Me(position), Nothing)
		End Function
	End Class

	Public Class ContactItem
		Public Property FullName As String
		Public Property Email1Address As String
	End Class

	Public Class DistListItem
	End Class

End Namespace
