' Stand-in for Crystal Reports' report engine and the printer. It reads no layout: Load keeps the
' report's path, SetDataSource its rows, and PrintToPrinter writes the report's name and each row
' as a line of text to standard output.
Imports System.Data

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument

        Friend FileName As String
        Friend Data As DataTable

        Public Sub Load(ByVal filename As String)
            Me.FileName = filename
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            Data = dataTable
        End Sub

        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Console.WriteLine(IO.Path.GetFileName(FileName))
            For Each row As DataRow In Data.Rows
                Console.WriteLine(String.Join(vbTab, row.ItemArray))
            Next
        End Sub

    End Class

End Namespace
