' Stand-in for Excel's interop (Office and COM can't be had here): a workbook held in
' memory by ClosedXML, which saves it as a real .xlsx file.
Namespace Microsoft.Office.Interop.Excel

	Public Class Application
		Public ReadOnly Property Workbooks As New Workbooks
		Public Property DisplayAlerts As Boolean

		Public Sub Quit()
		End Sub
	End Class

	Public Class Workbooks
		Public Function Add(template As Object) As Workbook
			Return New Workbook
		End Function
	End Class

	Public Class Workbook
		Private ReadOnly book As New ClosedXML.Excel.XLWorkbook

		Public Sub New()
			book.AddWorksheet("Sheet1")
		End Sub

		' Finds a sheet by name without regard to case, as Excel does.
		Public Function Sheets(name As String) As Worksheet
			Return New Worksheet With {.sheet = book.Worksheet(name)}
		End Function

		Public Sub Close()
			book.Dispose()
		End Sub
	End Class

	Public Class Worksheet
		Friend sheet As ClosedXML.Excel.IXLWorksheet

		Public WriteOnly Property Cells(row As Integer, column As Integer) As Object
			Set(value As Object)
				sheet.Cell(row, column).Value = value
			End Set
		End Property

		Public Sub SaveAs(fileName As String)
			sheet.Workbook.SaveAs(fileName)
		End Sub
	End Class

End Namespace
