' Stand-in for the ActiveReports report engine: the sections and controls of a layout.
Public Enum NewPage
    None
    Before
End Enum

Public Enum RepeatStyle
    None
    OnPage
End Enum

''' <summary>
''' Real ActiveReports also has GrandTotal and PageTotal in SummaryType, and After in NewPage. This
''' stub has only the values shown.
''' </summary>
Public Enum SummaryType
    None
    PageCount
    SubTotal
End Enum

Public Enum SummaryRunning
    None
    Group
    All
End Enum

Public Class Section
    Public Event Format As EventHandler
    Public Property Name As String
    Public Property Height As Single
    Public Property BackColor As Color = Color.Transparent
    Public ReadOnly Property Controls As New List(Of ReportControl)

    Friend Sub OnFormat()
        RaiseEvent Format(Me, EventArgs.Empty)
    End Sub
End Class

Public Class PageHeader
    Inherits Section
End Class

Public Class GroupHeader
    Inherits Section
    Public Property DataField As String
    Public Property NewPage As NewPage
    Public Property RepeatStyle As RepeatStyle
End Class

Public Class Detail
    Inherits Section
    Friend ReadOnly mlstBookmarks As New List(Of String)

    Public Sub AddBookmark(ByVal text As String)
        mlstBookmarks.Add(text)
    End Sub
End Class

Public Class GroupFooter
    Inherits Section
End Class

Public Class PageFooter
    Inherits Section
End Class

Public Class ReportControl
    Public Property Name As String
    Public Property Left As Single
    Public Property Top As Single
    Public Property Width As Single
    Public Property Height As Single
    Public Property Visible As Boolean = True
    Public Property Text As String = ""
    Public Property DataField As String = ""
End Class

Public Class Label
    Inherits ReportControl
End Class

Public Class Line
    Inherits ReportControl
End Class

Public Class TextBox
    Inherits ReportControl
    Public Property SummaryType As SummaryType
    Public Property SummaryRunning As SummaryRunning
    Public Property SummaryGroup As String = ""
    Public Property OutputFormat As String = ""
End Class
