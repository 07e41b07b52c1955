' Stand-in for the ActiveReports report engine and the printer: Print writes the pages to standard
' output as text, one line per row of controls, CharsPerInch characters to the inch.
Public Class Document
    Friend Const CharsPerInch As Integer = 16
    Public ReadOnly Property Pages As New List(Of Page)
    Public ReadOnly Property Bookmarks As New List(Of String)

    Public Sub Print()
        For Each page In Pages
            Console.WriteLine("=== Page " & page.Number & " ===")
            For Each section In page.Sections
                ' A section printed on a colour is marked at the start of each of its lines.
                Dim strMark = If(section.Shaded, "# ", "  ")
                For Each row In section.Items.GroupBy(Function(x) x.Top).OrderBy(Function(g) g.Key)
                    Dim line As New Text.StringBuilder(strMark)
                    For Each item In row.OrderBy(Function(x) x.Left)
                        Dim intCol = strMark.Length + CInt(item.Left * CharsPerInch)
                        line.Append(" "c, Math.Max(If(line.Length > strMark.Length, 1, 0), intCol - line.Length))
                        line.Append(item.Text)
                    Next
                    Console.WriteLine(line.ToString.TrimEnd)
                Next
            Next
        Next
        Console.WriteLine("=== Bookmarks ===")
        For Each strMark In Bookmarks
            Console.WriteLine(strMark)
        Next
    End Sub
End Class

Public Class Page
    Public Property Number As Integer
    Public ReadOnly Property Sections As New List(Of PrintedSection)
End Class

Public Class PrintedSection
    Public Property Shaded As Boolean
    Public ReadOnly Property Items As New List(Of PrintedItem)
End Class

Public Class PrintedItem
    Public Property Control As ReportControl
    Public Property Left As Single
    Public Property Top As Single
    Public Property Text As String
End Class
