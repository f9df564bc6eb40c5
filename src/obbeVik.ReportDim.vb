' Turns rows of the dimensioning results list into a Word report and queues it as a numbered
' output file for printing. The handler stops once eight documents are queued. It rounds the
' height down to the step of the geometry read from the first row, and reads localized geometry
' and fin-type labels. It then loads the template for the calculation type in CalcTypeDim,
' translates its headings from a second language file, fills its bookmarks with form values and
' tab-separated list rows, and can append a legend. The file is saved as the first free
' outputDimN.docx, and NrDocToPrintDim and the status label take that N. Option Compare Text makes
' the string tests in the Select Case blocks ignore letter case, so "evap" matches "EVAP".
Option Compare Text
Option Strict Off
Option Explicit On

Imports Spire.Doc.Documents
Imports Spire.Doc

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs at least one row in lswDim, since the geometry comes from row 0, and numeric text in
    ''' txtHDim for the rounding step. Besides writing the file, it overwrites txtHDim with the
    ''' rounded height and leaves every row selected when none was.
    ''' </summary>
    Private Sub cmdSendToPrinterDim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendToPrinterDim.Click
        Dim App As New Spire.Doc.Document
        Dim pn As Spire.Doc.Documents.BookmarksNavigator = New BookmarksNavigator(App)
        Dim sTableData As String = Nothing
        Dim sTesttmp As String = ""
        Dim FinTipoDim As String = ""
        Dim okDim As Integer = 0
        Dim sTESTATA, sTESTATA1, sTESTATA2, sTESTATA3, sTESTATA4, sTESTATA5, sTESTATA6, sTESTATA7, sTESTATA8, sTESTATA9, sTESTATA10, sTESTATA11, sTESTATA12, sTESTATA13, sTESTATA14, sTESTATA15, sTESTATA16, sTESTATA17, sTESTATA18, sTESTATA19, sTESTATA20, sTESTATA21, sTESTATA22, sTESTATA23, sTESTATA24, sTESTATA25, sTESTATA26 As String

        Dim indx As Integer
        ' NrDocToPrintDim holds the number of the last saved outputDim file, so once that number
        ' reaches 8 no further report is built. The message follows the interface language in
        ' tsddbLanguage.Tag; a tag outside the four cases shows nothing but still exits.
        If NrDocToPrintDim >= 8 Then
            Select Case tsddbLanguage.Tag
                Case Is = "IT" : MsgBox("Raggiunto numero massimo di calcoli accodabili!", MsgBoxStyle.Information)
                Case Is = "DE" : MsgBox("Maximale Anzahl von Warteschlangenberechnungen erreicht!", MsgBoxStyle.Information)
                Case Is = "FR" : MsgBox("Nombre maximum de calculs de mise en file d'attente atteint!", MsgBoxStyle.Information)
                Case Is = "UK" : MsgBox("Maximum number of queuing calculations reached!", MsgBoxStyle.Information)
            End Select
            Exit Sub
        End If
        ' The geometry code is the first five characters of column 1 of the first row, trimmed, so
        ' a four-character code followed by a space becomes "0517" while "0517R" keeps its suffix.
        ' One geometry is thus taken for every row of the report.
        GeomDim = Trim(Microsoft.VisualBasic.Left(lswDim.Items(0).SubItems(1).Text, 5))
        Select Case GeomDim
            ' Each case rounds the height down to a multiple of the geometry's step: with step 20,
            ' 1030 gives Int(51.5) = 51, so 1020; with step 25 it gives Int(41.2) = 41, so 1025. A
            ' geometry not listed leaves the height untouched.
            Case "0517", "0517R" : txtHDim.Text = Int(txtHDim.Text / 20) * 20
            Case "0722", "0722R" : txtHDim.Text = Int(txtHDim.Text / 25) * 25
            Case "0822", "0822R" : txtHDim.Text = Int(txtHDim.Text / 25) * 25
            Case "2512", "2512R" : txtHDim.Text = Int(txtHDim.Text / 25) * 25
            Case "2522", "2522R" : txtHDim.Text = Int(txtHDim.Text / 25) * 25
            Case "2525", "2525R" : txtHDim.Text = Int(txtHDim.Text / 25) * 25
            Case "1026", "1026R" : txtHDim.Text = Int(txtHDim.Text / 30) * 30
            Case "1226", "1226R" : txtHDim.Text = Int(txtHDim.Text / 30) * 30
            Case "1235", "1235R", "1235S" : txtHDim.Text = Int(txtHDim.Text / 40) * 40
        End Select


        ' Taken after the rounding, so A1Dim follows the rounded height divided by 1000; 1020
        ' gives 1.02. Val reads only the leading number of the text.
        A1Dim = Val(txtHDim.Text) / 1000
        ' The report-language file is the one the verification report reads: a heading line,
        ' skipped here, then 19 geometry labels in the order of the geometry Select below and 8
        ' fin type labels. With fewer lines, LineInput fails at end of file.
        FileOpen(2, main.Path + "\" + cboPrintLanguage.Tag + "_PRINT.LNG", OpenMode.Input)
        ' File number 2 is reused for the heading files further down, so it has to be closed
        ' before a template branch opens it again. Each LineInput consumes the next line, so the
        ' order of these assignments is the order of the lines in the file.
        LineInput(2) : sTESTATA = LineInput(2)
        sTESTATA1 = LineInput(2)
        sTESTATA2 = LineInput(2)
        sTESTATA3 = LineInput(2)
        sTESTATA4 = LineInput(2)
        sTESTATA5 = LineInput(2)
        sTESTATA6 = LineInput(2)
        sTESTATA7 = LineInput(2)
        sTESTATA8 = LineInput(2)
        sTESTATA9 = LineInput(2)
        sTESTATA10 = LineInput(2)
        sTESTATA11 = LineInput(2)
        sTESTATA12 = LineInput(2)
        sTESTATA13 = LineInput(2)
        sTESTATA14 = LineInput(2)
        sTESTATA15 = LineInput(2)
        sTESTATA16 = LineInput(2)
        sTESTATA17 = LineInput(2)
        sTESTATA18 = LineInput(2)
        sTESTATA19 = LineInput(2)
        sTESTATA20 = LineInput(2)
        sTESTATA21 = LineInput(2)
        sTESTATA22 = LineInput(2)
        sTESTATA23 = LineInput(2)
        sTESTATA24 = LineInput(2)
        sTESTATA25 = LineInput(2)
        sTESTATA26 = LineInput(2)
        FileClose(2)

        ' The label is picked by its position in the file; a code outside these nineteen leaves
        ' sTesttmp empty, and the GEOMETRY bookmark then receives an empty string.
        Select Case GeomDim
            Case "0517" : sTesttmp = sTESTATA
            Case "0517R" : sTesttmp = sTESTATA1
            Case "0722" : sTesttmp = sTESTATA2
            Case "0722R" : sTesttmp = sTESTATA3
            Case "0822" : sTesttmp = sTESTATA4
            Case "0822R" : sTesttmp = sTESTATA5
            Case "2512" : sTesttmp = sTESTATA6
            Case "2512R" : sTesttmp = sTESTATA7
            Case "2522" : sTesttmp = sTESTATA8
            Case "2522R" : sTesttmp = sTESTATA9
            Case "2525" : sTesttmp = sTESTATA10
            Case "2525R" : sTesttmp = sTESTATA11
            Case "1026" : sTesttmp = sTESTATA12
            Case "1026R" : sTesttmp = sTESTATA13
            Case "1226" : sTesttmp = sTESTATA14
            Case "1226R" : sTesttmp = sTESTATA15
            Case "1235" : sTesttmp = sTESTATA16
            Case "1235R" : sTesttmp = sTESTATA17
            Case "1235S" : sTesttmp = sTESTATA18
        End Select


        ' FinsDim is not set in this method; a letter outside these eight leaves FinTipoDim empty.
        Select Case FinsDim
            Case "A" : FinTipoDim = sTESTATA19
            Case "C" : FinTipoDim = sTESTATA20
            Case "G" : FinTipoDim = sTESTATA21
            Case "I" : FinTipoDim = sTESTATA22
            Case "K" : FinTipoDim = sTESTATA23
            Case "P" : FinTipoDim = sTESTATA24
            Case "S" : FinTipoDim = sTESTATA25
            Case "T" : FinTipoDim = sTESTATA26
        End Select
        ' Only these four calculation types load a template. In each branch the heading file's
        ' lines must come in the same order as the Replace calls, since each call consumes the
        ' next line. Headings are replaced before the bookmarks are filled, so a customer or
        ' project text containing a word such as "Project" is not translated.
        Select Case CalcTypeDim
            Case "EVAP"
                App.LoadFromFile(main.Path & "\" & "EVAP_DATA_TO_COPY_DIM.docx")
                FileOpen(2, main.Path + "\" + cboPrintLanguage.Tag + "_EVAP_HEAD_REPLACE_DIM.LNG", OpenMode.Input)
                ' Case-insensitive, whole-word replacement of the template's English heading by
                ' the next line of the heading file.
                App.Replace("DIMENSIONING EVAPORATOR", LineInput(2), False, True)
                App.Replace("Project", LineInput(2), False, True)
                App.Replace("Customer", LineInput(2), False, True)
                App.Replace("Reference", LineInput(2), False, True)
                App.Replace("Geometry", LineInput(2), False, True)
                App.Replace("Fin type", LineInput(2), False, True)
                App.Replace("Finned HxL (mm)", LineInput(2), False, True)
                App.Replace("Altitude o.s.l. (m)", LineInput(2), False, True)
                App.Replace("Refrigerant", LineInput(2), False, True)
                FileClose(2)
                ' The REFERENCE bookmark gets the project text box. The True argument keeps the
                ' bookmark's formatting for the new text.
                pn.MoveToBookmark("CUSTOMER") : pn.ReplaceBookmarkContent(txtCustomer.Text, True)
                pn.MoveToBookmark("REFERENCE") : pn.ReplaceBookmarkContent(txtProject.Text, True)
                pn.MoveToBookmark("GEOMETRY") : pn.ReplaceBookmarkContent(sTesttmp, True)
                pn.MoveToBookmark("FINTYPE") : pn.ReplaceBookmarkContent(FinTipoDim, True)
                ' Uses the height after rounding, so the report shows the rounded value rather
                ' than what was typed.
                pn.MoveToBookmark("HxL") : pn.ReplaceBookmarkContent(txtHDim.Text & "x" & txtLDim.Text, True)
                ' Format with "0" prints the altitude as a whole number, so 250.6 prints as 251;
                ' text with no leading number prints 0.
                pn.MoveToBookmark("HSLM") : pn.ReplaceBookmarkContent(Format(Val(txtAltitudeDim.Text), "0"), True)
                pn.MoveToBookmark("REFRIGERANT") : pn.ReplaceBookmarkContent(cboRefrDim.Text, True)
            ' Same steps as the evaporator branch; only the template, the heading file and the
            ' refrigerant combo box differ.
            Case "COND"
                App.LoadFromFile(main.Path & "\" & "COND_DATA_TO_COPY_DIM.docx")
                FileOpen(2, main.Path + "\" + cboPrintLanguage.Tag + "_COND_HEAD_REPLACE_DIM.LNG", OpenMode.Input)
                App.Replace("DIMENSIONING CONDENSER", LineInput(2), False, True)
                App.Replace("Project", LineInput(2), False, True)
                App.Replace("Customer", LineInput(2), False, True)
                App.Replace("Reference", LineInput(2), False, True)
                App.Replace("Geometry", LineInput(2), False, True)
                App.Replace("Fin type", LineInput(2), False, True)
                App.Replace("Finned HxL (mm)", LineInput(2), False, True)
                App.Replace("Altitude o.s.l. (m)", LineInput(2), False, True)
                App.Replace("Refrigerant", LineInput(2), False, True)
                FileClose(2)
                pn.MoveToBookmark("CUSTOMER") : pn.ReplaceBookmarkContent(txtCustomer.Text, True)
                pn.MoveToBookmark("REFERENCE") : pn.ReplaceBookmarkContent(txtProject.Text, True)
                pn.MoveToBookmark("GEOMETRY") : pn.ReplaceBookmarkContent(sTesttmp, True)
                pn.MoveToBookmark("FINTYPE") : pn.ReplaceBookmarkContent(FinTipoDim, True)
                pn.MoveToBookmark("HxL") : pn.ReplaceBookmarkContent(txtHDim.Text & "x" & txtLDim.Text, True)
                pn.MoveToBookmark("HSLM") : pn.ReplaceBookmarkContent(Format(Val(txtAltitudeDim.Text), "0"), True)
                pn.MoveToBookmark("REFRIGERANT") : pn.ReplaceBookmarkContent(cboRefrCondDim.Text, True)
            ' Heating and cooling templates carry a glycol percentage in place of a refrigerant,
            ' so the last heading and bookmark differ from the two refrigerant branches.
            Case "HEAT"
                App.LoadFromFile(main.Path & "\" & "HEAT_DATA_TO_COPY_DIM.docx")
                FileOpen(2, main.Path + "\" + cboPrintLanguage.Tag + "_HEAT_HEAD_REPLACE_DIM.LNG", OpenMode.Input)
                App.Replace("DIMENSIONING HEATING", LineInput(2), False, True)
                App.Replace("Project", LineInput(2), False, True)
                App.Replace("Customer", LineInput(2), False, True)
                App.Replace("Reference", LineInput(2), False, True)
                App.Replace("Geometry", LineInput(2), False, True)
                App.Replace("Fin type", LineInput(2), False, True)
                App.Replace("Finned HxL (mm)", LineInput(2), False, True)
                App.Replace("Altitude o.s.l. (m)", LineInput(2), False, True)
                App.Replace("Glycol (%)", LineInput(2), False, True)
                FileClose(2)
                pn.MoveToBookmark("CUSTOMER") : pn.ReplaceBookmarkContent(txtCustomer.Text, True)
                pn.MoveToBookmark("REFERENCE") : pn.ReplaceBookmarkContent(txtProject.Text, True)
                pn.MoveToBookmark("GEOMETRY") : pn.ReplaceBookmarkContent(sTesttmp, True)
                pn.MoveToBookmark("FINTYPE") : pn.ReplaceBookmarkContent(FinTipoDim, True)
                pn.MoveToBookmark("HxL") : pn.ReplaceBookmarkContent(txtHDim.Text & "x" & txtLDim.Text, True)
                pn.MoveToBookmark("HSLM") : pn.ReplaceBookmarkContent(Format(Val(txtAltitudeDim.Text), "0"), True)
                pn.MoveToBookmark("GLYCOL") : pn.ReplaceBookmarkContent(Format(Val(txtGliDim.Text), "0"), True)
            Case "COOL"
                App.LoadFromFile(main.Path & "\" & "COOL_DATA_TO_COPY_DIM.docx")
                FileOpen(2, main.Path + "\" + cboPrintLanguage.Tag + "_COOL_HEAD_REPLACE_DIM.LNG", OpenMode.Input)
                App.Replace("DIMENSIONING COOLING", LineInput(2), False, True)
                App.Replace("Project", LineInput(2), False, True)
                App.Replace("Customer", LineInput(2), False, True)
                App.Replace("Reference", LineInput(2), False, True)
                App.Replace("Geometry", LineInput(2), False, True)
                App.Replace("Fin type", LineInput(2), False, True)
                App.Replace("Finned HxL (mm)", LineInput(2), False, True)
                App.Replace("Altitude o.s.l. (m)", LineInput(2), False, True)
                App.Replace("Glycol (%)", LineInput(2), False, True)
                FileClose(2)
                pn.MoveToBookmark("CUSTOMER") : pn.ReplaceBookmarkContent(txtCustomer.Text, True)
                pn.MoveToBookmark("REFERENCE") : pn.ReplaceBookmarkContent(txtProject.Text, True)
                pn.MoveToBookmark("GEOMETRY") : pn.ReplaceBookmarkContent(sTesttmp, True)
                pn.MoveToBookmark("FINTYPE") : pn.ReplaceBookmarkContent(FinTipoDim, True)
                pn.MoveToBookmark("HxL") : pn.ReplaceBookmarkContent(txtHDim.Text & "x" & txtLDim.Text, True)
                pn.MoveToBookmark("HSLM") : pn.ReplaceBookmarkContent(Format(Val(txtAltitudeDim.Text), "0"), True)
                ' Cooling reads its glycol value from txtGliCoolDim, not from txtGliDim as heating
                ' does.
                pn.MoveToBookmark("GLYCOL") : pn.ReplaceBookmarkContent(Format(Val(txtGliCoolDim.Text), "0"), True)
        End Select


        ' okDim becomes 1 as soon as one selected row is found.
        For indx = 0 To lswDim.Items.Count - 1
            If lswDim.Items(indx).Selected = True Then
                okDim = 1
                Exit For
            End If
        Next

        ' With no selection, every row is selected so the report covers the whole list; this
        ' selection stays visible after the click.
        If okDim = 0 Then
            For indx = 0 To lswDim.Items.Count - 1
                lswDim.Items(indx).Selected = True
            Next
        End If

        ' Runs before the row data and the legend are added, so only template text changes from
        ' m3/h to kg/h; row values and legend keep their own wording.
        If cboAirFlowVelDim.SelectedIndex = 2 Then App.Replace("m3/h", "kg/h", False, True)

        ' Each selected row adds one line: it starts with a tab, separates fields with tabs and
        ' ends with Chr(13). The field order of each type must match the template's columns.
        ' sTableData starts as Nothing, which & treats as an empty string.
        For indx = 0 To lswDim.Items.Count - 1
            If lswDim.Items(indx).Selected = True Then
                Select Case CalcTypeDim
                    Case "EVAP"
                        ' Column 3 gets column 23 appended in brackets. Columns 8, 9, 12 and 13
                        ' hold pairs split at the slash: Left takes the text before it, and Mid,
                        ' 1-based against the 0-based IndexOf, starts at IndexOf + 2, just after
                        ' it. For "12.5/3.4" IndexOf is 4, giving "12.5" and "3.4". Each of these
                        ' columns must contain a slash. Column 15 contributes its text before "[".
                        sTableData = sTableData & Chr(9) & lswDim.Items(indx).SubItems(2).Text & Chr(9) & lswDim.Items(indx).SubItems(3).Text & "(" & lswDim.Items(indx).SubItems(23).Text & ")" & Chr(9) & lswDim.Items(indx).SubItems(4).Text & Chr(9) & lswDim.Items(indx).SubItems(5).Text & Chr(9) & lswDim.Items(indx).SubItems(6).Text & Chr(9) & lswDim.Items(indx).SubItems(7).Text & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(8).Text, lswDim.Items(indx).SubItems(8).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(8).Text, lswDim.Items(indx).SubItems(8).Text.IndexOf("/") + 2) & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(9).Text, lswDim.Items(indx).SubItems(9).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(9).Text, lswDim.Items(indx).SubItems(9).Text.IndexOf("/") + 2) & Chr(9) & lswDim.Items(indx).SubItems(10).Text & Chr(9) & lswDim.Items(indx).SubItems(11).Text & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(12).Text, lswDim.Items(indx).SubItems(12).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(12).Text, lswDim.Items(indx).SubItems(12).Text.IndexOf("/") + 2) & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(13).Text, lswDim.Items(indx).SubItems(13).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(13).Text, lswDim.Items(indx).SubItems(13).Text.IndexOf("/") + 2) & Chr(9) & lswDim.Items(indx).SubItems(14).Text & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(15).Text, lswDim.Items(indx).SubItems(15).Text.IndexOf("[")) & Chr(9)
                        ' Variables declared inside a Case are scoped to that Case, so the
                        ' condenser branch can declare the same names again.
                        Dim iDeltaPos, iLastPos As Integer
                        ' iDeltaPos is the 1-based position right after "[" and iLastPos is the
                        ' 0-based index of "]". For "10 [4.2%]" "[" is at index 3, so iDeltaPos is
                        ' 5 and iLastPos 8; Mid takes 3 characters from position 5, giving "4.2"
                        ' and leaving out the last character inside the brackets.
                        iDeltaPos = lswDim.Items(indx).SubItems(15).Text.IndexOf("[") + 2
                        iLastPos = lswDim.Items(indx).SubItems(15).Text.IndexOf("]")
                        sTableData = sTableData & Mid(lswDim.Items(indx).SubItems(15).Text, iDeltaPos, iLastPos - iDeltaPos) & Chr(13)
                    Case "COND"
                        ' Condenser rows keep columns 8 to 10 whole and split only 11 and 12 at
                        ' the slash; the bracket part comes from column 14 instead of 15.
                        sTableData = sTableData & Chr(9) & lswDim.Items(indx).SubItems(2).Text & Chr(9) & lswDim.Items(indx).SubItems(3).Text & "(" & lswDim.Items(indx).SubItems(23).Text & ")" & Chr(9) & lswDim.Items(indx).SubItems(4).Text & Chr(9) & lswDim.Items(indx).SubItems(5).Text & Chr(9) & lswDim.Items(indx).SubItems(6).Text & Chr(9) & lswDim.Items(indx).SubItems(7).Text & Chr(9) & lswDim.Items(indx).SubItems(8).Text & Chr(9) & lswDim.Items(indx).SubItems(9).Text & Chr(9) & lswDim.Items(indx).SubItems(10).Text & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(11).Text, lswDim.Items(indx).SubItems(11).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(11).Text, lswDim.Items(indx).SubItems(11).Text.IndexOf("/") + 2) & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(12).Text, lswDim.Items(indx).SubItems(12).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(12).Text, lswDim.Items(indx).SubItems(12).Text.IndexOf("/") + 2) & Chr(9) & lswDim.Items(indx).SubItems(13).Text & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(14).Text, lswDim.Items(indx).SubItems(14).Text.IndexOf("[")) & Chr(9)
                        Dim iDeltaPos, iLastPos As Integer
                        ' Same bracket arithmetic as the evaporator branch, applied to column 14.
                        iDeltaPos = lswDim.Items(indx).SubItems(14).Text.IndexOf("[") + 2
                        iLastPos = lswDim.Items(indx).SubItems(14).Text.IndexOf("]")
                        sTableData = sTableData & Mid(lswDim.Items(indx).SubItems(14).Text, iDeltaPos, iLastPos - iDeltaPos) & Chr(13)
                    Case "HEAT"
                        ' Heating rows are out of column order: 12 and 13 come before the split of
                        ' column 11, and the row ends with columns 14 and 28 with no bracket
                        ' parsing.
                        sTableData = sTableData & Chr(9) & lswDim.Items(indx).SubItems(2).Text & Chr(9) & lswDim.Items(indx).SubItems(3).Text & "(" & lswDim.Items(indx).SubItems(23).Text & ")" & Chr(9) & lswDim.Items(indx).SubItems(4).Text & Chr(9) & lswDim.Items(indx).SubItems(5).Text & Chr(9) & lswDim.Items(indx).SubItems(6).Text & Chr(9) & lswDim.Items(indx).SubItems(7).Text & Chr(9) & lswDim.Items(indx).SubItems(8).Text & Chr(9) & lswDim.Items(indx).SubItems(9).Text & Chr(9) & lswDim.Items(indx).SubItems(10).Text & Chr(9) & lswDim.Items(indx).SubItems(12).Text & Chr(9) & lswDim.Items(indx).SubItems(13).Text & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(11).Text, lswDim.Items(indx).SubItems(11).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(11).Text, lswDim.Items(indx).SubItems(11).Text.IndexOf("/") + 2) & Chr(9) & lswDim.Items(indx).SubItems(14).Text & Chr(9) & lswDim.Items(indx).SubItems(28).Text & Chr(13)
                    Case "COOL"
                        ' Cooling rows split 8 and 9, place 13 and 14 before the split of 12, and
                        ' end with columns 15 and 28.
                        sTableData = sTableData & Chr(9) & lswDim.Items(indx).SubItems(2).Text & Chr(9) & lswDim.Items(indx).SubItems(3).Text & "(" & lswDim.Items(indx).SubItems(23).Text & ")" & Chr(9) & lswDim.Items(indx).SubItems(4).Text & Chr(9) & lswDim.Items(indx).SubItems(5).Text & Chr(9) & lswDim.Items(indx).SubItems(6).Text & Chr(9) & lswDim.Items(indx).SubItems(7).Text & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(8).Text, lswDim.Items(indx).SubItems(8).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(8).Text, lswDim.Items(indx).SubItems(8).Text.IndexOf("/") + 2) & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(9).Text, lswDim.Items(indx).SubItems(9).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(9).Text, lswDim.Items(indx).SubItems(9).Text.IndexOf("/") + 2) & Chr(9) & lswDim.Items(indx).SubItems(10).Text & Chr(9) & lswDim.Items(indx).SubItems(11).Text & Chr(9) & lswDim.Items(indx).SubItems(13).Text & Chr(9) & lswDim.Items(indx).SubItems(14).Text & Chr(9) & Microsoft.VisualBasic.Left(lswDim.Items(indx).SubItems(12).Text, lswDim.Items(indx).SubItems(12).Text.IndexOf("/")) & Chr(9) & Mid(lswDim.Items(indx).SubItems(12).Text, lswDim.Items(indx).SubItems(12).Text.IndexOf("/") + 2) & Chr(9) & lswDim.Items(indx).SubItems(15).Text & Chr(9) & lswDim.Items(indx).SubItems(28).Text & Chr(13)
                End Select
            End If
        Next

        ' The whole text goes into the DATA bookmark at once. Because an empty selection was
        ' widened to the whole list and row 0 must exist, at least one row is always written.
        pn.MoveToBookmark("DATA") : pn.ReplaceBookmarkContent(sTableData, True)
        ' pl1 is created even when no legend is wanted; it then stays unloaded.
        Dim pl1 As New Spire.Doc.Document
        ' The legend file is chosen by calculation type and by the report language in
        ' cboPrintLanguage.Tag, which can differ from the interface language used for the
        ' messages. A language tag outside the four loads no legend file.
        If tsmSetupPrintLegend.Checked Then

            Select Case CalcTypeDim
                Case "EVAP"
                    Select Case cboPrintLanguage.Tag
                        Case Is = "IT" : pl1.LoadFromFile(main.Path & "\" & "IT_EVAP_LEGEND_DIM.docx")
                        Case Is = "DE" : pl1.LoadFromFile(main.Path & "\" & "DE_EVAP_LEGEND_DIM.docx")
                        Case Is = "FR" : pl1.LoadFromFile(main.Path & "\" & "FR_EVAP_LEGEND_DIM.docx")
                        Case Is = "UK" : pl1.LoadFromFile(main.Path & "\" & "UK_EVAP_LEGEND_DIM.docx")
                    End Select
                Case "COND"
                    Select Case cboPrintLanguage.Tag
                        Case Is = "IT" : pl1.LoadFromFile(main.Path & "\" & "IT_COND_LEGEND_DIM.docx")
                        Case Is = "DE" : pl1.LoadFromFile(main.Path & "\" & "DE_COND_LEGEND_DIM.docx")
                        Case Is = "FR" : pl1.LoadFromFile(main.Path & "\" & "FR_COND_LEGEND_DIM.docx")
                        Case Is = "UK" : pl1.LoadFromFile(main.Path & "\" & "UK_COND_LEGEND_DIM.docx")
                    End Select
                Case "HEAT"
                    Select Case cboPrintLanguage.Tag
                        Case Is = "IT" : pl1.LoadFromFile(main.Path & "\" & "IT_HEAT_LEGEND_DIM.docx")
                        Case Is = "DE" : pl1.LoadFromFile(main.Path & "\" & "DE_HEAT_LEGEND_DIM.docx")
                        Case Is = "FR" : pl1.LoadFromFile(main.Path & "\" & "FR_HEAT_LEGEND_DIM.docx")
                        Case Is = "UK" : pl1.LoadFromFile(main.Path & "\" & "UK_HEAT_LEGEND_DIM.docx")
                    End Select
                Case "COOL"
                    Select Case cboPrintLanguage.Tag
                        Case Is = "IT" : pl1.LoadFromFile(main.Path & "\" & "IT_COOL_LEGEND_DIM.docx")
                        Case Is = "DE" : pl1.LoadFromFile(main.Path & "\" & "DE_COOL_LEGEND_DIM.docx")
                        Case Is = "FR" : pl1.LoadFromFile(main.Path & "\" & "FR_COOL_LEGEND_DIM.docx")
                        Case Is = "UK" : pl1.LoadFromFile(main.Path & "\" & "UK_COOL_LEGEND_DIM.docx")
                    End Select
            End Select
            ' Only the body objects of each legend section are copied, appended after the report's
            ' own content in its first section; legend headers, footers and page settings are not
            ' carried over. Clone gives the report its own copy and leaves pl1 unchanged.
            For Each sec As Section In pl1.Sections
                For Each obj As DocumentObject In sec.Body.ChildObjects
                    App.Sections(0).Body.ChildObjects.Add(obj.Clone())
                Next
            Next

        End If


        Dim i As Integer = 1
        'verifica esistenza file di output
tryagainDim:
        ' The GoTo loop probes outputDim1, outputDim2 and so on until a name is free; with
        ' outputDim1 and outputDim2 present, i ends at 3. It stops at the first gap, so with only
        ' outputDim1 and outputDim3 present the new file is outputDim2.
        If My.Computer.FileSystem.FileExists(main.Path & "\" & "outputDim" & Format(i, "0") & ".docx") Then
            i = i + 1 : GoTo tryagainDim
        End If
        ' Saved in Docx format in the program folder under the free name.
        App.SaveToFile(main.Path & "\" & "outputDim" & Format(i, "0") & ".docx", FileFormat.Docx)
        ' The queue count is the number of the file just saved, not a count of files, and is what
        ' the check against 8 at the top reads.
        NrDocToPrintDim = i
        Select Case tsddbLanguage.Tag
            ' Str puts a leading space before a positive number, so i = 3 shows "Dimens. to print:
            ' 3".
            Case Is = "IT" : tslCalculationToPrintDim.Text = "Dimens. da stampare:" & Str(i)
            Case Is = "DE" : tslCalculationToPrintDim.Text = "Dimens. zu drucken:" & Str(i)
            Case Is = "FR" : tslCalculationToPrintDim.Text = "Dimens. à emprimer:" & Str(i)
            Case Is = "UK" : tslCalculationToPrintDim.Text = "Dimens. to print:" & Str(i)
        End Select
    End Sub

End Class
