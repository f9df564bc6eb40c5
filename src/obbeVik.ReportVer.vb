' Builds one printable verification report per click. It loads the Word template for the current
' calculation type (EVAP, COND, HEAT or COOL), rewrites the template's heading labels in the print
' language, fills named bookmarks from form fields, and writes the selected result rows as
' tab-separated lines into the DATA bookmark. When the legend option is ticked, it copies the body
' of a language-specific legend document onto the end. It then saves the report as the first free
' outputN.docx in Path. The shared counter NrDocToPrintVer is set to N after each save and checked
' on entry, so no report is built once it reaches 8. Option Compare Text makes every string Select
' Case here match regardless of letter case, so "0517r" selects the same geometry text as "0517R".
Option Compare Text

Imports System.ComponentModel
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields

Partial Public Class obbeVik
    Inherits Form

    ''' <summary>
    ''' The steps must run in this order. Labels are translated before bookmarks are filled, so
    ''' translated text is never applied to user data. The m3/h swap runs before DATA and the legend
    ''' are added, so neither the row values nor the legend text are changed by it.
    ''' </summary>
    Private Sub cmdSendToPrinter_Click(sender As Object, e As EventArgs) Handles cmdSendToPrinter.Click

        ' document1 is the report being built, and bmNav is bound to this same Document instance.
        ' LoadFromFile later fills that instance in place, and every bookmark move and replacement
        ' below acts on the loaded template.
        Dim document1 As New Document()
        Dim bmNav As New BookmarksNavigator(document1)

        Dim InitialVerification, GeomInWords, VerificationInEnglish As String
        ' SelItemFlag starts at 0 as an Integer and becomes 1 only when a selected row is found.
        ' DataToPrint starts as Nothing, which string concatenation treats as an empty string.
        Dim SelItemFlag, j As Integer
        Dim DataToPrint As String = Nothing
        ' Both strings start empty, so a Geom or Fins value that matches no case below leaves the
        ' GEOMETRY or FINTYPE bookmark blank.
        GeomInWords = ""
        VerificationInEnglish = ""

        ' There is one variable per line of the print-language file: 19 geometry descriptions and
        ' 8 fin descriptions. Each is filled in the fixed order read below.
        Dim xGeom0517, xGeom0517R, xGeom0722, xGeom0722R, xGeom0822, xGeom0822R, xGeom2512, xGeom2512R, xGeom2522, xGeom2522R, xGeom2525, xGeom2525R, xGeom1026, xGeom1026R, xGeom1226, xGeom1226R, xGeom1235, xGeom1235R, xGeom1235S As String
        Dim xFinsA, xFinsC, xFinsG, xFinsI, xFinsK, xFinsP, xFinsS, xFinsT As String

        '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
        '\\\\\\\ PREPARE THE FIRST PART OF TEXT: HEADING INFORMATION AND SELECTION CHECK ////////// 
        '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\

        If NrDocToPrintVer >= 8 Then
            ' The limit message follows the interface language (tsddbLanguage), not the print
            ' language. A tag outside the four cases shows no message, and no report is built
            ' either way.
            Select Case tsddbLanguage.Tag
                Case "IT"
                    MsgBox("Raggiunto numero massimo di calcoli accodabili!", MsgBoxStyle.Information)
                Case "DE"
                    MsgBox("Maximale Anzahl von Warteschlangenberechnungen erreicht!", MsgBoxStyle.Information)
                Case "FR"
                    MsgBox("Nombre maximum de calculs de mise en file d'attente atteint!", MsgBoxStyle.Information)
                Case "UK"
                    MsgBox("Maximum number of queuing calculations reached!", MsgBoxStyle.Information)
            End Select
        Else
            ' File number 2 is reused for every language file in this method, so each file must be
            ' closed before the next FileOpen on that number. LineInput takes exactly 28 lines
            ' strictly in order: the first into InitialVerification, then 19 geometry texts, then
            ' 8 fin texts. Inserting or removing a line shifts the meaning of every later one, and
            ' a shorter file makes LineInput raise an EndOfStreamException.
            FileOpen(2, Path + "\" + cboPrintLanguage.Tag + "_PRINT.LNG", OpenMode.Input)
            InitialVerification = LineInput(2)
            xGeom0517 = LineInput(2)
            xGeom0517R = LineInput(2)
            xGeom0722 = LineInput(2)
            xGeom0722R = LineInput(2)
            xGeom0822 = LineInput(2)
            xGeom0822R = LineInput(2)
            xGeom2512 = LineInput(2)
            xGeom2512R = LineInput(2)
            xGeom2522 = LineInput(2)
            xGeom2522R = LineInput(2)
            xGeom2525 = LineInput(2)
            xGeom2525R = LineInput(2)
            xGeom1026 = LineInput(2)
            xGeom1026R = LineInput(2)
            xGeom1226 = LineInput(2)
            xGeom1226R = LineInput(2)
            xGeom1235 = LineInput(2)
            xGeom1235R = LineInput(2)
            xGeom1235S = LineInput(2)
            xFinsA = LineInput(2)
            xFinsC = LineInput(2)
            xFinsG = LineInput(2)
            xFinsI = LineInput(2)
            xFinsK = LineInput(2)
            xFinsP = LineInput(2)
            xFinsS = LineInput(2)
            xFinsT = LineInput(2)
            FileClose(2)

            'CHECK VERIFICATION STRING SELECTION
            Select Case Geom
                ' Each geometry code, including its R or S suffix, has its own line in the
                ' language file; the suffixed and plain codes are not interchangeable.
                Case "0517"
                    GeomInWords = xGeom0517
                Case "0517R"
                    GeomInWords = xGeom0517R
                Case "0722"
                    GeomInWords = xGeom0722
                Case "0722R"
                    GeomInWords = xGeom0722R
                Case "0822"
                    GeomInWords = xGeom0822
                Case "0822R"
                    GeomInWords = xGeom0822R
                Case "2512"
                    GeomInWords = xGeom2512
                Case "2512R"
                    GeomInWords = xGeom2512R
                Case "2522"
                    GeomInWords = xGeom2522
                Case "2522R"
                    GeomInWords = xGeom2522R
                Case "2525"
                    GeomInWords = xGeom2525
                Case "2525R"
                    GeomInWords = xGeom2525R
                Case "1026"
                    GeomInWords = xGeom1026
                Case "1026R"
                    GeomInWords = xGeom1026R
                Case "1226"
                    GeomInWords = xGeom1226
                Case "1226R"
                    GeomInWords = xGeom1226R
                Case "1235"
                    GeomInWords = xGeom1235
                Case "1235R"
                    GeomInWords = xGeom1235R
                Case "1235S"
                    GeomInWords = xGeom1235S
            End Select
            ' The fin letter picks one of the eight fin texts read above, and that text is printed
            ' in the FINTYPE bookmark.
            Select Case Fins
                Case "A"
                    VerificationInEnglish = xFinsA
                Case "C"
                    VerificationInEnglish = xFinsC
                Case "G"
                    VerificationInEnglish = xFinsG
                Case "I"
                    VerificationInEnglish = xFinsI
                Case "K"
                    VerificationInEnglish = xFinsK
                Case "P"
                    VerificationInEnglish = xFinsP
                Case "S"
                    VerificationInEnglish = xFinsS
                Case "T"
                    VerificationInEnglish = xFinsT
            End Select

            'EVAPORATOR++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Select Case CalcType
                ' Each calculation type loads its own template and header file. The four branches
                ' differ in the template names, the letter code in the description, the brackets
                ' around the fin thickness, and whether the refrigerant or the glycol field is
                ' filled.
                Case "EVAP"
                    'Load the file from disk.
                    document1.LoadFromFile(Path & "\EVAP_DATA_TO_COPY.docx")
                    ' This header file must supply exactly 15 lines, one per Replace call in this
                    ' order. Each Replace is case-insensitive and whole-word, and it runs over the
                    ' whole document. A translated label that itself contains a later English
                    ' label, such as Rows, would therefore be rewritten again by that later call.
                    FileOpen(2, Path + "\" + cboPrintLanguage.Tag + "_EVAP_HEAD_REPLACE.LNG", OpenMode.Input)
                    document1.Replace("VERIFY EVAPORATOR", LineInput(2), False, True)
                    document1.Replace("Project", LineInput(2), False, True)
                    document1.Replace("Customer", LineInput(2), False, True)
                    document1.Replace("Reference", LineInput(2), False, True)
                    document1.Replace("Description", LineInput(2), False, True)
                    document1.Replace("Geometry", LineInput(2), False, True)
                    document1.Replace("Fin type", LineInput(2), False, True)
                    document1.Replace("Fin spacing [thickness] (mm)", LineInput(2), False, True)
                    document1.Replace("Finned HxL (mm)", LineInput(2), False, True)
                    document1.Replace("Circuits", LineInput(2), False, True)
                    document1.Replace("Rows", LineInput(2), False, True)
                    document1.Replace("Unused tubes", LineInput(2), False, True)
                    document1.Replace("Altitude o.s.l. (m)", LineInput(2), False, True)
                    document1.Replace("Refrigerant", LineInput(2), False, True)
                    document1.Replace("VolInt", LineInput(2), False, True)
                    FileClose(2)

                    ' Every MoveToBookmark/ReplaceBookmarkContent pair relies on the template
                    ' containing a bookmark of that exact name. Passing True keeps the formatting
                    ' already applied at the bookmark.
                    bmNav.MoveToBookmark("DESCRIPTION")
                    ' The coded description is built from Geom, the type letters, Tpr1, rows, fin
                    ' spacing times ten, finned length and circuits. Each number is zero-padded by
                    ' Format with a literal trailing space, and Fins is appended with no space.
                    ' Example: Geom 2512, Tpr1 of 3, 4 rows, FinSpa 2.1, L 1200, 8 circuits and
                    ' Fins A give "2512 EXX 03 04 21 1200 08A". Val turns non-numeric text into 0,
                    ' so a blank row box prints 00.
                    bmNav.ReplaceBookmarkContent(Geom & " EXX " & Format(Tpr1, "00 ") & Format(Val(txtRow.Text), "00 ") & Format(FinSpa * 10, "00 ") & Format(Val(txtL.Text), "0000 ") & Format(Val(txtCirc.Text), "00") & Fins, True)
                    bmNav.MoveToBookmark("CUSTOMER")
                    bmNav.ReplaceBookmarkContent(txtCustomer.Text, True)
                    bmNav.MoveToBookmark("REFERENCE")
                    bmNav.ReplaceBookmarkContent(txtProject.Text, True)
                    bmNav.MoveToBookmark("GEOMETRY")
                    bmNav.ReplaceBookmarkContent(GeomInWords, True)
                    bmNav.MoveToBookmark("FINTYPE")
                    bmNav.ReplaceBookmarkContent(VerificationInEnglish, True)
                    bmNav.MoveToBookmark("FINSPACING_AND_THICKNESS")
                    ' Fin spacing prints with one decimal, followed by the thickness text exactly
                    ' as typed, inside square brackets. The other three branches use round
                    ' brackets here.
                    bmNav.ReplaceBookmarkContent(Format(FinSpa, "0.0") & " [" & txtFinThicknessVerify.Text & "]", True)
                    bmNav.MoveToBookmark("HxL")
                    ' Height and length are copied as typed, with no number formatting, so 900 and
                    ' 1200 print as 900x1200.
                    bmNav.ReplaceBookmarkContent(txtH.Text & "x" & txtL.Text, True)
                    bmNav.MoveToBookmark("ROWS")
                    ' Rows, circuits, unused tubes and altitude go through Val and then Format
                    ' "0". As a result, "4.6" prints as 5 and an empty box prints as 0.
                    bmNav.ReplaceBookmarkContent(Format(Val(txtRow.Text), "0"), True)
                    bmNav.MoveToBookmark("CIRCUITS")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtCirc.Text), "0"), True)
                    bmNav.MoveToBookmark("UNUSEDTUBES")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtUnusedTube.Text), "0"), True)
                    bmNav.MoveToBookmark("HSLM")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtAltitude.Text), "0"), True)
                    bmNav.MoveToBookmark("REFRIGERANT")
                    ' Evaporator reports take the refrigerant name from cboRefr; the condenser
                    ' branch reads it from cboRefrCond.
                    bmNav.ReplaceBookmarkContent(cboRefr.Text, True)
                    bmNav.MoveToBookmark("VOLINT")
                    bmNav.ReplaceBookmarkContent(lblVolInt.Text, True)

                    'CONDENSER++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                Case "COND"
                    'Load the file from disk.
                    document1.LoadFromFile(Path & "\COND_DATA_TO_COPY.docx")
                    FileOpen(2, Path + "\" + cboPrintLanguage.Tag + "_COND_HEAD_REPLACE.LNG", OpenMode.Input)
                    document1.Replace("VERIFY CONDENSER", LineInput(2), False, True)
                    document1.Replace("Project", LineInput(2), False, True)
                    document1.Replace("Customer", LineInput(2), False, True)
                    document1.Replace("Reference", LineInput(2), False, True)
                    document1.Replace("Description", LineInput(2), False, True)
                    document1.Replace("Geometry", LineInput(2), False, True)
                    document1.Replace("Fin type", LineInput(2), False, True)
                    document1.Replace("Fin spacing [thickness] (mm)", LineInput(2), False, True)
                    document1.Replace("Finned HxL (mm)", LineInput(2), False, True)
                    document1.Replace("Circuits", LineInput(2), False, True)
                    document1.Replace("Rows", LineInput(2), False, True)
                    document1.Replace("Unused tubes", LineInput(2), False, True)
                    document1.Replace("Altitude o.s.l. (m)", LineInput(2), False, True)
                    document1.Replace("Refrigerant", LineInput(2), False, True)
                    document1.Replace("VolInt", LineInput(2), False, True)
                    FileClose(2)

                    bmNav.MoveToBookmark("DESCRIPTION")
                    ' This uses the same layout as the evaporator description, with CXX in place
                    ' of EXX.
                    bmNav.ReplaceBookmarkContent(Geom & " CXX " & Format(Tpr1, "00 ") & Format(Val(txtRow.Text), "00 ") & Format(FinSpa * 10, "00 ") & Format(Val(txtL.Text), "0000 ") & Format(Val(txtCirc.Text), "00") & Fins, True)
                    bmNav.MoveToBookmark("CUSTOMER")
                    bmNav.ReplaceBookmarkContent(txtCustomer.Text, True)
                    bmNav.MoveToBookmark("REFERENCE")
                    bmNav.ReplaceBookmarkContent(txtProject.Text, True)
                    bmNav.MoveToBookmark("GEOMETRY")
                    bmNav.ReplaceBookmarkContent(GeomInWords, True)
                    bmNav.MoveToBookmark("FINTYPE")
                    bmNav.ReplaceBookmarkContent(VerificationInEnglish, True)
                    bmNav.MoveToBookmark("FINSPACING_AND_THICKNESS")
                    bmNav.ReplaceBookmarkContent(Format(FinSpa, "0.0") & " (" & txtFinThicknessVerify.Text & ")", True)
                    bmNav.MoveToBookmark("HxL")
                    bmNav.ReplaceBookmarkContent(txtH.Text & "x" & txtL.Text, True)
                    bmNav.MoveToBookmark("ROWS")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtRow.Text), "0"), True)
                    bmNav.MoveToBookmark("CIRCUITS")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtCirc.Text), "0"), True)
                    bmNav.MoveToBookmark("UNUSEDTUBES")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtUnusedTube.Text), "0"), True)
                    bmNav.MoveToBookmark("HSLM")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtAltitude.Text), "0"), True)
                    bmNav.MoveToBookmark("REFRIGERANT")
                    ' The condenser refrigerant comes from its own combo box, separate from the
                    ' evaporator one.
                    bmNav.ReplaceBookmarkContent(cboRefrCond.Text, True)
                    bmNav.MoveToBookmark("VOLINT")
                    bmNav.ReplaceBookmarkContent(lblVolInt.Text, True)

                    'HEATING PUMP
                Case "HEAT"
                    'Load the file from disk.
                    document1.LoadFromFile(Path & "\HEAT_DATA_TO_COPY.docx")
                    FileOpen(2, Path + "\" + cboPrintLanguage.Tag + "_HEAT_HEAD_REPLACE.LNG", OpenMode.Input)
                    document1.Replace("VERIFY HEATING", LineInput(2), False, True)
                    document1.Replace("Project", LineInput(2), False, True)
                    document1.Replace("Customer", LineInput(2), False, True)
                    document1.Replace("Reference", LineInput(2), False, True)
                    document1.Replace("Description", LineInput(2), False, True)
                    document1.Replace("Geometry", LineInput(2), False, True)
                    document1.Replace("Fin type", LineInput(2), False, True)
                    document1.Replace("Fin spacing [thickness] (mm)", LineInput(2), False, True)
                    document1.Replace("Finned HxL (mm)", LineInput(2), False, True)
                    document1.Replace("Circuits", LineInput(2), False, True)
                    document1.Replace("Rows", LineInput(2), False, True)
                    document1.Replace("Unused tubes", LineInput(2), False, True)
                    document1.Replace("Altitude o.s.l. (m)", LineInput(2), False, True)
                    ' The heating and cooling header files replace "Glycol (%)" in the position
                    ' where the evaporator and condenser files replace "Refrigerant". Their 14th
                    ' line must therefore be the glycol label.
                    document1.Replace("Glycol (%)", LineInput(2), False, True)
                    document1.Replace("VolInt", LineInput(2), False, True)
                    FileClose(2)

                    bmNav.MoveToBookmark("DESCRIPTION")
                    ' Heating and cooling descriptions both use the WXX letter code; otherwise the
                    ' layout matches the evaporator example.
                    bmNav.ReplaceBookmarkContent(Geom & " WXX " & Format(Tpr1, "00 ") & Format(Val(txtRow.Text), "00 ") & Format(FinSpa * 10, "00 ") & Format(Val(txtL.Text), "0000 ") & Format(Val(txtCirc.Text), "00") & Fins, True)
                    bmNav.MoveToBookmark("CUSTOMER")
                    bmNav.ReplaceBookmarkContent(txtCustomer.Text, True)
                    bmNav.MoveToBookmark("REFERENCE")
                    bmNav.ReplaceBookmarkContent(txtProject.Text, True)
                    bmNav.MoveToBookmark("GEOMETRY")
                    bmNav.ReplaceBookmarkContent(GeomInWords, True)
                    bmNav.MoveToBookmark("FINTYPE")
                    bmNav.ReplaceBookmarkContent(VerificationInEnglish, True)
                    bmNav.MoveToBookmark("FINSPACING_AND_THICKNESS")
                    bmNav.ReplaceBookmarkContent(Format(FinSpa, "0.0") & " (" & txtFinThicknessVerify.Text & ")", True)
                    bmNav.MoveToBookmark("HxL")
                    bmNav.ReplaceBookmarkContent(txtH.Text & "x" & txtL.Text, True)
                    bmNav.MoveToBookmark("ROWS")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtRow.Text), "0"), True)
                    bmNav.MoveToBookmark("CIRCUITS")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtCirc.Text), "0"), True)
                    bmNav.MoveToBookmark("UNUSEDTUBES")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtUnusedTube.Text), "0"), True)
                    bmNav.MoveToBookmark("HSLM")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtAltitude.Text), "0"), True)
                    bmNav.MoveToBookmark("GLYCOL")
                    ' The glycol percentage comes from txtGli here and from txtGliCool in the
                    ' cooling branch, rounded to a whole number by Format "0".
                    bmNav.ReplaceBookmarkContent(Format(Val(txtGli.Text), "0"), True)
                    bmNav.MoveToBookmark("VOLINT")
                    bmNav.ReplaceBookmarkContent(lblVolInt.Text, True)

                    'COOLING
                Case "COOL"
                    'Load the file from disk.
                    document1.LoadFromFile(Path & "\COOL_DATA_TO_COPY.docx")
                    FileOpen(2, Path + "\" + cboPrintLanguage.Tag + "_COOL_HEAD_REPLACE.LNG", OpenMode.Input)
                    document1.Replace("VERIFY COOLING", LineInput(2), False, True)
                    document1.Replace("Project", LineInput(2), False, True)
                    document1.Replace("Customer", LineInput(2), False, True)
                    document1.Replace("Reference", LineInput(2), False, True)
                    document1.Replace("Description", LineInput(2), False, True)
                    document1.Replace("Geometry", LineInput(2), False, True)
                    document1.Replace("Fin type", LineInput(2), False, True)
                    document1.Replace("Fin spacing [thickness] (mm)", LineInput(2), False, True)
                    document1.Replace("Finned HxL (mm)", LineInput(2), False, True)
                    document1.Replace("Circuits", LineInput(2), False, True)
                    document1.Replace("Rows", LineInput(2), False, True)
                    document1.Replace("Unused tubes", LineInput(2), False, True)
                    document1.Replace("Altitude o.s.l. (m)", LineInput(2), False, True)
                    document1.Replace("Glycol (%)", LineInput(2), False, True)
                    document1.Replace("VolInt", LineInput(2), False, True)
                    FileClose(2)

                    bmNav.MoveToBookmark("DESCRIPTION")
                    bmNav.ReplaceBookmarkContent(Geom & " WXX " & Format(Tpr1, "00 ") & Format(Val(txtRow.Text), "00 ") & Format(FinSpa * 10, "00 ") & Format(Val(txtL.Text), "0000 ") & Format(Val(txtCirc.Text), "00") & Fins, True)
                    bmNav.MoveToBookmark("CUSTOMER")
                    bmNav.ReplaceBookmarkContent(txtCustomer.Text, True)
                    bmNav.MoveToBookmark("REFERENCE")
                    bmNav.ReplaceBookmarkContent(txtProject.Text, True)
                    bmNav.MoveToBookmark("GEOMETRY")
                    bmNav.ReplaceBookmarkContent(GeomInWords, True)
                    bmNav.MoveToBookmark("FINTYPE")
                    bmNav.ReplaceBookmarkContent(VerificationInEnglish, True)
                    bmNav.MoveToBookmark("FINSPACING_AND_THICKNESS")
                    bmNav.ReplaceBookmarkContent(Format(FinSpa, "0.0") & " (" & txtFinThicknessVerify.Text & ")", True)
                    bmNav.MoveToBookmark("HxL")
                    bmNav.ReplaceBookmarkContent(txtH.Text & "x" & txtL.Text, True)
                    bmNav.MoveToBookmark("ROWS")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtRow.Text), "0"), True)
                    bmNav.MoveToBookmark("CIRCUITS")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtCirc.Text), "0"), True)
                    bmNav.MoveToBookmark("UNUSEDTUBES")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtUnusedTube.Text), "0"), True)
                    bmNav.MoveToBookmark("HSLM")
                    bmNav.ReplaceBookmarkContent(Format(Val(txtAltitude.Text), "0"), True)
                    bmNav.MoveToBookmark("GLYCOL")
                    ' The cooling report reads its glycol value from its own text box, with the
                    ' same rounding as the heating branch.
                    bmNav.ReplaceBookmarkContent(Format(Val(txtGliCool.Text), "0"), True)
                    bmNav.MoveToBookmark("VOLINT")
                    bmNav.ReplaceBookmarkContent(lblVolInt.Text, True)

            End Select

            '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            '\\\ SELECTION CHECK AND ADD OF TEXT /////// 
            '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            For j = 0 To lswVer.Items.Count - 1
                ' The scan stops at the first selected row. SelItemFlag stays 0 only when no row
                ' at all is selected.
                If lswVer.Items(j).Selected = True Then
                    SelItemFlag = 1
                    Exit For
                End If
            Next j
            ' With no selection, every row is selected in the list itself. The whole list is then
            ' printed and stays highlighted after the report is saved.
            If SelItemFlag = 0 Then
                For j = 0 To lswVer.Items.Count - 1
                    lswVer.Items(j).Selected = True
                Next j
            End If

            ' When the third airflow unit entry (index 2) is chosen, every whole-word m3/h in the
            ' template and translated labels becomes kg/h. The DATA bookmark and the legend are
            ' filled later, so they keep their own text.
            If cboAirFlowVel.SelectedIndex = 2 Then
                document1.Replace("m3/h", "kg/h", False, True)
            End If

            'RUN THE SELECTION
            For j = 0 To lswVer.Items.Count - 1
                ' Each selected row becomes one line: a leading tab, then tab-separated cells,
                ' ending in vbCr. The sub-item indices are tied to each type's list column layout.
                ' EVAP skips column 8, COND uses 1 to 10, HEAT skips 10 and ends with 23, and COOL
                ' skips 8 and 12 and ends with 25. Reordering the list columns requires changing
                ' these indices.
                If lswVer.Items(j).Selected = True Then
                    Select Case CalcType
                        Case "EVAP"
                            ' Cells holding two values as "a/b" are split into two columns.
                            ' Strings.Left keeps the IndexOf("/") characters before the slash. Mid
                            ' is 1-based and starts at IndexOf+2, just after the slash. For
                            ' "12.5/3.4", IndexOf is 4, giving "12.5" and "3.4". A split cell with
                            ' no slash makes IndexOf return -1, and Strings.Left then raises an
                            ' ArgumentException.
                            DataToPrint = DataToPrint & vbTab & lswVer.Items(j).SubItems(1).Text & vbTab & lswVer.Items(j).SubItems(2).Text & vbTab _
                            & lswVer.Items(j).SubItems(3).Text & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(4).Text, lswVer.Items(j).SubItems(4).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(4).Text, lswVer.Items(j).SubItems(4).Text.IndexOf("/") + 2) & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(5).Text, lswVer.Items(j).SubItems(5).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(5).Text, lswVer.Items(j).SubItems(5).Text.IndexOf("/") + 2) & vbTab _
                            & lswVer.Items(j).SubItems(6).Text & vbTab _
                            & lswVer.Items(j).SubItems(7).Text & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(9).Text, lswVer.Items(j).SubItems(9).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(9).Text, lswVer.Items(j).SubItems(9).Text.IndexOf("/") + 2) & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(10).Text, lswVer.Items(j).SubItems(10).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(10).Text, lswVer.Items(j).SubItems(10).Text.IndexOf("/") + 2) & vbTab _
                            & lswVer.Items(j).SubItems(11).Text & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(12).Text, lswVer.Items(j).SubItems(12).Text.IndexOf("[")) & vbTab

                            ' The last cell holds a value followed by a bracketed part. The text
                            ' before "[" was added above, and its own column ends with a tab. Mid
                            ' then takes the bracketed part, starting at IndexOf("[")+2 (the
                            ' 1-based position just after the bracket) for EndPosition -
                            ' StartPosition characters. Both "[" and "]" must be present in the
                            ' cell.
                            Dim StartPosition As Integer = lswVer.Items(j).SubItems(12).Text.IndexOf("[") + 2
                            Dim EndPosition As Integer = lswVer.Items(j).SubItems(12).Text.IndexOf("]")
                            DataToPrint = DataToPrint & Mid(lswVer.Items(j).SubItems(12).Text, StartPosition, EndPosition - StartPosition) & vbCr

                        Case "COND"
                            DataToPrint = DataToPrint & vbTab & lswVer.Items(j).SubItems(1).Text & vbTab & lswVer.Items(j).SubItems(2).Text & vbTab _
                            & lswVer.Items(j).SubItems(3).Text & vbTab & lswVer.Items(j).SubItems(4).Text & vbTab _
                            & lswVer.Items(j).SubItems(5).Text & vbTab & lswVer.Items(j).SubItems(6).Text & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(7).Text, lswVer.Items(j).SubItems(7).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(7).Text, lswVer.Items(j).SubItems(7).Text.IndexOf("/") + 2) & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(8).Text, lswVer.Items(j).SubItems(8).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(8).Text, lswVer.Items(j).SubItems(8).Text.IndexOf("/") + 2) & vbTab _
                            & lswVer.Items(j).SubItems(9).Text & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(10).Text, lswVer.Items(j).SubItems(10).Text.IndexOf("[")) & vbTab

                            ' This is the same bracket split as in the evaporator branch, applied
                            ' to column 10. The condenser row splits columns 7 and 8 on the slash.
                            Dim StartPosition As Integer = lswVer.Items(j).SubItems(10).Text.IndexOf("[") + 2
                            Dim EndPosition As Integer = lswVer.Items(j).SubItems(10).Text.IndexOf("]")
                            DataToPrint = DataToPrint & Mid(lswVer.Items(j).SubItems(10).Text, StartPosition, EndPosition - StartPosition) & vbCr
                        ' Heating rows split only column 9 on the slash and copy every other
                        ' listed cell unchanged.
                        Case "HEAT"
                            DataToPrint = DataToPrint & vbTab & lswVer.Items(j).SubItems(1).Text & vbTab & lswVer.Items(j).SubItems(2).Text & vbTab _
                            & lswVer.Items(j).SubItems(3).Text & vbTab & lswVer.Items(j).SubItems(4).Text & vbTab _
                            & lswVer.Items(j).SubItems(5).Text & vbTab & lswVer.Items(j).SubItems(6).Text & vbTab _
                            & lswVer.Items(j).SubItems(7).Text & vbTab & lswVer.Items(j).SubItems(8).Text & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(9).Text, lswVer.Items(j).SubItems(9).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(9).Text, lswVer.Items(j).SubItems(9).Text.IndexOf("/") + 2) & vbTab _
                            & lswVer.Items(j).SubItems(11).Text & vbTab _
                            & lswVer.Items(j).SubItems(23).Text & vbCr
                        ' Cooling rows split columns 4, 5 and 11 on the slash and end with column
                        ' 25 instead of a bracketed cell.
                        Case "COOL"
                            DataToPrint = DataToPrint & vbTab & lswVer.Items(j).SubItems(1).Text & vbTab & lswVer.Items(j).SubItems(2).Text & vbTab _
                            & lswVer.Items(j).SubItems(3).Text & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(4).Text, lswVer.Items(j).SubItems(4).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(4).Text, lswVer.Items(j).SubItems(4).Text.IndexOf("/") + 2) & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(5).Text, lswVer.Items(j).SubItems(5).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(5).Text, lswVer.Items(j).SubItems(5).Text.IndexOf("/") + 2) & vbTab _
                            & lswVer.Items(j).SubItems(6).Text & vbTab _
                            & lswVer.Items(j).SubItems(7).Text & vbTab _
                            & lswVer.Items(j).SubItems(9).Text & vbTab _
                            & lswVer.Items(j).SubItems(10).Text & vbTab _
                            & Strings.Left(lswVer.Items(j).SubItems(11).Text, lswVer.Items(j).SubItems(11).Text.IndexOf("/")) & vbTab _
                            & Mid(lswVer.Items(j).SubItems(11).Text, lswVer.Items(j).SubItems(11).Text.IndexOf("/") + 2) & vbTab _
                            & lswVer.Items(j).SubItems(13).Text & vbTab _
                            & lswVer.Items(j).SubItems(25).Text & vbCr
                    End Select
                End If
            Next j

            ' All rows go into the DATA bookmark in one call, replacing whatever placeholder
            ' content the template held there. The rows keep the list's top-to-bottom order.
            bmNav.MoveToBookmark("DATA")
            bmNav.ReplaceBookmarkContent(DataToPrint, True)

            '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            '\\\ ADD TABLE LEGEND /////// 
            '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\

            'ADD THE LEGEND TABLE
            Dim document2 As New Document()
            ' The legend file name combines the print-language tag and the calculation type, for
            ' example UK_COOL_LEGEND.docx. The file is only read, never saved. A tag or type
            ' outside the listed cases loads nothing into document2.
            If tsmSetupPrintLegend.Checked = True Then
                Select Case CalcType
                    Case "EVAP"
                        Select Case cboPrintLanguage.Tag
                            Case "IT"
                                document2.LoadFromFile(Path & "\IT_EVAP_LEGEND.docx")
                            Case "DE"
                                document2.LoadFromFile(Path & "\DE_EVAP_LEGEND.docx")
                            Case "FR"
                                document2.LoadFromFile(Path & "\FR_EVAP_LEGEND.docx")
                            Case "UK"
                                document2.LoadFromFile(Path & "\UK_EVAP_LEGEND.docx")
                        End Select
                    Case "COND"
                        Select Case cboPrintLanguage.Tag
                            Case "IT"
                                document2.LoadFromFile(Path & "\IT_COND_LEGEND.docx")
                            Case "DE"
                                document2.LoadFromFile(Path & "\DE_COND_LEGEND.docx")
                            Case "FR"
                                document2.LoadFromFile(Path & "\FR_COND_LEGEND.docx")
                            Case "UK"
                                document2.LoadFromFile(Path & "\UK_COND_LEGEND.docx")
                        End Select
                    Case "HEAT"
                        Select Case cboPrintLanguage.Tag
                            Case "IT"
                                document2.LoadFromFile(Path & "\IT_HEAT_LEGEND.docx")
                            Case "DE"
                                document2.LoadFromFile(Path & "\DE_HEAT_LEGEND.docx")
                            Case "FR"
                                document2.LoadFromFile(Path & "\FR_HEAT_LEGEND.docx")
                            Case "UK"
                                document2.LoadFromFile(Path & "\UK_HEAT_LEGEND.docx")
                        End Select
                    Case "COOL"
                        Select Case cboPrintLanguage.Tag
                            Case "IT"
                                document2.LoadFromFile(Path & "\IT_COOL_LEGEND.docx")
                            Case "DE"
                                document2.LoadFromFile(Path & "\DE_COOL_LEGEND.docx")
                            Case "FR"
                                document2.LoadFromFile(Path & "\FR_COOL_LEGEND.docx")
                            Case "UK"
                                document2.LoadFromFile(Path & "\UK_COOL_LEGEND.docx")
                        End Select
                End Select
                'Add the table to document1.
                For Each sect As Section In document2.Sections
                    ' Every body element of every legend section is appended, in order, to the end
                    ' of the first section of document1.
                    For Each obj As DocumentObject In sect.Body.ChildObjects
                        ' Each element is cloned before it is added, because the original objects
                        ' belong to document2's tree.
                        document1.Sections(0).Body.ChildObjects.Add(obj.Clone())
                    Next
                Next
            End If

            '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            '\\\ SAVE ON DISK AND ADD ON PRINT LIST /////// 
            '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            'Save the file to disk.
            Dim IndexPrint As Integer = 1
' The loop probes output1.docx, output2.docx and so on in Path, and stops at the first name that
' does not exist. Example: with output1 and output2 present, IndexPrint ends at 3 and the report
' is saved as output3.docx.
TestIfPresent:
            If My.Computer.FileSystem.FileExists(Path & "\output" & Format(IndexPrint, "0") & ".docx") = True Then
                IndexPrint = IndexPrint + 1
                GoTo TestIfPresent
            End If
            document1.SaveToFile(Path & "\output" & Format(IndexPrint, "0") & ".docx", FileFormat.Docx)
            ' The counter is taken from the file number rather than incremented, so it follows
            ' what is on disk. If output1 was removed while output2 remains, the next save reuses
            ' output1 and sets the counter back to 1.
            NrDocToPrintVer = IndexPrint

            ' Str puts a leading space before positive numbers, so the label reads, for example,
            ' "Verifing to print: 3". This label follows the interface language, not the print
            ' language used for the report.
            Select Case tsddbLanguage.Tag
                Case "IT"
                    tslCalculationToPrint.Text = "Verifiche da stampare:" & Str(IndexPrint)
                Case "DE"
                    tslCalculationToPrint.Text = "Nachrech. zu drucken:" & Str(IndexPrint)
                Case "FR"
                    tslCalculationToPrint.Text = "Verific. à emprimer:" & Str(IndexPrint)
                Case "UK"
                    tslCalculationToPrint.Text = "Verifing to print:" & Str(IndexPrint)
            End Select
        End If
    End Sub

End Class
