' Stand-in for the commercial Spire.Doc library (namespace Spire.Doc.Documents), written on
' DocumentFormat.OpenXml: paragraphs, paragraph styles and the bookmark navigator obbeVik calls.
' In text put in by these members, Chr(9) is a tab and Chr(13) or Chr(10) a line break.
Imports DocumentFormat.OpenXml
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Spire.Doc.Documents

    Public Class Paragraph
        Inherits DocumentObject

        Friend Sub New(element As OpenXmlElement)
            MyBase.New(element)
        End Sub

        ''' <summary>The paragraph's text; setting it replaces all the paragraph's content.</summary>
        Public Property Text As String
            Get
                Return String.Concat(Element.Descendants(Of W.Text)().Select(Function(t) t.Text))
            End Get
            Set(value As String)
                For Each child As OpenXmlElement In Element.ChildElements.ToList()
                    If Not TypeOf child Is W.ParagraphProperties Then child.Remove()
                Next
                Element.AppendChild(TextRun(value, Nothing))
            End Set
        End Property

        Public Sub ApplyStyle(styleName As String)
            Dim p As W.Paragraph = CType(Element, W.Paragraph)
            If p.ParagraphProperties Is Nothing Then p.PrependChild(New W.ParagraphProperties())
            p.ParagraphProperties.ParagraphStyleId = New W.ParagraphStyleId() With {.Val = styleName}
        End Sub

        ''' <summary>One run holding the text, its tabs and line breaks, with a copy of the given run properties.</summary>
        Friend Shared Function TextRun(text As String, props As W.RunProperties) As W.Run
            Dim run As New W.Run()
            If props IsNot Nothing Then run.AppendChild(props.CloneNode(True))
            Dim part As String = ""
            For Each c As Char In If(text, "").Replace(vbCrLf, vbCr)
                If c = vbTab OrElse c = vbCr OrElse c = vbLf Then
                    If part <> "" Then run.AppendChild(New W.Text(part) With {.Space = SpaceProcessingModeValues.Preserve})
                    part = ""
                    If c = vbTab Then run.AppendChild(New W.TabChar()) Else run.AppendChild(New W.Break())
                Else
                    part &= c
                End If
            Next
            If part <> "" Then run.AppendChild(New W.Text(part) With {.Space = SpaceProcessingModeValues.Preserve})
            Return run
        End Function
    End Class

    Public Class CharacterFormat
        Public Property FontName As String
        Public Property FontSize As Single
    End Class

    Public Class ParagraphStyle
        Public Property Name As String
        Public ReadOnly Property CharacterFormat As New CharacterFormat()

        Public Sub New(doc As Document)
        End Sub
    End Class

    ''' <summary>
    ''' Finds bookmarks by name (ignoring case) in the document as it is when used, so a navigator
    ''' made before the document is loaded works on what is loaded later.
    ''' </summary>
    Public Class BookmarksNavigator
        Private ReadOnly _doc As Document
        Private _start As W.BookmarkStart

        Public Sub New(doc As Document)
            _doc = doc
        End Sub

        Public Sub MoveToBookmark(bookmarkName As String)
            _start = _doc.Body.Descendants(Of W.BookmarkStart)().FirstOrDefault(Function(b) String.Equals(b.Name, bookmarkName, StringComparison.OrdinalIgnoreCase))
            If _start Is Nothing Then Throw New InvalidOperationException("Bookmark '" & bookmarkName & "' not found.")
        End Sub

        ''' <summary>Puts the text in place of what the current bookmark holds; saveFormatting keeps the old text's run format.</summary>
        Public Sub ReplaceBookmarkContent(text As String, saveFormatting As Boolean)
            Dim bs As W.BookmarkStart = _start
            Dim be As W.BookmarkEnd = _doc.Body.Descendants(Of W.BookmarkEnd)().FirstOrDefault(Function(e) e.Id = bs.Id)
            Dim props As W.RunProperties = Nothing
            Dim firstRun As W.Run = If(bs.NextSibling(Of W.Run)(), bs.PreviousSibling(Of W.Run)())
            If saveFormatting AndAlso firstRun IsNot Nothing Then props = firstRun.RunProperties
            If props IsNot Nothing Then props = CType(props.CloneNode(True), W.RunProperties)
            ' Removes everything between start and end, also when they are in different paragraphs.
            Dim n As OpenXmlElement = bs.NextSibling()
            While n IsNot Nothing AndAlso n IsNot be AndAlso Not n.Descendants().Contains(be)
                Dim nxt As OpenXmlElement = n.NextSibling()
                n.Remove()
                n = nxt
            End While
            If be IsNot Nothing AndAlso be.Parent IsNot bs.Parent Then
                Dim top As OpenXmlElement = TopBlock(bs).NextSibling()
                While top IsNot Nothing AndAlso top IsNot be AndAlso Not top.Descendants().Contains(be)
                    Dim nxt As OpenXmlElement = top.NextSibling()
                    top.Remove()
                    top = nxt
                End While
                While Not TypeOf be.Parent Is W.Body AndAlso be.PreviousSibling() IsNot Nothing AndAlso Not TypeOf be.PreviousSibling() Is W.ParagraphProperties
                    be.PreviousSibling().Remove()
                End While
            End If
            Dim run As W.Run = Paragraph.TextRun(text, props)
            If TypeOf bs.Parent Is W.Paragraph Then
                bs.InsertAfterSelf(run)
            Else
                bs.InsertAfterSelf(New W.Paragraph(run))
            End If
        End Sub

        Private Function TopBlock(e As OpenXmlElement) As OpenXmlElement
            While e.Parent IsNot Nothing AndAlso Not TypeOf e.Parent Is W.Body
                e = e.Parent
            End While
            Return e
        End Function
    End Class

End Namespace
