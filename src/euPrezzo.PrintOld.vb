Option Compare Text

Imports Spire.Doc
Imports Spire.Doc.Documents

Partial Public Class euPrezzo
    Inherits Form

    ''' <summary>
    ''' Writes the quotation datasheet as fixed-width text to OUTPUT_P_DIM.TXT under Path, then
    ''' reads that file back into the first paragraph of the Word template, saves the result as
    ''' OUTPUT_SINGLE.DOCX, opens it and closes this form. The text file is only a staging step: the
    ''' Word document is built from whatever it holds when it is reopened.
    ''' </summary>
    Private Sub cmdPrint_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '                                   1         2         3         4         5         6         7         8         9         10        11        12        13        14       15        16        17        18        19        20        21        22
        '                         1234567890123456789012345678901234567890123456789012345678901234567890123456789012345678901234567890123456789012345678901234567890123456789012345678901

        On Error Resume Next
        ' On Error Resume Next covers only the Kill below, so a missing file is skipped there.
        ' Every later failure, including file, template and save errors, is raised, and the form
        ' does not close.
        Kill(Path & "\OUTPUT_P_DIM.TXT")

        ' Turning error trapping back off here is what lets later failures stop the handler. If
        ' Resume Next were still active, a failed FileOpen would make every PrintLine below fail
        ' one by one without notice. The Word step would then still run on a stale or partial
        ' staging file and open a document that does not match the form.
        On Error GoTo 0

        ' File number 1 is used for the whole text output. The same number is opened again for
        ' input further down, so it must be closed before that reopen.
        FileOpen(1, Path & "\OUTPUT_P_DIM.TXT", OpenMode.Output)

        ' Only "UK", "IT", "DE" and "FR" write the header, performance and price sections. Option
        ' Compare Text makes these matches ignore case. Any other value writes none of those
        ' sections, but the coil sketch below is still added because it depends only on
        ' Funzionamento.
        Select Case LanguageToPrint

            ' Each language block repeats the same three layouts in the same order: project,
            ' dimensions, external air, internal fluid, then price. A change to one layout has to
            ' be made in all four languages, or the sheets will differ by language.
            Case "UK"

                ' Funzionamento selects "C", "E" or "W". Any other value prints no section for
                ' this language, and no sketch is drawn either.
                Select Case Datiprezzo.Funzionamento

                    ' Option Compare Text applies to these Funzionamento tests too, so a
                    ' lower-case "c" selects this layout. It writes single-value rows for project
                    ' and dimensions, then three paired air rows, then two paired refrigerant rows
                    ' with condensing first, and finally the price.
                    Case "C"

                        ' Each left-hand label is padded with dots so that its colon ends at the
                        ' same column on every row; the ruler comment above marks those columns.
                        ' When a label is edited or translated, keep its total length, or every
                        ' value on that row and the right-hand column will shift.
                        PrintLine(1, "Project")
                        ' Every section rule in this method is a literal written out again in each
                        ' block. There are twelve blocks (four languages times three modes), so
                        ' changing the rule means editing each copy, or the sheets will differ by
                        ' language and mode.
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Reference and customer are read from obbeVik's text boxes, not from this
                        ' form's controls.
                        PrintLine(1, "Reference..................................: " & obbeVik.txtProject.Text)
                        ' Both text-box values follow the fixed ": " with no padding or trimming.
                        ' Leading spaces the user typed carry into the sheet, and an empty box
                        ' still prints the label with nothing after it.
                        PrintLine(1, "Customer...................................: " & obbeVik.txtCustomer.Text)

                        ' PrintLine with a single space writes a line that holds that space, not
                        ' an empty line. After the read-back loop, each such line becomes a space
                        ' followed by Chr(10) in the Word paragraph, and these lines make the
                        ' visible gaps between sections.
                        PrintLine(1, " ")
                        PrintLine(1, "Dimensions")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Rows that end in ": " print free text unpadded, so long descriptions
                        ' simply run on; only the numeric rows below are aligned.
                        PrintLine(1, "Description................................: " & Datiprezzo.Sigla)
                        ' Sigla and GeomDescription come from Datiprezzo, while the frame, tube
                        ' and fin rows below copy the labels' current text. The sheet therefore
                        ' mixes stored values with whatever the form displays at the moment of the
                        ' click. If a label has not been refreshed, its old text is what prints.
                        PrintLine(1, "Geometry...................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Frame......................................: " & lblFrame.Text)
                        PrintLine(1, "Tubes......................................: " & lblTube.Text)
                        PrintLine(1, "Fins.......................................: " & lblFins.Text)

                        ' This spacer separates the free-text rows above from the aligned numeric
                        ' rows below. In the numeric rows every value sits in a nine-character
                        ' field placed directly after the colon.
                        PrintLine(1, " ")
                        ' {0,9:0} right-aligns the value in 9 characters, and the 5 spaces that
                        ' follow start the right-hand column. lblAltezza.Text is a string, so the
                        ' "0" number format has no effect: the label's text is printed exactly as
                        ' shown, padded to 9 characters. A value longer than 9 characters is not
                        ' cut and pushes the right-hand column out of line.
                        PrintLine(1, "Finned height ...........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     External surface.......................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        ' The finned length also comes from a label, so it prints exactly as
                        ' displayed: a text of "1200" becomes five spaces then "1200". The same
                        ' lblLunghezza text appears again in the sketch below, where it is padded
                        ' to five characters instead of nine.
                        PrintLine(1, "Finned lenght ...........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Internal volume.......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        ' Finned depth is derived, not stored: row pitch times rows. With a pitch
                        ' of 25 and 4 rows it prints "    100.0".
                        PrintLine(1, "Finned depth ............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        ' Ranghi uses the "0" format, so a numeric value is rounded to a whole
                        ' number, and 4 prints as eight spaces then "4". Ranghi also multiplies
                        ' the depth on the row above, so a change to it moves both rows together.
                        PrintLine(1, "Rows.......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        ' PassoAlette is divided by 10 before it is printed under the mm label. A
                        ' stored 21 prints as "      2.1".
                        PrintLine(1, "Fin spacing..............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        ' A numeric Circuiti of 12 prints as seven spaces then "12". None of the
                        ' String.Format calls in this method passes a format provider, so the
                        ' current culture decides the decimal separator in the "0.0" rows. Under a
                        ' culture that uses a comma, a fin spacing of 2.1 prints as "2,1".
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        ' Two one-space lines leave a wider gap before the air section than the
                        ' single line before the internal-fluid section. Each block repeats this
                        ' spacing, so changing it in one block leaves the others as they were.
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        ' The fluid name in this heading is fixed text. The internal-fluid heading
                        ' further down takes its name from Datiprezzo instead.
                        PrintLine(1, "External fluid (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' In the "C" layout, POTENZA is shown as heating capacity and there is no
                        ' sensible-capacity or dehumidification row.
                        PrintLine(1, "Heating capacity.........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                     "     Air flow.............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))

                        ' TIA uses the "0" format, so the inlet temperature is rounded to a whole
                        ' degree: 24.6 prints as "       25". A negative value such as -5.4 prints
                        ' as "       -5", and the minus sign takes one of the nine places.
                        PrintLine(1, "Air temperature in.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                     "     Air velocity..........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))

                        ' Outlet temperature and air pressure drop are both rounded to whole
                        ' numbers here, so a DPA of 85 gives seven spaces then "85". The
                        ' right-hand label starts after five literal spaces, the same gap used on
                        ' every paired row.
                        PrintLine(1, "Air temperature out......................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & _
                                     "     Air pressure drop......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        ' This one-space line closes the air section. Only one spacer comes before
                        ' the internal-fluid heading, against two before the air heading.
                        PrintLine(1, " ")

                        ' The internal-fluid heading takes the refrigerant name from TipoRefr. The
                        ' "W" layout writes a fixed water heading instead.
                        PrintLine(1, "Internal fluid (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Only TC is printed on this row, even though the label names two
                        ' quantities.
                        PrintLine(1, "Condensing temperature / undercooling..°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & _
                                     "     Refrigerant flow.....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        ' In this layout evaporation follows condensing. The refrigerant pressure
                        ' drop DPR on the right is rounded to whole kPa, so 12.7 prints as "
                        ' 13".
                        PrintLine(1, "Evaporation temperature / overheating..°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & _
                                     "     Refrigerant pressure drop.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        ' The price heading, its two rules and the single price row are the same
                        ' in all three modes. Only the label words change between languages.
                        PrintLine(1, "Price")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' lblPrice.Text is a string, so the price appears as displayed on the
                        ' form, right-aligned in 9 characters, with no rounding applied here.
                        PrintLine(1, "Price ex works......................Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text))
                        ' This closing rule ends the text part of the "C" sheet. When the language
                        ' Select finishes, a separate Select on the same Funzionamento value
                        ' appends the coil sketch below it.
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' The "E" layout adds sensible capacity, humidity labels and dehumidification,
                    ' and lists evaporation before condensing, the reverse of "C".
                    Case "E"

                        ' The project and dimension rows of "E" match those of "C" row for row;
                        ' only the air and internal-fluid sections differ. A new upper row has to
                        ' be added to every mode block as well as to every language.
                        PrintLine(1, "Project")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Reference..................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Customer...................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Dimensions")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Description................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometry...................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Frame......................................: " & lblFrame.Text)
                        PrintLine(1, "Tubes......................................: " & lblTube.Text)
                        PrintLine(1, "Fins.......................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Finned height ...........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     External surface.......................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Finned lenght ...........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Internal volume.......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        ' The depth is derived again from PassoRanghi * Ranghi. With a pitch of 30
                        ' and 6 rows it prints as "    180.0", five characters padded to nine.
                        PrintLine(1, "Finned depth ............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rows.......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        ' The Visual Basic "/" operator always gives a floating result, even when
                        ' both operands are integers. Dividing by 10 therefore keeps the decimal
                        ' instead of truncating it, and a stored 32 prints as "      3.2".
                        PrintLine(1, "Fin spacing..............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "External fluid (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The same POTENZA value that "C" labels as heating capacity is labelled
                        ' here as total cooling capacity. It is printed with one decimal and no
                        ' sign change, so 7.26 appears as "      7.3".
                        PrintLine(1, "Cooling capacity total...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                     "     Air flow.............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        ' QSEN is printed with one decimal, like POTENZA, so the total and
                        ' sensible figures line up.
                        PrintLine(1, "Cooling capacity sensible................kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & _
                                     "     Air velocity..........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        ' The label names inlet temperature and humidity, but the only value
                        ' placed after it is TIA, rounded to a whole degree. Air pressure drop
                        ' fills the right-hand column as in "C".
                        PrintLine(1, "Air temperature in / humidity..........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                     "     Air pressure drop......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        ' These outlet-air and dehumidification rows have no right-hand value, so
                        ' they stop after the left column.
                        PrintLine(1, "Air temperature out / humidity.........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                        ' DEUM is rounded to whole litres per hour, so 3.6 prints as "        4"
                        ' and 0.4 prints as "        0".
                        PrintLine(1, "Dehumidification........................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        PrintLine(1, " ")

                        ' TipoRefr is concatenated as stored, so its case and spacing appear
                        ' exactly in the heading: a value of R410A gives "Internal fluid (R410A)".
                        PrintLine(1, "Internal fluid (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' In "E" the evaporation row comes first and carries the refrigerant flow
                        ' on its right. QR is rounded to whole kg/h, so 215.4 prints as "
                        ' 215".
                        PrintLine(1, "Evaporation temperature / overheating..°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & _
                                     "     Refrigerant flow.....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Condensing temperature / undercooling..°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & _
                                     "     Refrigerant pressure drop.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Price")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The price text counts towards the nine places with every character the
                        ' label shows, including any grouping separator or currency sign. A label
                        ' of "12,345" is six characters and gets three spaces in front.
                        PrintLine(1, "Price ex works......................Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' The "W" layout chooses its air rows from the temperatures and always uses a
                    ' water section in place of a refrigerant section.
                    Case "W"
                        ' The "W" layout keeps the project and dimension rows of "C" and "E". What
                        ' differs is that the air rows depend on the two air temperatures and the
                        ' internal section is always water.
                        PrintLine(1, "Project")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Reference..................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Customer...................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Dimensions")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Description................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometry...................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Frame......................................: " & lblFrame.Text)
                        PrintLine(1, "Tubes......................................: " & lblTube.Text)
                        PrintLine(1, "Fins.......................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Finned height ...........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     External surface.......................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Finned lenght ...........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Internal volume.......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Finned depth ............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rows.......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Fin spacing..............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "External fluid (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")

                        ' Outlet air warmer than inlet air selects the heating rows. Equal or
                        ' lower outlet temperatures select the cooling rows with sensible capacity
                        ' and dehumidification, so a zero temperature rise is reported as cooling.
                        If Datiprezzo.TUA > Datiprezzo.TIA Then

                            ' The heating rows are the same three paired rows as in the "C"
                            ' layout. For example, TIA 15 with TUA 35 takes this branch because 35
                            ' > 15, while TIA 27 with TUA 12 takes the cooling rows.
                            PrintLine(1, "Heating capacity.........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                         "     Air flow.............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            PrintLine(1, "Air temperature in.....................  °C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                         "     Air velocity..........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Air temperature out......................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & _
                                         "     Air pressure drop......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        Else
                            ' The cooling branch writes five rows and the heating branch three.
                            ' The water section below therefore starts two lines lower when this
                            ' branch runs.
                            PrintLine(1, "Cooling capacity total...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                         "     Air flow.............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            ' Sensible capacity and dehumidification appear only in this branch,
                            ' so a "W" run that takes the heating branch never prints QSEN or
                            ' DEUM.
                            PrintLine(1, "Cooling capacity sensible................kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & _
                                         "     Air velocity..........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Air temperature in / humidity..........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                         "     Air pressure drop......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                            PrintLine(1, "Air temperature out / humidity.........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                            PrintLine(1, "Dehumidification........................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        End If

                        ' The water section follows either branch unchanged; none of its rows
                        ' depends on the heating or cooling choice above.
                        PrintLine(1, " ")
                        PrintLine(1, "Internal fluid (WATER)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Only TIW is printed on the in/out row.
                        PrintLine(1, "Water temperature in / out...............°C:" & String.Format("{0,9:0}", Datiprezzo.TIW) & _
                                     "     Water flow..........................dm3/h:" & String.Format("{0,9:0}", Datiprezzo.QW))
                        ' Glycol is printed as a whole-number percentage.
                        PrintLine(1, "Glycol....................................%:" & String.Format("{0,9:0}", Datiprezzo.GLI) & _
                                     "     Water velocity........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VW))
                        ' The leading spaces stand in for an empty left-hand cell, so this label
                        ' starts where the other right-hand labels start. Keep their count if the
                        ' column widths change.
                        PrintLine(1, "                                                          Water pressure drop...................kPa:" & String.Format("{0,9:0}", Datiprezzo.DPW))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Price")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The price row ends the English "W" text. The sketch for "W" later draws
                        ' the same figure as "C", whichever air branch ran here.
                        PrintLine(1, "Price ex works......................Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                End Select
            ' Italian mirrors the UK block line for line, with the same label widths and the same
            ' value formats except where noted.
            Case "IT"

                ' Italian selects its layout with the same three Funzionamento cases as English. A
                ' value outside "C", "E" and "W" writes no Italian rows.
                Select Case Datiprezzo.Funzionamento

                    Case "C"

                        ' Section headings are printed as bare words with no padding, so their
                        ' length can change freely without moving the aligned columns.
                        PrintLine(1, "Progetto")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Referimento................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Cliente....................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Dimensioni")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Descrizione................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometria..................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Telaio.....................................: " & lblFrame.Text)
                        PrintLine(1, "Tubi.......................................: " & lblTube.Text)
                        PrintLine(1, "Alette.....................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Altezza alettata ........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Superficie esterna.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Lunghezza alettata ......................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Volume interno........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        ' Accented letters in these labels are written as a plain letter plus an
                        ' apostrophe, as in Profondita'; German writes ae, oe and ue instead of
                        ' umlauts. Among the literals written to the file, the degree sign is the
                        ' only character outside plain ASCII. Values taken from text boxes and
                        ' labels can still bring in others.
                        PrintLine(1, "Profondita' alettata.....................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Ranghi.....................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Spaziatura alette........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuiti...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluido esterno (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The Italian "C" air section, like the English one, has three paired
                        ' rows. POTENZA is labelled as thermal power and printed with one decimal,
                        ' so 18.04 shows as "     18.0".
                        PrintLine(1, "Potenza termica..........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                     "     Portata aria.........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))

                        PrintLine(1, "Temperatura aria entrata.................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                     "     Velocita' aria........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))

                        PrintLine(1, "Temperatura aria uscita..................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & _
                                     "     Perdite di carico aria.................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, " ")

                        ' The Italian internal-fluid heading inserts TipoRefr in the same way as
                        ' the English one; only the words around the parentheses are translated.
                        PrintLine(1, "Fluido interno (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Temperatura condensazione/sottoraffr...°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & _
                                     "     Portata refrigerante.................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Temperatura evaporazione/surrisc.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & _
                                     "     Perdite di carico refrigerante........kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prezzo")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The Italian price row keeps the English layout: the label is followed
                        ' directly by lblPrice.Text in nine characters, so "4350" appears as five
                        ' spaces then "4350".
                        PrintLine(1, "Prezzo f.co nostra fabbrica.........Euro/pz:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' Italian "E" mirrors English "E": sensible capacity and dehumidification are
                    ' added, and the evaporation row comes before the condensing row.
                    Case "E"

                        PrintLine(1, "Progetto")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Riferimento................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Cliente....................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Dimensioni")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Descrizione................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometria..................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Telaio.....................................: " & lblFrame.Text)
                        PrintLine(1, "Tubi.......................................: " & lblTube.Text)
                        PrintLine(1, "Alette.....................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Altezza alettata ........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Superficie esterna.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Lunghezza alettata ......................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Volume interno........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondita' alettata.....................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Ranghi.....................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Spaziatura alette........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuiti...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluido esterno (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Potenza frigorifera totale...............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                     "     Portata aria.........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        ' QSEN uses one decimal like the total on the row above, so a sensible
                        ' capacity of 9.48 shows as "      9.5" directly under the total.
                        PrintLine(1, "Potenza frigorifera sensibile............kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & _
                                     "     Velocita' aria........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Temp. entrata aria / umidita'..........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                     "     Perdite di carico aria.................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, "Temp. uscita aria / umidita'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                        PrintLine(1, "Deumidificazione........................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        PrintLine(1, " ")

                        PrintLine(1, "Fluido interno (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Temperatura evaporazione/surrisc.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & _
                                     "     Portata refrigerante.................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Temperatura condensazione/sottoraffr...°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & _
                                     "     Perdite di carico refrigerante........kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prezzo")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Prezzo f.co nostra fabbrica.........Euro/pz:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' Italian "W" uses the fixed ACQUA heading and the same TUA > TIA test as the
                    ' English water layout to choose between the heating and cooling air rows.
                    Case "W"
                        PrintLine(1, "Progetto")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Riferimento................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Cliente....................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Dimensioni")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Descrizione................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometria..................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Telaio.....................................: " & lblFrame.Text)
                        PrintLine(1, "Tubi.......................................: " & lblTube.Text)
                        PrintLine(1, "Alette.....................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Altezza alettata ........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Superficie esterna.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Lunghezza alettata ......................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Volume interno........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondita' alettata.....................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Ranghi.....................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Spaziatura alette........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuiti...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluido esterno (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Same heating/cooling split as the UK water layout: heating only when
                        ' outlet air is warmer than inlet air.
                        If Datiprezzo.TUA > Datiprezzo.TIA Then
                            ' In the Italian heating branch each of the three rows pairs a left
                            ' value with air flow, air velocity or air pressure drop on the right,
                            ' in the same order as English.
                            PrintLine(1, "Potenza termica..........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                         "     Portata aria.........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            PrintLine(1, "Temperatura entrata aria.................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                         "     Velocita' aria........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Temperatura uscita aria..................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & _
                                         "     Perdite di carico aria.................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        Else
                            PrintLine(1, "Potenza frigorifera totale...............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                         "     Portata aria.........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            PrintLine(1, "Potenza frigorifera sensibile............kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & _
                                         "     Velocita' aria........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Temp. entrata aria / umidita'..........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                         "     Perdite di carico aria.................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                            PrintLine(1, "Temp. uscita aria / umidita'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                            PrintLine(1, "Deumidificazione........................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        End If
                        PrintLine(1, " ")

                        ' The water heading is fixed text here too, so TipoRefr appears in no "W"
                        ' sheet in any language.
                        PrintLine(1, "Fluido interno (ACQUA)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' QW on the right is rounded to whole dm3/h, so a flow of 1520.7 prints as
                        ' "     1521".
                        PrintLine(1, "Temp. acqua entrata / uscita.............°C:" & String.Format("{0,9:0}", Datiprezzo.TIW) & _
                                     "     Portata acqua.......................dm3/h:" & String.Format("{0,9:0}", Datiprezzo.QW))
                        ' Here water velocity uses {0,9:0}, so it is rounded to a whole number.
                        PrintLine(1, "Glicole...................................%:" & String.Format("{0,9:0}", Datiprezzo.GLI) & _
                                     "     Velocita' acqua.......................m/s:" & String.Format("{0,9:0}", Datiprezzo.VW))
                        ' DPW, rounded to whole kPa, is the last water value on the sheet. A
                        ' reading of 23.8 prints as "       24" at the end of the long indented
                        ' label.
                        PrintLine(1, "                                                          Perdite di carico acqua...............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPW))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prezzo")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Prezzo f.co nostra fabbrica.........Euro/pz:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                End Select
            ' German mirrors the UK block line for line, with the same label widths and value
            ' formats.
            Case "DE"
                ' German follows the same pattern as English and Italian: an inner Select on
                ' Funzionamento with "C", "E" and "W" cases and no Case Else.
                Select Case Datiprezzo.Funzionamento

                    ' German "C" matches English "C" in row order and value formats; only the
                    ' label words differ, and they keep the same widths.
                    Case "C"

                        PrintLine(1, "Projekt")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Betreff....................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Kunde......................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Abmessungen")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Bezeichnung................................: " & Datiprezzo.Sigla)
                        ' This row prints the same GeomDescription value that the English sheet
                        ' puts on its geometry row.
                        PrintLine(1, "Rohrteilung................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Rahmen.....................................: " & lblFrame.Text)
                        PrintLine(1, "Rohre......................................: " & lblTube.Text)
                        PrintLine(1, "Lamellen...................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Berippte Hoehe ..........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Aussen Oberflaeche.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Berippte Laenge .........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Innenvolume...........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        ' German depth uses the same product PassoRanghi * Ranghi. A pitch of 22
                        ' with 3 rows prints as "     66.0".
                        PrintLine(1, "Berippte Tiefe...........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rohrreihen.................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Lamellenabstand..........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Kreislaeufe................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        ' The German air heading has its fluid name fixed in the literal. The
                        ' internal heading below inserts TipoRefr, as in the other languages.
                        PrintLine(1, "Aussenmedium (LUFT)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Heizleistung.............................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                     "     Luftmenge............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))

                        PrintLine(1, "Lufttemperatur Ein.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                     "     Luftgeschwindigkeit...................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))

                        PrintLine(1, "Lufttemperatur Aus.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & _
                                     "     Luftdruckverluste......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, " ")

                        PrintLine(1, "Innenmedium (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Kondensationstemp. / Unterkuehlung.....°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & _
                                     "     Kaeltemittelmenge....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Verdampfungstemp. / Ueberhiztung.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & _
                                     "     Kaeltemitteldruckverluste.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Preis")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Preis ab Werk......................Euro/Stk:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' German "E" has the sensible capacity and dehumidification rows, and
                    ' evaporation comes before condensing, as in the English "E" layout.
                    Case "E"

                        PrintLine(1, "Projekt")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Betreff....................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Kunde......................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Abmessungen")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Bezeichnung................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Rohrteilung................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Rahmen.....................................: " & lblFrame.Text)
                        PrintLine(1, "Rohre......................................: " & lblTube.Text)
                        PrintLine(1, "Lamellen...................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Berippte Hoehe ..........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Aussen Oberflaeche.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Berippte Laenge .........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Innenvolume...........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Berippte Tiefe...........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rohrreihen.................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Lamellenabstand..........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Kreislaeufe................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Aussenmedium (LUFT)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Kuehlleistung totale.....................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                     "     Luftmenge............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        PrintLine(1, "Kuehlleistung sensibel...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & _
                                     "     Luftgeschwindigkeit...................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Lufttemperatur Ein / Feuchte...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                     "     Luftdruckverluste......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, "Lufttemperatur Aus / Feuchte...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                        ' Dehumidification prints DEUM rounded to whole l/h, and it has no
                        ' right-hand value, like the outlet row above it.
                        PrintLine(1, "Entfeuchtung............................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        PrintLine(1, " ")

                        PrintLine(1, "Innenmedium (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Verdampfungstemp. / Ueberhitzung.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & _
                                     "     Kaeltemittelmenge....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Kondensationstemp. / Unterkuehlung.....°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & _
                                     "     Kaeltemitteldruckverluste.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Preis")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Preis ab Werk......................Euro/Stk:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' German "W" uses the fixed WASSER heading and the same TUA > TIA choice for
                    ' its air rows.
                    Case "W"
                        PrintLine(1, "Projekt")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Betreff....................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Kunde......................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Abmessungen")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Bezeichnung................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Rohrteilung................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Rahmen.....................................: " & lblFrame.Text)
                        PrintLine(1, "Rohre......................................: " & lblTube.Text)
                        PrintLine(1, "Lamellen...................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Berippte Hoehe ..........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Aussen Oberflaeche.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Berippte Laenge .........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Innenvolume...........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Berippte Tiefe...........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rohrreihen.................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Lamellenabstand..........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Kreislaeufe................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Aussenmedium (LUFT)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Same heating/cooling split as the UK water layout.
                        If Datiprezzo.TUA > Datiprezzo.TIA Then
                            PrintLine(1, "Heizleistung.............................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                         "     Luftmenge............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            PrintLine(1, "Lufttemperatur Ein.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                         "     Luftgeschwindigkeit...................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Lufttemperatur Aus.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & _
                                         "     Luftdruckverluste......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        Else
                            ' The German cooling branch writes five rows, with sensible capacity
                            ' and dehumidification. The heating branch above writes three.
                            PrintLine(1, "Kuehlleistung totale.....................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                         "     Luftmenge............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            PrintLine(1, "Kuehlleistung sensibel...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & _
                                         "     Luftgeschwindigkeit...................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Lufttemperatur Ein / Feuchte...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                         "     Luftdruckverluste......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                            PrintLine(1, "Lufttemperatur Aus / Feuchte...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                            PrintLine(1, "Entfeuchtung............................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        End If
                        PrintLine(1, " ")
                        PrintLine(1, "Innenmedium (WASSER)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Wassertemperatur Ein / Aus...............°C:" & String.Format("{0,9:0}", Datiprezzo.TIW) & _
                                     "     Wassermenge.........................dm3/h:" & String.Format("{0,9:0}", Datiprezzo.QW))
                        ' The German water velocity keeps one decimal, as in English, so a VW of
                        ' 1.26 prints as "      1.3".
                        PrintLine(1, "Glykol....................................%:" & String.Format("{0,9:0}", Datiprezzo.GLI) & _
                                     "     Wassergeschwindigkeit.................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VW))
                        PrintLine(1, "                                                          Wasserdruckverluste...................kPa:" & String.Format("{0,9:0}", Datiprezzo.DPW))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Preis")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Preis ab Werk......................Euro/Stk:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                End Select


            ' French mirrors the UK block line for line, with the same label widths.
            Case "FR"

                ' French, like the other three languages, nests a Select on Funzionamento with the
                ' same three cases. Each case writes the same sequence of rows.
                Select Case Datiprezzo.Funzionamento

                    Case "C"

                        ' Some French rows use the same words as the English ones, such as
                        ' Project, Dimensions, Tubes and Circuits. They are separate literals, so
                        ' editing an English label leaves the French one unchanged.
                        PrintLine(1, "Project")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Reference..................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Client.....................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Dimensions")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Designation................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometrie..................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Cadre......................................: " & lblFrame.Text)
                        PrintLine(1, "Tubes......................................: " & lblTube.Text)
                        PrintLine(1, "Ailettes...................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Hauteur ailetee .........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Surface exterieure.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Longueur ailetee ........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Volume interieur......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondeur ailetee.......................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rangs......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Ecartements d'ailettes...................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        ' The French air heading keeps AIR as fixed text, while the internal
                        ' heading below takes TipoRefr.
                        PrintLine(1, "Fluid exterieur (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Puissance calorique......................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                     "     Debit d'air..........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))

                        PrintLine(1, "Temperature de l'air entree..............°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                     "     Vitesse de l'air......................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))

                        PrintLine(1, "Temperature de l'air sortie..............°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & _
                                     "     Pertes de charge de l'air..............Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, " ")

                        PrintLine(1, "Fluid interieur (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Temp. condensation / Sous-rafroidess...°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & _
                                     "     Debit refrigerant....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Temp. evaporation / sourchauffage......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & _
                                     "     Pertes de charge refrigerant..........kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prix")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The French price row prints lblPrice.Text after the label in the same
                        ' nine-character field as the other languages.
                        PrintLine(1, "Prix f.co notre usine...............Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' French "E" adds sensible capacity and dehumidification and lists evaporation
                    ' before condensing, matching the other "E" layouts row for row.
                    Case "E"

                        PrintLine(1, "Project")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Reference..................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Client.....................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Dimensions")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Designation................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometrie..................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Cadre......................................: " & lblFrame.Text)
                        PrintLine(1, "Tubes......................................: " & lblTube.Text)
                        PrintLine(1, "Ailettes...................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Hauteur ailetee .........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Surface exterieure.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Longueur ailetee ........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Volume interieur......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondeur ailetee.......................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rangs......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Ecartements d'ailettes...................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluid exterieur (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Puissance frigorifique totale............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                     "     Debit d'air..........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        PrintLine(1, "Puissance frigorifique sensible..........kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & _
                                     "     Velocite' de l'air....................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Temp. air entree / humidite'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                     "     Pertes de charge de l'air..............Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, "Temp. air sortie / humidite'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                        PrintLine(1, "Deshumidification.......................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        PrintLine(1, " ")

                        PrintLine(1, "Fluid interieur (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Temp. evaporation / surchauffage.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & _
                                     "     Debit refrigerant....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Temp. condensation / sous-refroidess...°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & _
                                     "     Pertes de charge refrigerant..........kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prix")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Prix f.co notre usine...............Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' French "W" chooses its air rows with the same temperature test and writes
                    ' the fixed EAU water heading.
                    Case "W"
                        PrintLine(1, "Project")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Reference..................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Client.....................................: " & obbeVik.txtCustomer.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Dimensions")

                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Designation................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometrie..................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Cadre......................................: " & lblFrame.Text)
                        PrintLine(1, "Tubes......................................: " & lblTube.Text)
                        PrintLine(1, "Ailettes...................................: " & lblFins.Text)

                        PrintLine(1, " ")
                        PrintLine(1, "Hauteur ailetee .........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & _
                                     "     Surface exterieure.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Longueur ailetee ........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & _
                                     "     Volume interieur......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondeur ailetee.......................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rangs......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Ecartements d'ailettes...................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))

                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluid exterieur (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Same heating/cooling split as the UK water layout.
                        If Datiprezzo.TUA > Datiprezzo.TIA Then
                            ' In the French heating branch the right-hand rows carry air flow,
                            ' velocity and pressure drop in the same order as in the other
                            ' languages.
                            PrintLine(1, "Puissance calorique......................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                         "     Debit de l'air.......................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            PrintLine(1, "Temp. de l'air entree....................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                         "     Vitesse de l'air......................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Temp. de l'air sortie....................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & _
                                         "     Pertes de charge de l'air..............Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        Else
                            PrintLine(1, "Puissance frigorifique totale............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & _
                                         "     Debit de l'air.......................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            PrintLine(1, "Puissance frigorifique sensible..........kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & _
                                         "     Vitesse de l'air......................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Temp. air entree / humidite'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & _
                                         "     Pertes de charge de l'air..............Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                            PrintLine(1, "Temp. air sortie / humidite'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                            PrintLine(1, "Deshumidification.......................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        End If
                        PrintLine(1, " ")
                        ' The French water section has three rows: temperature with flow, glycol
                        ' with velocity, and the indented pressure drop row.
                        PrintLine(1, "Fluid interieur (EAU)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' TIW and QW are both rounded to whole numbers; a flow of 980.6 dm3/h
                        ' prints as "      981".
                        PrintLine(1, "Temp. eau entree / sortie................°C:" & String.Format("{0,9:0}", Datiprezzo.TIW) & _
                                     "     Debit d'eau.........................dm3/h:" & String.Format("{0,9:0}", Datiprezzo.QW))
                        ' Water velocity uses {0,9:0} here too, so it prints with no decimals.
                        PrintLine(1, "Glycol....................................%:" & String.Format("{0,9:0}", Datiprezzo.GLI) & _
                                     "     Vitesse de l'eau......................m/s:" & String.Format("{0,9:0}", Datiprezzo.VW))
                        PrintLine(1, "                                                          Pertes de charge de l'eau.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPW))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prix")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' This price row and its closing rule end the French text. The outer End
                        ' Select follows, and then the sketch Select runs.
                        PrintLine(1, "Prix f.co notre usine...............Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                End Select

        End Select

        ' The coil sketch is the same in every language and depends only on Funzionamento. "C" and
        ' "W" draw the same figure; "E" moves the inlet label higher and adds a second connection
        ' stub on the side view. Every literal is sized so that the inserted values fill fixed
        ' gaps, which keeps the front view and the side view on the right in line.
        Select Case Datiprezzo.Funzionamento
            ' Each sketch case writes two one-space lines and then twenty drawing lines, so all
            ' three sketches take the same height in the sheet.
            Case "C"
                ' The sketch values named txtCoperchioSup, txtCoperchioInf, txtHT, txtSpallaSx,
                ' txtSpallaDx, txtLT and txtProfondita are text-box strings. Each is padded
                ' exactly as typed, with no number formatting, so a bottom cover of "45" becomes "
                ' 45" in its four-character slot.
                PrintLine(1, " ")
                PrintLine(1, " ")
                ' The sketch is monospaced art. Any character added to or removed from a literal
                ' moves everything to its right on that line and breaks the box against the lines
                ' above and below.
                PrintLine(1, "         +---+--------------------------------+---+ --- ------                  +-----------+")
                ' The top cover value fills 4 characters. A longer text pushes the side view on
                ' this line out of line.
                PrintLine(1, "         |   |                                |   |" & String.Format("{0,4:0}", txtCoperchioSup.Text) & "                         |           |")
                PrintLine(1, "         |---|--------------------------------|---| ---                         +-----------+")
                PrintLine(1, "   +----+|   |                                |   |                             | +-+   |O| |")
                ' The inlet collector size opens the line in 3 characters; a wider value moves the
                ' whole front view right on this line only.
                PrintLine(1, String.Format("{0,3:0}", Datiprezzo.CollIn) & "|__  ||   |                                |   |                             | |O|   | | |")
                PrintLine(1, "      | ||   |                                |   |                             | | |   | | |")
                PrintLine(1, "      | ||   |   |                            |   |                             | | |   | | |")
                PrintLine(1, "      | ||   |   ||                           |   |                             | | |   | | |")
                ' Fin spacing fills 3 characters with one decimal, so 2.1 fits but 10.0 takes 4
                ' and shifts the line. Height and total height take 4 characters each, with 3
                ' spaces between them.
                PrintLine(1, "      | ||   |    |" & String.Format("{0,3:0.0}", Datiprezzo.PassoAlette / 10) & "                        |   |" & String.Format("{0,4:0}", lblAltezza.Text) & "   " & String.Format("{0,4:0}", txtHT.Text) & "                  | | |   | | |")
                PrintLine(1, "      | ||   |                                |   |                             | | |   | | |")
                PrintLine(1, "      | ||   |                                |   |                             | | |   | | |")
                PrintLine(1, "      | ||   |                                |   |                             | | |   | | |")
                ' The outlet value comes on the line after this one, at the start of the line in
                ' the same three-character slot as the inlet value, so an outlet of 42 prints as "
                ' 42".
                PrintLine(1, "   +--+ ||   |                                |   |                             | | |   | | |")
                ' The outlet collector size uses the same 3-character slot as the inlet on the
                ' line that opens with it.
                PrintLine(1, String.Format("{0,3:0}", Datiprezzo.CollOut) & "|____||   |                                |   |                             | |O|   +-+ |")
                PrintLine(1, "         +---+--------------------------------+---+ ---                         +-----------+")
                ' The bottom cover value uses the same 4-character slot as the top cover.
                PrintLine(1, "     |   |   |                                |   |" & String.Format("{0,4:0}", txtCoperchioInf.Text) & "                         |           |")
                ' The plate slots on the next line pad short texts, so "30" prints as " 30"
                ' between the bars.
                PrintLine(1, "     |   +---+--------------------------------+---+ --- ------                  +-----------+")
                ' Left plate 3 characters, finned length 5, right plate 3. These widths match the
                ' frame lines above, so wider values break the box.
                PrintLine(1, "     |   |" & String.Format("{0,3:0}", txtSpallaSx.Text) & "|             " & String.Format("{0,5:0}", lblLunghezza.Text) & "              |" & String.Format("{0,3:0}", txtSpallaDx.Text) & "|                             |           |")
                ' The total-length slot on the next line takes five characters, so "1340" prints
                ' as " 1340". The depth slot takes three, so "85" prints as " 85" and "110" fills
                ' the slot exactly.
                PrintLine(1, "     |                                            |                             |           |")
                ' Total length takes 5 characters and depth takes 3, centred under the front and
                ' side views.
                PrintLine(1, "     |                     " & String.Format("{0,5:0}", txtLT.Text) & "                  |                             |    " & String.Format("{0,3:0}", txtProfondita.Text) & "    |")
            ' The "E" case keeps the top and bottom frame lines of "C" unchanged. The lines
            ' between them differ, so the inlet, height and fin-spacing values sit on other lines
            ' than in "C".
            Case "E"
                PrintLine(1, " ")
                PrintLine(1, " ")
                PrintLine(1, "         +---+--------------------------------+---+ --- ------                  +-----------+")
                PrintLine(1, "         |   |                                |   |" & String.Format("{0,4:0}", txtCoperchioSup.Text) & "                         |           |")
                PrintLine(1, "         |---|--------------------------------|---| ---                         +-----------+")
                PrintLine(1, "      +-+|   |                                |   |                             | +-+       |")
                PrintLine(1, "      | ||   |                                |   |                             | | |       |")
                ' In "E" the inlet value is 5 characters wide because this line starts with it
                ' alone and has no leading collector box.
                PrintLine(1, String.Format("{0,5:0}", Datiprezzo.CollIn) & " | ||   |                                |   |                             | | |       |")
                PrintLine(1, "   ++ | ||   |                                |   |                             | | |       |")
                PrintLine(1, "   || | ||   |   |                            |   |                             | | |   ++  |")
                ' Height and total height share this line with the left-hand stub, and three
                ' literal spaces separate them. Texts of "1000" and "1080" print as "1000   1080".
                ' They come straight after the frame bar, so wider values shift only the side view
                ' on this line.
                PrintLine(1, "   [] | ||   |   ||                           |   |" & String.Format("{0,4:0}", lblAltezza.Text) & "   " & String.Format("{0,4:0}", txtHT.Text) & "                  | | |   ||  |")
                ' In "E" the fin spacing sits one line lower than in "C" and "W", and height and
                ' total height sit on the line above it.
                PrintLine(1, "      | ||   |    |" & String.Format("{0,3:0.0}", Datiprezzo.PassoAlette / 10) & "                        |   |                             | | |   []  |")
                PrintLine(1, "      | ||   |                                |   |                             | | |       |")
                PrintLine(1, "      | ||   |                                |   |                             | | |       |")
                PrintLine(1, "   +--+ ||   |                                |   |                             | | |       |")
                ' Unlike the inlet line of "E", the outlet line keeps the three-character slot of
                ' "C" and sits directly before the collector box.
                PrintLine(1, String.Format("{0,3:0}", Datiprezzo.CollOut) & "|____||   |                                |   |                             | |O|       |")
                PrintLine(1, "         +---+--------------------------------+---+ ---                         +-----------+")
                PrintLine(1, "     |   |   |                                |   |" & String.Format("{0,4:0}", txtCoperchioInf.Text) & "                         |           |")
                PrintLine(1, "     |   +---+--------------------------------+---+ --- ------                  +-----------+")
                ' The lower lines of "E" repeat those of "C" exactly, including the plate,
                ' finned-length, total-length and depth slots.
                PrintLine(1, "     |   |" & String.Format("{0,3:0}", txtSpallaSx.Text) & "|             " & String.Format("{0,5:0}", lblLunghezza.Text) & "              |" & String.Format("{0,3:0}", txtSpallaDx.Text) & "|                             |           |")
                PrintLine(1, "     |                                            |                             |           |")
                PrintLine(1, "     |                     " & String.Format("{0,5:0}", txtLT.Text) & "                  |                             |    " & String.Format("{0,3:0}", txtProfondita.Text) & "    |")
            ' "W" is a literal copy of the "C" sketch. Editing one without the other makes the
            ' water drawing and the "C" drawing differ.
            Case "W"
                PrintLine(1, " ")
                PrintLine(1, " ")
                PrintLine(1, "         +---+--------------------------------+---+ --- ------                  +-----------+")
                PrintLine(1, "         |   |                                |   |" & String.Format("{0,4:0}", txtCoperchioSup.Text) & "                         |           |")
                PrintLine(1, "         |---|--------------------------------|---| ---                         +-----------+")
                PrintLine(1, "   +----+|   |                                |   |                             | +-+   |O| |")
                PrintLine(1, String.Format("{0,3:0}", Datiprezzo.CollIn) & "|__  ||   |                                |   |                             | |O|   | | |")
                PrintLine(1, "      | ||   |                                |   |                             | | |   | | |")
                PrintLine(1, "      | ||   |   |                            |   |                             | | |   | | |")
                PrintLine(1, "      | ||   |   ||                           |   |                             | | |   | | |")
                ' As in "C", fin spacing, height and total height share this one line. An overlong
                ' fin spacing shifts both height values and the side view together.
                PrintLine(1, "      | ||   |    |" & String.Format("{0,3:0.0}", Datiprezzo.PassoAlette / 10) & "                        |   |" & String.Format("{0,4:0}", lblAltezza.Text) & "   " & String.Format("{0,4:0}", txtHT.Text) & "                  | | |   | | |")
                PrintLine(1, "      | ||   |                                |   |                             | | |   | | |")
                PrintLine(1, "      | ||   |                                |   |                             | | |   | | |")
                PrintLine(1, "      | ||   |                                |   |                             | | |   | | |")
                PrintLine(1, "   +--+ ||   |                                |   |                             | | |   | | |")
                PrintLine(1, String.Format("{0,3:0}", Datiprezzo.CollOut) & "|____||   |                                |   |                             | |O|   +-+ |")
                PrintLine(1, "         +---+--------------------------------+---+ ---                         +-----------+")
                PrintLine(1, "     |   |   |                                |   |" & String.Format("{0,4:0}", txtCoperchioInf.Text) & "                         |           |")
                PrintLine(1, "     |   +---+--------------------------------+---+ --- ------                  +-----------+")
                PrintLine(1, "     |   |" & String.Format("{0,3:0}", txtSpallaSx.Text) & "|             " & String.Format("{0,5:0}", lblLunghezza.Text) & "              |" & String.Format("{0,3:0}", txtSpallaDx.Text) & "|                             |           |")
                PrintLine(1, "     |                                            |                             |           |")
                ' In every mode that draws a sketch, this total-length and depth line is the last
                ' line written to the staging file.
                PrintLine(1, "     |                     " & String.Format("{0,5:0}", txtLT.Text) & "                  |                             |    " & String.Format("{0,3:0}", txtProfondita.Text) & "    |")
        End Select
        ' The file must be closed here so that its output is complete before it is reopened for
        ' reading below.
        FileClose(1)


        ' The template must exist at Path\_TO_COPY_PRICE.DOCX and must have at least one section
        ' whose first paragraph can receive the datasheet. A missing template raises an error and
        ' produces no document.
        Dim doc As Document = New Document(Path & "\_TO_COPY_PRICE.DOCX")
        ' Loading the template into doc leaves the template file on disk as it was, because the
        ' result is saved under another name. Only the first section is edited; any further
        ' sections of the template are saved into the output as they were.
        Dim sec As Section = doc.Sections(0)
        ' The paragraph keeps its place in the document, so the datasheet appears wherever the
        ' template put its first paragraph. Its previous text is replaced when Text is set below.
        Dim couriernewp As Paragraph = sec.Paragraphs(0)

        ' A monospaced 8-point Consolas style keeps the dotted columns and the sketch aligned in
        ' Word; a proportional font would break both.
        Dim paraStyle1 As ParagraphStyle = New ParagraphStyle(doc)
        ' Name and FontName are separate settings that share the text "Consolas" here. ApplyStyle
        ' finds the style through Name, so the font could change without affecting that lookup.
        paraStyle1.Name = "Consolas"
        paraStyle1.CharacterFormat.FontName = "Consolas"
        ' FontSize is in points. A larger size widens every character equally, so the columns stay
        ' aligned, but the longest rows may then wrap in Word and break them.
        paraStyle1.CharacterFormat.FontSize = 8
        ' The style is added to this document only, under the name that ApplyStyle uses below, so
        ' the two names must stay the same.
        doc.Styles.Add(paraStyle1)

        ' The navigator works on doc. MoveToBookmark has to come first, because
        ' ReplaceBookmarkContent acts on the bookmark the navigator is positioned at.
        Dim bn As BookmarksNavigator = New BookmarksNavigator(doc)
        ' The template must contain a bookmark named "SoftwareVersion"; the application's product
        ' version is written into it.
        bn.MoveToBookmark("SoftwareVersion")
        ' ProductVersion is the running application's version string. The first paragraph's text
        ' is replaced later, so this bookmark has to lie outside that paragraph for the version to
        ' stay in the document.
        bn.ReplaceBookmarkContent(Application.ProductVersion, False)

        ' Starting from Nothing is safe here, because concatenating Nothing in Visual Basic gives
        ' an empty string.
        Dim ourstring As String = Nothing

        ' File number 1 is free again after the earlier FileClose, so it can be reused here to
        ' read back the file just written.
        FileOpen(1, Path & "\OUTPUT_P_DIM.TXT", OpenMode.Input)
        ' LineInput strips each line ending, so Chr(10) is added back to keep one datasheet row
        ' per line in the paragraph.
        Do Until EOF(1)
            ' Every line gets a trailing Chr(10), the last line included, so the collected text
            ' ends with a line feed. If the staging file is empty, the loop does not run and
            ' ourstring stays Nothing.
            ourstring = ourstring & LineInput(1) & Chr(10)
        Loop
        ' Closing here releases file number 1. The staging file stays on disk in Path after the
        ' method ends; only the Kill at the start of the next run removes it.
        FileClose(1)

        ' Setting Text replaces everything already in the template's first paragraph with the
        ' whole datasheet.
        couriernewp.Text = ourstring
        ' ApplyStyle has to come after Styles.Add, because the style is looked up by name in this
        ' document's collection. It styles the paragraph as a whole, so the sheet and the sketch
        ' get the same monospaced font.
        couriernewp.ApplyStyle(paraStyle1.Name)

        ' Each run overwrites the previous OUTPUT_SINGLE.DOCX. If that file is still open in
        ' another program it cannot be replaced, and the save raises an error.
        doc.SaveToFile(Path & "\OUTPUT_SINGLE.DOCX", FileFormat.Docx)
        ' Process.Start on a .docx path opens the file with whatever program Windows associates
        ' with that extension.
        Process.Start(Path & "\OUTPUT_SINGLE.DOCX")

        ' The form closes only when every earlier step succeeded.
        Me.Close()


    End Sub
End Class
