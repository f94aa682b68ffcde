' Stand-in for the ComponentOne C1Excel library (namespace C1.C1Excel), written for TaxonomyViewer
' from its callers: it reads an .xlsx workbook through the ExcelDataReader package. Cells keep the
' types that the reader gives them (text, number, Boolean, date). Only the members that the program
' uses.
Imports System.IO
Imports ExcelDataReader

Namespace C1.C1Excel

    Public Class C1XLBook
        Implements IDisposable

        ''' <summary>The sheets of the loaded workbook, by name.</summary>
        Public ReadOnly Property Sheets As New Dictionary(Of String, XLSheet)

        Public Sub Load(fileName As String)
            Sheets.Clear()
            Using stream = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
                  reader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim sheet As New XLSheet(reader.Name)
                    While reader.Read()
                        Dim cells(reader.FieldCount - 1) As XLCell
                        For column = 0 To reader.FieldCount - 1
                            If reader.GetValue(column) IsNot Nothing Then cells(column) = New XLCell(reader.GetValue(column))
                        Next
                        sheet.Rows.Add(cells)
                    End While
                    Sheets(sheet.Name) = sheet
                Loop While reader.NextResult()
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sheets.Clear()
        End Sub
    End Class

    Public Class XLSheet
        Public ReadOnly Property Name As String
        ''' <summary>Every row of the sheet, from the first, each with its cells by column.</summary>
        Public ReadOnly Property Rows As New List(Of XLCell())

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        ''' <summary>The cell at a 0-based row and column; Nothing where the sheet has no value.</summary>
        Public Function GetCell(row As Integer, column As Integer) As XLCell
            If row < Rows.Count AndAlso column < Rows(row).Length Then Return Rows(row)(column)
            Return Nothing
        End Function
    End Class

    Public Class XLCell
        Public ReadOnly Property Value As Object

        Public Sub New(value As Object)
            Me.Value = value
        End Sub
    End Class

End Namespace
