' Two click handlers each merge numbered calculation files into one Word document and open it. A
' handler loads a header template, drops its first paragraph, fills the Date and SoftwareVersion
' bookmarks, then appends the body of output1.docx, output2.docx and so on (outputDim1.docx and on
' for dimensions) until the first missing number. After a successful save and launch it deletes
' those numbered files and resets the status label and pending counter to zero. The two handlers
' differ only in file names, label and counter. Under Option Compare Text the language tag cases
' match regardless of letter case.
Option Compare Text

Imports System.Drawing.Printing


Imports Microsoft.VisualBasic.Devices

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges the pending outputDimN.docx files under the DOC_HEAD_DIM header into
    ''' DOC_PRINTED_DIM.docx.
    ''' </summary>
    Private Sub tslCalculationToPrintDim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tslCalculationToPrintDim.Click
        ' add the word document
        Dim doc As New Spire.Doc.Document(main.Path + "\DOC_HEAD_DIM.docx")
        ' Numbering of the source files starts at 1.
        Dim i As Integer
        ' Becomes True once at least one source file has been merged, which decides between saving
        ' and the "nothing to print" message.
        Dim Find As Boolean


        ' Edit Head Information
        doc.Sections(0).Paragraphs.RemoveAt(0)
        Dim Navigator As Spire.Doc.Documents.BookmarksNavigator
        Navigator = New Spire.Doc.Documents.BookmarksNavigator(doc)

        ' Edit Date
        Navigator.MoveToBookmark("Date")
        ' The date is written as two-digit day, two-digit month and four-digit year, separated by
        ' slashes.
        Navigator.ReplaceBookmarkContent(Format(Today, "dd/MM/yyyy"), False)

        ' Edit Software version
        Navigator.MoveToBookmark("SoftwareVersion")
        Navigator.ReplaceBookmarkContent(Application.ProductVersion, False)

        Find = False
        i = 1
        ' Format(i, "0") gives unpadded numbers such as 1, 2 or 10. The loop stops at the first
        ' gap, so with outputDim1 and outputDim3 present but no outputDim2, only outputDim1 is
        ' merged.
        Do While My.Computer.FileSystem.FileExists(main.Path + "\outputDim" + Format(i, "0") + ".docx")

            Dim srcDoc As New Spire.Doc.Document(main.Path + "\outputDim" + Format(i, "0") + ".docx")
            ' Each source loses its first paragraph, the same trim applied to the header template.
            srcDoc.Sections(0).Paragraphs.RemoveAt(0)

            Find = True
            For Each sourceSection As Spire.Doc.Section In srcDoc.Sections
                For Each sourceParagraph As Spire.Doc.DocumentObject In sourceSection.Body.ChildObjects
                    ' Cloned nodes are appended in order to the header's first section, so every
                    ' source section ends up flattened into that one section.
                    doc.Sections(0).Body.ChildObjects.Add(sourceParagraph.Clone())
                Next
            Next
            i = i + 1
        Loop

        If Find Then
            ' The handler is armed only here. Errors raised earlier, such as a missing template,
            ' are not routed to ErrHandler.
            On Error GoTo ErrHandler
            ' save the file
            doc.SaveToFile(main.Path + "\DOC_PRINTED_DIM.docx", Spire.Doc.FileFormat.Docx)

            ' launch word document
            OpenDocument(main.Path + "\DOC_PRINTED_DIM.docx")
        Else
            ' There is no Case Else, so a tag outside these four shows no message.
            Select Case tsddbLanguage.Tag
                Case "IT"
                    MsgBox("Nessun documento da stampare!", MsgBoxStyle.Information)
                Case "DE"
                    MsgBox("Kein Dokument zum ausdrucken!", MsgBoxStyle.Information)
                Case "FR"
                    MsgBox("Pas de documents à imprimer!", MsgBoxStyle.Information)
                Case "UK"
                    MsgBox("No documents to print!", MsgBoxStyle.Information)
            End Select
        End If
        ' rimuove i files

        i = 1
        ' This deletion runs even when nothing was merged, and it follows the same
        ' stop-at-first-gap rule as the merge loop.
        Do While My.Computer.FileSystem.FileExists(main.Path + "\outputDim" + Format(i, "0") + ".docx")
            Kill(main.Path + "\outputDim" + Format(i, "0") + ".docx")
            i = i + 1
        Loop

        Select Case tsddbLanguage.Tag
            Case "IT"
                tslCalculationToPrintDim.Text = "Dimens. da stampare: 0"
            Case "DE"
                tslCalculationToPrintDim.Text = "Dimens. zu drucken: 0"
            Case "FR"
                tslCalculationToPrintDim.Text = "Dimens. à emprimer: 0"
            Case "UK"
                tslCalculationToPrintDim.Text = "Dimens. to print: 0"
        End Select

        ' Kept in step with the label just reset to zero.
        NrDocToPrintDim = 0
        ' Leaving here keeps the success path from falling into ErrHandler.
        Exit Sub
' This is reached only from the save or launch. It skips the deletion and reset, so the source
' files and counter stay as they were for a retry.
ErrHandler:
        ' Error 57 shows a file-in-use message. Any other error in the save or launch shows
        ' its description.
        If Err.Number = 57 Then
            Select Case tsddbLanguage.Tag
                Case "IT"
                    MsgBox("File 'DOC_PRINTED_DIM.docx' già aperto!" + Chr(13) + "Per favore chiuderlo.")
                Case "DE"
                    MsgBox("Datei 'DOC_PRINTED_DIM.docx' schon geöffnet!" + Chr(13) + "Bitte schliessen.")
                Case "FR"
                    MsgBox("Fichier 'DOC_PRINTED_DIM.docx' dejà ouvert!" + Chr(13) + "S'il vous plaît fermez-le.")
                Case "UK"
                    MsgBox("File 'DOC_PRINTED_DIM.docx' already open!" + Chr(13) + "Please close it.")
            End Select
        Else
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End If
        ' Turns off the error handler before the method ends.
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Merges the pending outputN.docx files under the DOC_HEAD header into DOC_PRINTED.docx,
    ''' following the same steps and rules as the dimension handler above.
    ''' </summary>
    Private Sub tslCalculationToPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tslCalculationToPrint.Click

        ' add the word document
        Dim doc As New Spire.Doc.Document(main.Path + "\DOC_HEAD.docx")
        Dim i As Integer
        Dim Find As Boolean


        ' Edit Head Information
        doc.Sections(0).Paragraphs.RemoveAt(0)
        Dim Navigator As Spire.Doc.Documents.BookmarksNavigator
        Navigator = New Spire.Doc.Documents.BookmarksNavigator(doc)

        ' Edit Date
        Navigator.MoveToBookmark("Date")
        Navigator.ReplaceBookmarkContent(Format(Today, "dd/MM/yyyy"), False)

        ' Edit Software version
        Navigator.MoveToBookmark("SoftwareVersion")
        Navigator.ReplaceBookmarkContent(Application.ProductVersion, False)

        Find = False
        i = 1
        ' The loop stops at the first missing number. A file after a gap is neither merged here
        ' nor deleted below.
        Do While My.Computer.FileSystem.FileExists(main.Path + "\output" + Format(i, "0") + ".docx")

            Dim srcDoc As New Spire.Doc.Document(main.Path + "\output" + Format(i, "0") + ".docx")
            srcDoc.Sections(0).Paragraphs.RemoveAt(0)

            Find = True
            For Each sourceSection As Spire.Doc.Section In srcDoc.Sections
                For Each sourceParagraph As Spire.Doc.DocumentObject In sourceSection.Body.ChildObjects
                    ' Each cloned node is appended to the header's first section in file order.
                    doc.Sections(0).Body.ChildObjects.Add(sourceParagraph.Clone())
                Next
            Next
            i = i + 1
        Loop

        If Find Then
            ' Only the save and launch are covered by ErrHandler.
            On Error GoTo ErrHandler
            ' save the file
            doc.SaveToFile(main.Path + "\DOC_PRINTED.docx", Spire.Doc.FileFormat.Docx)

            ' launch word document
            OpenDocument(main.Path + "\DOC_PRINTED.docx")
        Else
            Select Case tsddbLanguage.Tag
                Case "IT"
                    MsgBox("Nessun documento da stampare!", MsgBoxStyle.Information)
                Case "DE"
                    MsgBox("Kein Dokument zum ausdrucken!", MsgBoxStyle.Information)
                Case "FR"
                    MsgBox("Pas de documents à imprimer!", MsgBoxStyle.Information)
                Case "UK"
                    MsgBox("No documents to print!", MsgBoxStyle.Information)
            End Select
        End If

        ' rimuove i files
        i = 1
        ' These deletions happen whether or not anything was merged.
        Do While My.Computer.FileSystem.FileExists(main.Path + "\output" + Format(i, "0") + ".docx")
            Kill(main.Path + "\output" + Format(i, "0") + ".docx")
            i = i + 1
        Loop

        Select Case tsddbLanguage.Tag
            Case "IT"
                tslCalculationToPrint.Text = "Verifiche da stampare: 0"
            Case "DE"
                tslCalculationToPrint.Text = "Nachrech. zu drucken: 0"
            Case "FR"
                tslCalculationToPrint.Text = "Verific. à emprimer: 0"
            Case "UK"
                tslCalculationToPrint.Text = "Verifing to print: 0"
        End Select

        ' Reset to match the zero shown on the label.
        NrDocToPrintVer = 0
        Exit Sub
ErrHandler:
        ' Same error split as the dimension handler. Reaching this point leaves the outputN files
        ' and NrDocToPrintVer untouched.
        If Err.Number = 57 Then
            Select Case tsddbLanguage.Tag
                Case "IT"
                    MsgBox("File 'DOC_PRINTED.docx' già aperto!" + Chr(13) + "Per favore chiuderlo.")
                Case "DE"
                    MsgBox("Datei 'DOC_PRINTED.docx' schon geöffnet!" + Chr(13) + "Bitte schliessen.")
                Case "FR"
                    MsgBox("Fichier 'DOC_PRINTED.docx' dejà ouvert!" + Chr(13) + "S'il vous plaît fermez-le.")
                Case "UK"
                    MsgBox("File 'DOC_PRINTED.docx' already open!" + Chr(13) + "Please close it.")
            End Select
        Else
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End If
        On Error GoTo 0

    End Sub
End Class
