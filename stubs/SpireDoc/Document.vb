' Stand-in for the commercial Spire.Doc library (no registry here serves it), written on
' DocumentFormat.OpenXml: only the types and members obbeVik calls, doing the real work on .docx
' files. A loaded file is read into memory and released at once. A document body counts as one
' section (an empty body as none); pictures and other parts are not carried across documents.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Spire.Doc

    ''' <summary>
    ''' Only Docx is defined here, while Spire.Doc's FileFormat also lists other formats such as
    ''' Doc, Rtf and Pdf.
    ''' </summary>
    Public Enum FileFormat
        Docx
    End Enum

    ''' <summary>A Word document held in memory.</summary>
    Public Class Document
        Friend Package As WordprocessingDocument

        Public Sub New()
            Package = WordprocessingDocument.Create(New MemoryStream(), WordprocessingDocumentType.Document)
            Package.AddMainDocumentPart().Document = New W.Document(New W.Body())
        End Sub

        Public Sub New(fileName As String)
            LoadFromFile(fileName)
        End Sub

        ''' <summary>Replaces the content with the file's; the file is closed again before this returns.</summary>
        Public Sub LoadFromFile(fileName As String)
            ' Only Open XML (.docx) packages can be opened here, unlike Spire.Doc, which also
            ' loads other formats such as .doc and .rtf from a file name.
            Dim bytes As Byte() = File.ReadAllBytes(fileName)
            Dim stream As New MemoryStream()
            stream.Write(bytes, 0, bytes.Length)
            If Package IsNot Nothing Then Package.Dispose()
            Package = WordprocessingDocument.Open(stream, True)
        End Sub

        Public Sub SaveToFile(fileName As String, fileFormat As FileFormat)
            Using copy As New MemoryStream()
                Package.Clone(copy).Dispose()
                File.WriteAllBytes(fileName, copy.ToArray())
            End Using
        End Sub

        Friend ReadOnly Property Body As W.Body
            Get
                Return Package.MainDocumentPart.Document.Body
            End Get
        End Property

        Public ReadOnly Property Sections As SectionCollection
            Get
                Return New SectionCollection(Me)
            End Get
        End Property

        Public ReadOnly Property Styles As StyleCollection
            Get
                Return New StyleCollection(Me)
            End Get
        End Property

        ''' <summary>Replaces every match in the body's paragraphs, also across runs; returns the number of matches.</summary>
        Public Function Replace(matchString As String, newValue As String, caseSensitive As Boolean, wholeWord As Boolean) As Integer
            Dim pattern As String = Regex.Escape(matchString)
            If wholeWord Then pattern = "(?<!\w)" & pattern & "(?!\w)"
            Dim rx As New Regex(pattern, If(caseSensitive, RegexOptions.None, RegexOptions.IgnoreCase))
            Dim count As Integer = 0
            For Each p As W.Paragraph In Body.Descendants(Of W.Paragraph)().ToList()
                Dim texts As List(Of W.Text) = p.Descendants(Of W.Text)().ToList()
                Dim found As MatchCollection = rx.Matches(String.Concat(texts.Select(Function(t) t.Text)))
                ' From the last match back, so the earlier positions stay valid.
                For k As Integer = found.Count - 1 To 0 Step -1
                    ReplaceRange(texts, found(k).Index, found(k).Length, If(newValue, ""))
                Next
                count += found.Count
            Next
            Return count
        End Function

        Private Shared Sub ReplaceRange(texts As List(Of W.Text), start As Integer, length As Integer, newValue As String)
            Dim offset As Integer = 0
            Dim placed As Boolean = False
            For Each t As W.Text In texts
                Dim s As String = t.Text
                Dim a As Integer = System.Math.Max(start - offset, 0), b As Integer = System.Math.Min(start + length - offset, s.Length)
                offset += s.Length
                If a >= b Then Continue For
                t.Text = s.Substring(0, a) & If(placed, "", newValue) & s.Substring(b)
                t.Space = SpaceProcessingModeValues.Preserve
                placed = True
            Next
        End Sub
    End Class

    Public Class SectionCollection
        Implements IEnumerable
        Private ReadOnly _list As New List(Of Section)

        Friend Sub New(doc As Document)
            If doc.Body.HasChildren Then _list.Add(New Section(doc))
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Section
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Section
        Private ReadOnly _doc As Document

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        Public ReadOnly Property Paragraphs As ParagraphCollection
            Get
                Return New ParagraphCollection(_doc)
            End Get
        End Property

        Public ReadOnly Property Body As Body
            Get
                Return New Body(_doc)
            End Get
        End Property
    End Class

    Public Class Body
        Private ReadOnly _doc As Document

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        Public ReadOnly Property ChildObjects As DocumentObjectCollection
            Get
                Return New DocumentObjectCollection(_doc)
            End Get
        End Property
    End Class

    ''' <summary>A paragraph, table or other block of a document body.</summary>
    Public Class DocumentObject
        Friend ReadOnly Element As OpenXmlElement

        Friend Sub New(element As OpenXmlElement)
            Me.Element = element
        End Sub

        Public Function Clone() As DocumentObject
            Return New DocumentObject(Element.CloneNode(True))
        End Function
    End Class

    ''' <summary>The body's blocks as they are when asked for; Add puts a block at the end.</summary>
    Public Class DocumentObjectCollection
        Implements IEnumerable
        Private ReadOnly _doc As Document

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _doc.Body.ChildElements.Where(Function(e) Not TypeOf e Is W.SectionProperties).
                Select(Function(e) If(TypeOf e Is W.Paragraph, New Documents.Paragraph(e), New DocumentObject(e))).ToList().GetEnumerator()
        End Function

        Public Sub Add(obj As DocumentObject)
            Dim body As W.Body = _doc.Body
            ' A bookmark whose name the document already has is dropped; the others get free ids.
            Dim names As New HashSet(Of String)(body.Descendants(Of W.BookmarkStart)().Select(Function(x) CStr(x.Name)), StringComparer.OrdinalIgnoreCase)
            Dim nextId As Integer = body.Descendants(Of W.BookmarkStart)().Select(Function(x) CInt(Val(x.Id))).DefaultIfEmpty(0).Max() + 1
            For Each bs As W.BookmarkStart In obj.Element.Descendants(Of W.BookmarkStart)().ToList()
                Dim be As W.BookmarkEnd = obj.Element.Descendants(Of W.BookmarkEnd)().FirstOrDefault(Function(x) x.Id = bs.Id)
                If names.Contains(bs.Name) Then
                    bs.Remove()
                    If be IsNot Nothing Then be.Remove()
                Else
                    names.Add(bs.Name)
                    If be IsNot Nothing Then be.Id = CStr(nextId)
                    bs.Id = CStr(nextId)
                    nextId += 1
                End If
            Next
            Dim sectPr As W.SectionProperties = body.GetFirstChild(Of W.SectionProperties)()
            If sectPr Is Nothing Then body.AppendChild(obj.Element) Else body.InsertBefore(obj.Element, sectPr)
        End Sub
    End Class

    Public Class ParagraphCollection
        Private ReadOnly _doc As Document

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Documents.Paragraph
            Get
                Return New Documents.Paragraph(_doc.Body.Elements(Of W.Paragraph)().ElementAt(index))
            End Get
        End Property

        Public Sub RemoveAt(index As Integer)
            _doc.Body.Elements(Of W.Paragraph)().ElementAt(index).Remove()
        End Sub
    End Class

    Public Class StyleCollection
        Private ReadOnly _doc As Document

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        ''' <summary>Adds the style as a paragraph style whose id is its name.</summary>
        Public Sub Add(style As Documents.ParagraphStyle)
            Dim part As StyleDefinitionsPart = _doc.Package.MainDocumentPart.StyleDefinitionsPart
            If part Is Nothing Then
                part = _doc.Package.MainDocumentPart.AddNewPart(Of StyleDefinitionsPart)()
                part.Styles = New W.Styles()
            End If
            Dim rp As New W.StyleRunProperties()
            If style.CharacterFormat.FontName <> "" Then rp.Append(New W.RunFonts() With {.Ascii = style.CharacterFormat.FontName, .HighAnsi = style.CharacterFormat.FontName, .ComplexScript = style.CharacterFormat.FontName})
            If style.CharacterFormat.FontSize > 0 Then rp.Append(New W.FontSize() With {.Val = CStr(CInt(style.CharacterFormat.FontSize * 2))})
            part.Styles.Append(New W.Style(New W.StyleName() With {.Val = style.Name}, rp) With {.Type = W.StyleValues.Paragraph, .StyleId = style.Name, .CustomStyle = True})
        End Sub
    End Class

End Namespace
