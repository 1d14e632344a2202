Imports System.IO
Imports ClosedXML.Excel
Imports Xunit

Public Class ContactWizardTests

	<Fact>
	Public Sub ExportsEveryContactUnderTheHeader()
		Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
		Directory.CreateDirectory(folder)
		' Two contacts and one distribution list (a name with no tab); the assertion expects only
		' the two contacts, after the header row.
		File.WriteAllText(Path.Combine(folder, "YourValidProfile.txt"), "Ada Lovelace" & vbTab & "ada@example.com" & vbLf & "Friends" & vbLf & "Alan Turing" & vbTab & "alan@example.com" & vbLf)
		' Logon reads the profile's store relative to the working directory, so this must be set
		' before the program runs.
		Environment.CurrentDirectory = folder

		AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ContactWizard.exe"))

		' Path.Combine returns a rooted second argument unchanged, so this opens
		' c:\OutlookContact.xlsx itself, not a file in the temp folder.
		Using book As New XLWorkbook(Path.Combine(folder, "c:\OutlookContact.xlsx"))
			Dim rows = book.Worksheet("Sheet1").RangeUsed().Rows().Select(Function(row) row.Cell(1).GetString() & "|" & row.Cell(2).GetString())
			Assert.Equal({"NAME|EMAIL ADDRESS", "Ada Lovelace|ada@example.com", "Alan Turing|alan@example.com"}, rows)
		End Using
	End Sub

End Class
