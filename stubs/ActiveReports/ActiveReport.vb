' Stand-in for the ActiveReports report engine (DataDynamics.ActiveReports), not the real one:
' only the members that RptMT0202A_Out calls. Run lays the report's sections out on pages from
' its own DataInitialize and FetchData events; Document.Print stands in for the printer.
Public Class ActiveReport
    Public Event DataInitialize As EventHandler
    Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

    Public Class FetchEventArgs
        Inherits EventArgs
        Public Property EOF As Boolean
    End Class

    Public ReadOnly Property Fields As New FieldCollection
    Public ReadOnly Property Sections As New SectionCollection
    Public ReadOnly Property Document As New Document

    Private msngPaperHeight As Single
    Private msngMargin As Single
    Private mPage As Page
    Private mPageHeader As PageHeader
    Private mGroupHeader As GroupHeader
    Private mPageFooter As PageFooter
    Private msngUsed As Single
    Private ReadOnly mdicSums As New Dictionary(Of TextBox, Double)

    ''' <summary>Reads the sections and controls from the layout embedded in type's assembly.</summary>
    Public Sub LoadLayout(ByVal type As Type, ByVal resourceName As String)
        Dim xml As New Xml.XmlDocument
        Using stream = type.Assembly.GetManifestResourceStream(resourceName)
            xml.Load(stream)
        End Using
        msngPaperHeight = CSng(Val(xml.DocumentElement.GetAttribute("PaperHeight")))
        msngMargin = CSng(Val(xml.DocumentElement.GetAttribute("Margin")))
        For Each node As Xml.XmlElement In xml.SelectNodes("/ActiveReportsLayout/Sections/Section")
            Dim section = CType(NewOf(node), Section)
            For Each child As Xml.XmlElement In node.SelectNodes("Control")
                section.Controls.Add(CType(NewOf(child), ReportControl))
            Next
            Sections.Add(section)
        Next
    End Sub

    ' Creates the class that the Type attribute names and sets each other attribute as a property.
    Private Shared Function NewOf(ByVal node As Xml.XmlElement) As Object
        Dim target = Activator.CreateInstance(GetType(ActiveReport).Assembly.GetType(GetType(ActiveReport).Namespace & "." & node.GetAttribute("Type")))
        For Each attr As Xml.XmlAttribute In node.Attributes
            If attr.Name = "Type" Then Continue For
            Dim prop = target.GetType.GetProperty(attr.Name)
            Dim value As Object = attr.Value
            If prop.PropertyType.IsEnum Then
                value = [Enum].Parse(prop.PropertyType, attr.Value)
            ElseIf prop.PropertyType Is GetType(Single) Then
                value = CSng(Val(attr.Value))
            ElseIf prop.PropertyType Is GetType(Boolean) Then
                value = CBool(attr.Value)
            End If
            prop.SetValue(target, value, Nothing)
        Next
        Return target
    End Function

    Public Sub Run()
        RaiseEvent DataInitialize(Me, EventArgs.Empty)
        Bind()
        mPageHeader = Sections.OfType(Of PageHeader).First
        mGroupHeader = Sections.OfType(Of GroupHeader).First
        mPageFooter = Sections.OfType(Of PageFooter).First
        Dim footer = Sections.OfType(Of GroupFooter).First
        Dim detail = Sections.OfType(Of Detail).First
        Dim subTotals = Sections.SelectMany(Function(s) s.Controls).OfType(Of TextBox).Where(Function(t) t.SummaryType = SummaryType.SubTotal).ToList
        Dim key As Object = Nothing
        Dim blnFirst As Boolean = True
        Do
            Dim e As New FetchEventArgs
            RaiseEvent FetchData(Me, e)
            If e.EOF Then Exit Do
            Dim newKey = Fields(mGroupHeader.DataField).Value
            Dim blnNewGroup = blnFirst OrElse Not Object.Equals(newKey, key)
            If blnNewGroup AndAlso Not blnFirst Then PrintSection(footer)
            Bind()
            If blnNewGroup Then
                If mGroupHeader.NewPage = NewPage.Before AndAlso Not blnFirst Then EndPage()
                mdicSums.Clear()
                PrintSection(mGroupHeader)
            End If
            For Each c In subTotals
                Dim value = Fields(c.DataField).Value
                ' Every SubTotal box sums its field from the group header on, restarting at each
                ' new group, and non-numeric values add 0. This stub ignores SummaryRunning and
                ' SummaryGroup here, whereas the real engine lets SummaryRunning.All keep a
                ' running total over the whole report.
                mdicSums(c) = If(mdicSums.ContainsKey(c), mdicSums(c), 0) + If(IsNumeric(value), CDbl(value), 0)
            Next
            PrintSection(detail)
            For Each strMark In detail.mlstBookmarks
                If Not Document.Bookmarks.Contains(strMark) Then Document.Bookmarks.Add(strMark)
            Next
            detail.mlstBookmarks.Clear()
            key = newKey
            blnFirst = False
        Loop
        If Not blnFirst Then PrintSection(footer)
        If mPage Is Nothing Then StartPage()
        EndPage()
        ' A page count that does not run prints the number of pages.
        For Each item In Document.Pages.SelectMany(Function(p) p.Sections).SelectMany(Function(s) s.Items)
            Dim txt = TryCast(item.Control, TextBox)
            If txt IsNot Nothing AndAlso txt.SummaryType = SummaryType.PageCount AndAlso txt.SummaryRunning = SummaryRunning.None Then
                item.Text = CStr(Document.Pages.Count)
            End If
        Next
    End Sub

    ' Copies each bound control's Text from its field; summary boxes compute their own.
    Private Sub Bind()
        For Each c In Sections.SelectMany(Function(s) s.Controls)
            Dim txt = TryCast(c, TextBox)
            If c.DataField <> "" AndAlso Fields.Contains(c.DataField) AndAlso (txt Is Nothing OrElse txt.SummaryType = SummaryType.None) Then
                c.Text = Convert.ToString(Fields(c.DataField).Value)
            End If
        Next
    End Sub

    Private Sub StartPage()
        mPage = New Page With {.Number = Document.Pages.Count + 1}
        Document.Pages.Add(mPage)
        msngUsed = 0
        PrintSection(mPageHeader)
    End Sub

    Private Sub EndPage()
        If mPage Is Nothing Then Exit Sub
        PrintSection(mPageFooter)
        mPage = Nothing
    End Sub

    Private Sub PrintSection(ByVal s As Section)
        If mPage Is Nothing Then StartPage()
        If s IsNot mPageHeader AndAlso s IsNot mPageFooter AndAlso
           msngUsed + s.Height > msngPaperHeight - 2 * msngMargin - mPageFooter.Height Then
            EndPage()
            StartPage()
            If s IsNot mGroupHeader AndAlso mGroupHeader.RepeatStyle = RepeatStyle.OnPage Then PrintSection(mGroupHeader)
        End If
        s.OnFormat()
        Dim printed As New PrintedSection With {
            .Shaded = Not (s.BackColor.A = 0 OrElse s.BackColor.ToArgb = Color.White.ToArgb)}
        For Each c In s.Controls.Where(Function(x) x.Visible)
            printed.Items.Add(New PrintedItem With {.Control = c, .Left = c.Left, .Top = c.Top, .Text = TextOf(c)})
        Next
        mPage.Sections.Add(printed)
        msngUsed += s.Height
    End Sub

    Private Function TextOf(ByVal c As ReportControl) As String
        Dim txt = TryCast(c, TextBox)
        If TypeOf c Is Line Then Return New String("-"c, CInt(c.Width * Document.CharsPerInch))
        If txt Is Nothing Then Return c.Text
        Select Case txt.SummaryType
            Case SummaryType.PageCount
                Return If(txt.SummaryRunning = SummaryRunning.All, CStr(mPage.Number), "")
            Case SummaryType.SubTotal
                Return Format(If(mdicSums.ContainsKey(txt), mdicSums(txt), 0), txt.OutputFormat)
        End Select
        Return c.Text
    End Function
End Class

Public Class Field
    Public Property Name As String
    Public Property Value As Object
End Class

Public Class FieldCollection
    Inherits ObjectModel.KeyedCollection(Of String, Field)

    Public Sub New()
        MyBase.New(StringComparer.OrdinalIgnoreCase)
    End Sub

    Public Overloads Sub Add(ByVal name As String)
        Add(New Field With {.Name = name})
    End Sub

    Protected Overrides Function GetKeyForItem(ByVal item As Field) As String
        Return item.Name
    End Function
End Class

Public Class SectionCollection
    Inherits ObjectModel.KeyedCollection(Of String, Section)

    Protected Overrides Function GetKeyForItem(ByVal item As Section) As String
        Return item.Name
    End Function
End Class
