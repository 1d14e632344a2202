' Exports the full name and first email address of each contact item in the default Outlook
' contacts folder into an Excel worksheet, one row per contact below a header row. It then saves
' the workbook and quits Excel. Any exception shows only a generic message box.
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Interop.Excel
Imports System
Imports System.Reflection

Module ContactWizard

	<STAThread()>
	Sub Main()
		Try
			'Outlook objects.
			Dim ol As New Microsoft.Office.Interop.Outlook.Application
			Dim contactsFolder As Microsoft.Office.Interop.Outlook.MAPIFolder
			Dim cont As Object
			Dim contacts As Items
			Dim myNamespace As [NameSpace]

			'excel object
			Dim xla As New Microsoft.Office.Interop.Excel.Application
			Dim workbook As Microsoft.Office.Interop.Excel.Workbook = xla.Workbooks.Add(Missing.Value)
			Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = workbook.Sheets("sheet1")

			Console.WriteLine("test1")
			'connect to Outlook
			myNamespace = ol.GetNamespace("MAPI")
			myNamespace.Logon("YourValidProfile", "myPassword", True, True)
			contactsFolder = myNamespace.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
			contacts = contactsFolder.Items
			Debug.Print(CStr(contacts.Count))

			' Row 1 holds the headers, so contacts start at row 2; the third contact written lands
			' in row 4.
			Dim r As Integer = 2
			' Contact Items in Folder
			cont = contacts.GetFirst
			For Each cont In contacts
				' Items that are not contacts, such as distribution lists, are skipped before r
				' advances, so they leave no blank row.
				If Not TypeOf cont Is ContactItem Then Continue For
				worksheet.Cells(1, 1) = "NAME"
				worksheet.Cells(1, 2) = "EMAIL ADDRESS"
				worksheet.Cells(r, 1) = cont.FullName
				worksheet.Cells(r, 2) = cont.Email1Address
				If Not contacts.GetNext Is Nothing Then
					cont = contacts.GetNext
				End If
				r = r + 1
			Next

			'turn off Excel alerts (to override file exists, etc)
			xla.DisplayAlerts = False
			worksheet.SaveAs("c:\OutlookContact.xlsx")
			workbook.Close()
			xla.Quit()
			'clean up objects
			ol = Nothing
			myNamespace = Nothing
		Catch ex As Exception
			MsgBox("Error encountered.")
		End Try
	End Sub

End Module
