Option Compare Text
Imports System.ComponentModel
Partial Public Class euPrezzo
    Inherits Form

    ''' <summary>
    ''' Builds the quotation in two passes. It writes a plain-text report to OUTPUT_P_DIM.TXT, reads
    ''' it back into the first paragraph of a Word template picked by Funzionamento, fills the
    ''' template bookmarks, saves OUTPUT_SINGLE.DOCX under Path, opens it and closes this form.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        ' This handler covers only the Kill below. A later failure, such as a missing template or
        ' an OUTPUT_SINGLE.DOCX still open in another program, is raised and the form stays open.
        On Error Resume Next
        ' Removes the previous report. If the file is absent the error is ignored under the
        ' handler above.
        Kill(Path & "\OUTPUT_P_DIM.TXT")
        ' Switches the Resume Next handler off before the report file is opened, so the failure
        ' behaviour described above applies from here on. If this line moved below FileOpen, a
        ' failed open would pass unnoticed, and every PrintLine to file number 1 would be skipped
        ' along with it.
        On Error GoTo 0

        ' File number 1 is hard-coded and must be closed before the same file is reopened for
        ' input below. OpenMode.Output creates the file or truncates an existing one.
        FileOpen(1, Path & "\OUTPUT_P_DIM.TXT", OpenMode.Output)
        '<DIMENSIONE>
        Select Case LanguageToPrint
            ' Option Compare Text makes these Select Case string tests case-insensitive. A
            ' language code not listed here writes nothing, so the file stays empty and the report
            ' paragraph gets no text. The twelve blocks below repeat the same rows, so a change to
            ' one row must be made in every language and every Funzionamento.
            Case "UK"
                ' "C", "E" and "W" pick the condenser, evaporator and water-coil layouts. Any
                ' other value writes nothing for this language.
                Select Case Datiprezzo.Funzionamento
                    ' The condenser block's air section holds heating capacity, inlet and outlet
                    ' air temperature, velocity and air pressure drop. It has no sensible-capacity
                    ' or dehumidification rows, and its internal-fluid section lists TC before TE.
                    Case "C"
                        ' Each PrintLine on file number 1 writes its text and then a line
                        ' terminator. After the read-back, every call here is one line of the
                        ' report paragraph. Section headings are plain lines followed by a rule of
                        ' underscores.
                        PrintLine(1, "Project")
                        ' The rule is literal underscore characters, so the Word document receives
                        ' it as text and not as a border. The same rule string closes every
                        ' section heading and the price row in all twelve blocks.
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The reference and customer are read from obbeVik's text boxes when Print
                        ' is pressed. The report shows what those boxes hold at that moment, not
                        ' what they held when this form was opened.
                        PrintLine(1, "Reference..................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Customer...................................: " & obbeVik.txtCustomer.Text)
                        ' A single space is written rather than an empty string. LineInput reads
                        ' it back as " ", so the separator reaches the Word paragraph as a line
                        ' holding one space.
                        PrintLine(1, " ")
                        PrintLine(1, "Dimensions")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Sigla is printed as stored in Datiprezzo. The geometry row uses
                        ' GeomDescription, which euPrezzo_Load composed from PassoTubi and
                        ' PassoRanghi, so the row is only filled once the load handler has run.
                        PrintLine(1, "Description................................: " & Datiprezzo.Sigla)
                        PrintLine(1, "Geometry...................................: " & Datiprezzo.GeomDescription)
                        ' The frame, tube and fin rows copy the label texts built in
                        ' euPrezzo_Load. They carry the same two-decimal thickness and "mm" suffix
                        ' the form shows, so a FrameThickness of 1.5 appears as "1.50mm" after the
                        ' frame type.
                        PrintLine(1, "Frame......................................: " & lblFrame.Text)
                        PrintLine(1, "Tubes......................................: " & lblTube.Text)
                        PrintLine(1, "Fins.......................................: " & lblFins.Text)
                        PrintLine(1, " ")
                        ' lblAltezza.Text is a String, and a String ignores the "0" numeric
                        ' format, so only the width of 9 applies. "1200.5" prints unrounded as "
                        ' 1200.5". Values that are numbers get both rounding and alignment.
                        PrintLine(1, "Finned height ...........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     External surface.......................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        ' The length row follows the same rule as the height row:
                        ' lblLunghezza.Text is text, so it is only right-aligned in 9 characters
                        ' and keeps any decimals it has. The right column shows the internal
                        ' volume VI with one decimal.
                        PrintLine(1, "Finned lenght ...........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Internal volume.......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        ' The depth is derived as row pitch times rows, for example 25 × 4 = 100.0
                        ' mm.
                        PrintLine(1, "Finned depth ............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        ' Ranghi is also a factor of the depth row above, so the printed row count
                        ' and the depth come from the same value. The "0" format shows it as a
                        ' whole number, for example 4 prints as "        4".
                        PrintLine(1, "Rows.......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        ' PassoAlette is held ten times larger than the millimetre value printed,
                        ' for example 21 prints as "      2.1".
                        PrintLine(1, "Fin spacing..............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        ' Circuits use the same whole-number, 9-character field as rows, so both
                        ' values end in the same column.
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        ' The air heading is fixed text with no value in it. Only the
                        ' internal-fluid heading further down embeds data.
                        PrintLine(1, "External fluid (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' A Tag equal to 2 changes only the unit label to kg/h. QA is printed
                        ' unchanged either way, so the value itself must already be in the unit
                        ' shown. Any other Tag prints m3/h.
                        If obbeVik.cboAirFlowVel.Tag = 2 Then
                            ' Capacity keeps one decimal while air flow is rounded to whole units.
                            ' For example 12.34 prints as "     12.3" and 3456.7 as "     3457".
                            PrintLine(1, "Heating capacity.........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Air flow.............................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        Else
                            ' The two air-flow labels differ only in the unit text, and "kg/h" and
                            ' "m3/h" are both four characters. The value column therefore stays in
                            ' the same place whichever branch runs.
                            PrintLine(1, "Heating capacity.........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Air flow.............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        End If
                        ' When TIA and TUA hold numbers, "0" rounds them to whole degrees, for
                        ' example 27.6 prints as "       28". If they are held as text, the format
                        ' has no effect and only the 9-character padding applies.
                        PrintLine(1, "Air temperature in.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Air velocity..........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        ' The right column is the air pressure drop DPA, rounded to whole pascals.
                        ' Velocity VA on the row above keeps one decimal, so 2.46 m/s prints as "
                        ' 2.5".
                        PrintLine(1, "Air temperature out......................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & "     Air pressure drop......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, " ")
                        ' The heading embeds TipoRefr exactly as stored. In the condenser and
                        ' evaporator reports the refrigerant name appears nowhere else.
                        PrintLine(1, "Internal fluid (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' QR is the refrigerant flow in kg/h and DPR, on the next row, the
                        ' refrigerant pressure drop in kPa. Both are rounded to whole units, as
                        ' are TC and TE in the left column.
                        PrintLine(1, "Condensing temperature / undercooling..°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & "     Refrigerant flow.....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Evaporation temperature / overheating..°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & "     Refrigerant pressure drop.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        ' The price section reads the same in all three layouts of a language.
                        ' Only lblPrice and PriceValidity change from one run to the next.
                        PrintLine(1, "Price")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' lblPrice.Text is printed as the label shows it, right-aligned in 9
                        ' characters and not rounded. In a .NET date format "/" is the date
                        ' separator of the current culture, so the printed separator follows the
                        ' machine's culture.
                        PrintLine(1, "Price ex works......................Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text) & "     Price validity for deliveries until " & Format(PriceValidity, "dd/MM/yyyy"))
                        ' This closing rule is the last line the condenser block writes. The
                        ' read-back loop still appends one line feed after it.
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' The evaporator layout adds sensible capacity, humidity and dehumidification
                    ' rows. It lists TE before TC, the reverse of the condenser layout.
                    Case "E"
                        ' From the project heading down to the circuits row, the evaporator block
                        ' is identical to the condenser block. A change to any of those rows
                        ' belongs in both, and in the water block as well.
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
                        ' Height, length, depth and fin spacing are formatted exactly as in the
                        ' condenser block, including the division of PassoAlette by ten.
                        PrintLine(1, "Finned height ...........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     External surface.......................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Finned lenght ...........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Internal volume.......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Finned depth ............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rows.......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Fin spacing..............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "External fluid (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        If obbeVik.cboAirFlowVel.Tag = 2 Then
                            ' Only the capacity label differs from the condenser block. POTENZA is
                            ' printed as the total cooling capacity with one decimal, and the Tag
                            ' test picks the air-flow unit in the same way.
                            PrintLine(1, "Cooling capacity total...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Air flow.............................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        Else
                            PrintLine(1, "Cooling capacity total...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Air flow.............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        End If
                        ' QSEN is the sensible part of the total cooling capacity above and uses
                        ' the same one-decimal format.
                        PrintLine(1, "Cooling capacity sensible................kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & "     Air velocity..........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        ' The sensible-capacity row takes the velocity slot, so the air pressure
                        ' drop DPA moves up beside the inlet temperature. The outlet-temperature
                        ' row below therefore has no right-hand column.
                        PrintLine(1, "Air temperature in / humidity..........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Air pressure drop......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, "Air temperature out / humidity.........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                        ' Dehumidification is rounded to whole litres per hour.
                        PrintLine(1, "Deshumidification.......................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        PrintLine(1, " ")
                        PrintLine(1, "Internal fluid (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The right column keeps QR first and DPR second even though the left
                        ' column swaps TE and TC. QR therefore sits beside TE here and beside TC
                        ' in the condenser layout.
                        PrintLine(1, "Evaporation temperature / overheating..°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & "     Refrigerant flow.....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Condensing temperature / undercooling..°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & "     Refrigerant pressure drop.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Price")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The price row repeats the condenser wording and the culture-dependent
                        ' "/" date format.
                        PrintLine(1, "Price ex works......................Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text) & "     Price validity for deliveries until " & Format(PriceValidity, "dd/MM/yyyy"))
                        PrintLine(1, "______________________________________________________________________________________________________________")
                    ' The water layout prints the same header and dimension rows. The air section
                    ' is chosen from the temperatures rather than from Funzionamento, and the
                    ' internal fluid is always labelled as water instead of TipoRefr.
                    Case "W"
                        ' The water block starts with the same project and dimension rows as the
                        ' other two layouts. Only the air and internal-fluid sections differ.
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
                        PrintLine(1, "Finned height ...........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     External surface.......................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Finned lenght ...........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Internal volume.......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Finned depth ............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rows.......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Fin spacing..............................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "External fluid (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Heating or cooling for a water coil is decided only by whether the
                        ' outlet air is warmer than the inlet. Val reads just the leading number
                        ' with "." as the decimal point, so "12,5" counts as 12 and text without
                        ' leading digits counts as 0. Equal temperatures take the cooling branch.
                        If Val(Datiprezzo.TUA) > Val(Datiprezzo.TIA) Then
                            ' Inside either temperature branch the air-flow unit is still chosen
                            ' by the Tag test, so the water layout has four possible air sections.
                            ' For example, TIA 20 and TUA 35 give the heating rows, and Tag 2 then
                            ' labels the flow kg/h.
                            If obbeVik.cboAirFlowVel.Tag = 2 Then
                                PrintLine(1, "Heating capacity.........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Air flow.............................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            Else
                                PrintLine(1, "Heating capacity.........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Air flow.............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            End If
                            ' The heating branch prints the condenser's air rows: inlet and outlet
                            ' temperatures beside velocity and pressure drop. It has no sensible
                            ' capacity and no dehumidification row.
                            PrintLine(1, "Air temperature in.....................  °C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Air velocity..........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Air temperature out......................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & "     Air pressure drop......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        Else
                            ' The cooling branch prints the evaporator's air rows, QSEN and DEUM
                            ' included. For example, TIA 27 and TUA 12 make the test 12 > 27
                            ' false, so this branch runs.
                            If obbeVik.cboAirFlowVel.Tag = 2 Then
                                PrintLine(1, "Cooling capacity total...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Air flow.............................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            Else
                                PrintLine(1, "Cooling capacity total...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Air flow.............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            End If
                            PrintLine(1, "Cooling capacity sensible................kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & "     Air velocity..........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Air temperature in / humidity..........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Air pressure drop......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                            PrintLine(1, "Air temperature out / humidity.........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                            ' DEUM closes the cooling branch. The heating branch prints no
                            ' dehumidification row at all, so the water report is two rows shorter
                            ' when heating.
                            PrintLine(1, "Deshumidification.......................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        End If
                        PrintLine(1, " ")
                        ' The fluid name is fixed text here because water coils do not print
                        ' TipoRefr.
                        PrintLine(1, "Internal fluid (WATER)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' QW is the water flow in dm3/h, rounded to whole units. TIW in the left
                        ' column uses the same whole-degree format as the air temperatures.
                        PrintLine(1, "Water temperature in / out...............°C:" & String.Format("{0,9:0}", Datiprezzo.TIW) & "     Water flow..........................dm3/h:" & String.Format("{0,9:0}", Datiprezzo.QW))
                        ' GLI is the glycol share in percent, rounded to a whole number. VW keeps
                        ' one decimal, so 1.26 prints as "      1.3".
                        PrintLine(1, "Glycol....................................%:" & String.Format("{0,9:0}", Datiprezzo.GLI) & "     Water velocity........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VW))
                        ' The leading spaces stand in for the empty left column so that this value
                        ' lines up under the right-hand column of the rows above.
                        PrintLine(1, "                                                          Water pressure drop...................kPa:" & String.Format("{0,9:0}", Datiprezzo.DPW))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Price")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The water price row is the same as in the other two English layouts, so
                        ' all three end with identical price text.
                        PrintLine(1, "Price ex works......................Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text) & "     Price validity for deliveries until " & Format(PriceValidity, "dd/MM/yyyy"))
                        ' This rule is the last line of the English water report, after which
                        ' Select Case ends and nothing more is written for this language.
                        PrintLine(1, "______________________________________________________________________________________________________________")

                End Select
            ' The Italian layouts mirror the English ones row for row, with the same value formats
            ' and the same order of TC and TE.
            Case "IT"
                ' The Italian blocks are chosen by the same three Funzionamento values. Any other
                ' value writes nothing here either, and the report paragraph ends up empty.
                Select Case Datiprezzo.Funzionamento
                    Case "C"
                        PrintLine(1, "Progetto")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The Italian condenser header carries the same two values from obbeVik as
                        ' the English one. Only the label text changes.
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
                        ' The Italian dimension rows use the same sources and formats as the
                        ' English ones: label texts for height and length, and derived values for
                        ' depth and fin spacing.
                        PrintLine(1, "Altezza alettata ........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Superficie esterna.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Lunghezza alettata ......................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Volume interno........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondita' alettata.....................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Ranghi.....................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Spaziatura alette........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuiti...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluido esterno (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The same Tag test chooses between the kg/h and m3/h labels. Only the
                        ' wording "Portata aria" is Italian.
                        If obbeVik.cboAirFlowVel.Tag = 2 Then
                            PrintLine(1, "Potenza termica..........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Portata aria.........................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        Else
                            PrintLine(1, "Potenza termica..........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Portata aria.........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        End If
                        ' Most Italian labels write a final accent as an apostrophe, as in
                        ' "Velocita'", so those characters are plain ASCII. The price row's
                        ' "validità" is written with a real accented letter.
                        PrintLine(1, "Temperatura aria entrata.................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Velocita' aria........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Temperatura aria uscita..................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & "     Perdite di carico aria.................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, " ")
                        ' As in English, the refrigerant name is spliced into the Italian
                        ' internal-fluid heading unchanged.
                        PrintLine(1, "Fluido interno (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' TC comes before TE in the Italian condenser block, matching the English
                        ' order, with QR and DPR in the right column.
                        PrintLine(1, "Temperatura condensazione/sottoraffr...°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & "     Portata refrigerante.................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Temperatura evaporazione/surrisc.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & "     Perdite di carico refrigerante........kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prezzo")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The Italian price row keeps the "/" date format, so its separator also
                        ' follows the current culture.
                        PrintLine(1, "Prezzo f.co nostra fabbrica.........Euro/pz:" & String.Format("{0,9:0}", lblPrice.Text) & "     validità prezzi per consegne fino a " & Format(PriceValidity, "dd/MM/yyyy"))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' The Italian evaporator block adds total and sensible cooling capacity and
                    ' dehumidification, as the English one does.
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
                        PrintLine(1, "Altezza alettata ........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Superficie esterna.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Lunghezza alettata ......................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Volume interno........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondita' alettata.....................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Ranghi.....................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Spaziatura alette........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuiti...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluido esterno (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        If obbeVik.cboAirFlowVel.Tag = 2 Then
                            ' "Potenza frigorifera totale" is POTENZA with one decimal, and the
                            ' flow unit is chosen by the Tag test as before.
                            PrintLine(1, "Potenza frigorifera totale...............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Portata aria.........................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        Else
                            PrintLine(1, "Potenza frigorifera totale...............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Portata aria.........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        End If
                        PrintLine(1, "Potenza frigorifera sensibile............kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & "     Velocita' aria........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Temp. entrata aria / umidita'..........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Perdite di carico aria.................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, "Temp. uscita aria / umidita'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                        ' Dehumidification is printed as whole litres per hour, with no right-hand
                        ' column on this row.
                        PrintLine(1, "Deumidificazione........................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        PrintLine(1, " ")
                        PrintLine(1, "Fluido interno (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' In the Italian evaporator block TE again comes first, mirroring the
                        ' English evaporator layout.
                        PrintLine(1, "Temperatura evaporazione/surrisc.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & "     Portata refrigerante.................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Temperatura condensazione/sottoraffr...°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & "     Perdite di carico refrigerante........kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prezzo")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Prezzo f.co nostra fabbrica.........Euro/pz:" & String.Format("{0,9:0}", lblPrice.Text) & "     validità prezzi per consegne fino a " & Format(PriceValidity, "dd/MM/yyyy"))
                        PrintLine(1, "______________________________________________________________________________________________________________")
                    ' The Italian water block repeats the English temperature test and Tag test,
                    ' with Italian labels.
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
                        PrintLine(1, "Altezza alettata ........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Superficie esterna.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Lunghezza alettata ......................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Volume interno........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondita' alettata.....................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Ranghi.....................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Spaziatura alette........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuiti...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluido esterno (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Val reads TUA and TIA here exactly as in the English water block. The
                        ' same inputs give the same heating or cooling choice in every language.
                        If Val(Datiprezzo.TUA) > Val(Datiprezzo.TIA) Then
                            If obbeVik.cboAirFlowVel.Tag = 2 Then
                                PrintLine(1, "Potenza termica..........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Portata aria.........................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            Else
                                PrintLine(1, "Potenza termica..........................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Portata aria.........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            End If
                            PrintLine(1, "Temperatura entrata aria.................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Velocita' aria........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Temperatura uscita aria..................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & "     Perdite di carico aria.................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        Else
                            If obbeVik.cboAirFlowVel.Tag = 2 Then
                                PrintLine(1, "Potenza frigorifera totale...............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Portata aria.........................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            Else
                                PrintLine(1, "Potenza frigorifera totale...............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Portata aria.........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            End If
                            PrintLine(1, "Potenza frigorifera sensibile............kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & "     Velocita' aria........................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Temp. entrata aria / umidita'..........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Perdite di carico aria.................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                            PrintLine(1, "Temp. uscita aria / umidita'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                            PrintLine(1, "Deumidificazione........................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        End If
                        PrintLine(1, " ")
                        ' The fluid name "ACQUA" is fixed text. Water coils print no TipoRefr in
                        ' any language.
                        PrintLine(1, "Fluido interno (ACQUA)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Temp. acqua entrata / uscita.............°C:" & String.Format("{0,9:0}", Datiprezzo.TIW) & "     Portata acqua.......................dm3/h:" & String.Format("{0,9:0}", Datiprezzo.QW))
                        PrintLine(1, "Glicole...................................%:" & String.Format("{0,9:0}", Datiprezzo.GLI) & "     Velocita' acqua.......................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VW))
                        ' The leading spaces stand in for an empty left column, as in English, so
                        ' the water pressure drop lines up under the right-hand values.
                        PrintLine(1, "                                                          Perdite di carico acqua...............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPW))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prezzo")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The Italian water price row matches the other two Italian price rows
                        ' word for word.
                        PrintLine(1, "Prezzo f.co nostra fabbrica.........Euro/pz:" & String.Format("{0,9:0}", lblPrice.Text) & "     validità prezzi per consegne fino a " & Format(PriceValidity, "dd/MM/yyyy"))
                        PrintLine(1, "______________________________________________________________________________________________________________")
                End Select
            ' The German layouts mirror the English ones except for the date format in the price
            ' row.
            Case "DE"
                ' The German blocks branch on the same three codes. Any other Funzionamento leaves
                ' the German report empty.
                Select Case Datiprezzo.Funzionamento
                    Case "C"
                        PrintLine(1, "Projekt")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Betreff....................................: " & obbeVik.txtProject.Text)
                        PrintLine(1, "Kunde......................................: " & obbeVik.txtCustomer.Text)
                        PrintLine(1, " ")
                        PrintLine(1, "Abmessungen")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Bezeichnung................................: " & Datiprezzo.Sigla)
                        ' The German geometry row shows GeomDescription under the label
                        ' "Rohrteilung", with the same value as the other languages.
                        PrintLine(1, "Rohrteilung................................: " & Datiprezzo.GeomDescription)
                        PrintLine(1, "Rahmen.....................................: " & lblFrame.Text)
                        PrintLine(1, "Rohre......................................: " & lblTube.Text)
                        PrintLine(1, "Lamellen...................................: " & lblFins.Text)
                        PrintLine(1, " ")
                        PrintLine(1, "Berippte Hoehe ..........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Aussen Oberflaeche.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Berippte Laenge .........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Innenvolume...........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Berippte Tiefe...........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rohrreihen.................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Lamellenabstand..........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Kreislaeufe................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        ' The German heading translates the fluid name to "LUFT", while the
                        ' Italian and French headings keep "AIR".
                        PrintLine(1, "Aussenmedium (LUFT)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        If obbeVik.cboAirFlowVel.Tag = 2 Then
                            ' "Heizleistung" carries POTENZA with one decimal. The unit label
                            ' beside QA depends on Tag as in the other languages.
                            PrintLine(1, "Heizleistung.............................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Luftmenge............................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        Else
                            PrintLine(1, "Heizleistung.............................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Luftmenge............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        End If
                        PrintLine(1, "Lufttemperatur Ein.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Luftgeschwindigkeit...................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Lufttemperatur Aus.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & "     Luftdruckverluste......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, " ")
                        ' The German internal-fluid heading also embeds TipoRefr unchanged.
                        PrintLine(1, "Innenmedium (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' TC is printed before TE in the German condenser block as well, with QR
                        ' and DPR in the right column.
                        PrintLine(1, "Kondensationstemp. / Unterkuehlung.....°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & "     Kaeltemittelmenge....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Verdampfungstemp. / Ueberhiztung.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & "     Kaeltemitteldruckverluste.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Preis")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Here the dots are literal characters in the format, so the German date
                        ' always reads like 31.12.2025 whatever the culture.
                        PrintLine(1, "Preis ab Werk......................Euro/Stk:" & String.Format("{0,9:0}", lblPrice.Text) & "     Preisgueltigkeit fuer Lieferungen bis " & Format(PriceValidity, "dd.MM.yyyy"))
                        ' This rule ends the German condenser report, whose only other difference
                        ' from English is the dotted date in the price row.
                        PrintLine(1, "______________________________________________________________________________________________________________")
                    ' The German evaporator block follows the English evaporator order row for
                    ' row.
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
                        PrintLine(1, "Berippte Hoehe ..........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Aussen Oberflaeche.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Berippte Laenge .........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Innenvolume...........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Berippte Tiefe...........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rohrreihen.................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Lamellenabstand..........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Kreislaeufe................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Aussenmedium (LUFT)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        If obbeVik.cboAirFlowVel.Tag = 2 Then
                            ' "Kuehlleistung totale" is the total cooling capacity. "Kuehlleistung
                            ' sensibel" on the next row prints QSEN.
                            PrintLine(1, "Kuehlleistung totale.....................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Luftmenge............................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        Else
                            PrintLine(1, "Kuehlleistung totale.....................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Luftmenge............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        End If
                        PrintLine(1, "Kuehlleistung sensibel...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & "     Luftgeschwindigkeit...................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Lufttemperatur Ein / Feuchte...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Luftdruckverluste......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, "Lufttemperatur Aus / Feuchte...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                        ' "Entfeuchtung" prints DEUM rounded to whole litres per hour.
                        PrintLine(1, "Entfeuchtung............................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        PrintLine(1, " ")
                        PrintLine(1, "Innenmedium (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' TE comes first in the German evaporator block, as in English and
                        ' Italian.
                        PrintLine(1, "Verdampfungstemp. / Ueberhitzung.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & "     Kaeltemittelmenge....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Kondensationstemp. / Unterkuehlung.....°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & "     Kaeltemitteldruckverluste.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Preis")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The German evaporator price row uses the literal-dot date format, like
                        ' the other German blocks.
                        PrintLine(1, "Preis ab Werk......................Euro/Stk:" & String.Format("{0,9:0}", lblPrice.Text) & "     Preisgueltigkeit fuer Lieferungen bis " & Format(PriceValidity, "dd.MM.yyyy"))
                        PrintLine(1, "______________________________________________________________________________________________________________")
                    ' The German water block uses the same temperature test to choose between
                    ' heating and cooling rows.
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
                        PrintLine(1, "Berippte Hoehe ..........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Aussen Oberflaeche.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Berippte Laenge .........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Innenvolume...........................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Berippte Tiefe...........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rohrreihen.................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Lamellenabstand..........................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Kreislaeufe................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Aussenmedium (LUFT)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Val gives the same comparison as in the English and Italian water
                        ' blocks. For example, "35" and "20" pick the heating rows, and equal
                        ' values pick cooling.
                        If Val(Datiprezzo.TUA) > Val(Datiprezzo.TIA) Then
                            If obbeVik.cboAirFlowVel.Tag = 2 Then
                                PrintLine(1, "Heizleistung.............................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Luftmenge............................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            Else
                                PrintLine(1, "Heizleistung.............................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Luftmenge............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            End If
                            PrintLine(1, "Lufttemperatur Ein.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Luftgeschwindigkeit...................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Lufttemperatur Aus.......................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & "     Luftdruckverluste......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        Else
                            If obbeVik.cboAirFlowVel.Tag = 2 Then
                                PrintLine(1, "Kuehlleistung totale.....................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Luftmenge............................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            Else
                                PrintLine(1, "Kuehlleistung totale.....................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Luftmenge............................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            End If
                            PrintLine(1, "Kuehlleistung sensibel...................kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & "     Luftgeschwindigkeit...................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Lufttemperatur Ein / Feuchte...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Luftdruckverluste......................Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                            PrintLine(1, "Lufttemperatur Aus / Feuchte...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                            PrintLine(1, "Entfeuchtung............................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        End If
                        PrintLine(1, " ")
                        ' "WASSER" is fixed text, in place of TipoRefr.
                        PrintLine(1, "Innenmedium (WASSER)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Wassertemperatur Ein / Aus...............°C:" & String.Format("{0,9:0}", Datiprezzo.TIW) & "     Wassermenge.........................dm3/h:" & String.Format("{0,9:0}", Datiprezzo.QW))
                        PrintLine(1, "Glykol....................................%:" & String.Format("{0,9:0}", Datiprezzo.GLI) & "     Wassergeschwindigkeit.................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VW))
                        ' The padded row puts the water pressure drop DPW in the right-hand
                        ' column, with the left column left blank.
                        PrintLine(1, "                                                          Wasserdruckverluste...................kPa:" & String.Format("{0,9:0}", Datiprezzo.DPW))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Preis")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The German water price row prints the date with literal dots, so it
                        ' reads the same on every machine.
                        PrintLine(1, "Preis ab Werk......................Euro/Stk:" & String.Format("{0,9:0}", lblPrice.Text) & "     Preisgueltigkeit fuer Lieferungen bis " & Format(PriceValidity, "dd.MM.yyyy"))
                        PrintLine(1, "______________________________________________________________________________________________________________")

                End Select
            ' The French layouts mirror the English ones row for row and keep the "/" date format.
            Case "FR"
                ' The French blocks branch on the same three codes and write nothing for any other
                ' value.
                Select Case Datiprezzo.Funzionamento
                    Case "C"
                        PrintLine(1, "Project")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Reference..................................: " & obbeVik.txtProject.Text)
                        ' Only the customer label changes to "Client". The reference and customer
                        ' values still come from obbeVik's text boxes.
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
                        PrintLine(1, "Hauteur ailetee .........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Surface exterieure.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Longueur ailetee ........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Volume interieur......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondeur ailetee.......................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rangs......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Ecartements d'ailettes...................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        ' The French heading keeps "AIR" as in English. The internal-fluid heading
                        ' below embeds TipoRefr.
                        PrintLine(1, "Fluid exterieur (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        If obbeVik.cboAirFlowVel.Tag = 2 Then
                            ' "Puissance calorique" prints POTENZA with one decimal, and the Tag
                            ' test chooses the unit.
                            PrintLine(1, "Puissance calorique......................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Debit d'air..........................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        Else
                            PrintLine(1, "Puissance calorique......................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Debit d'air..........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        End If
                        PrintLine(1, "Temperature de l'air entree..............°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Vitesse de l'air......................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Temperature de l'air sortie..............°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & "     Pertes de charge de l'air..............Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, " ")
                        PrintLine(1, "Fluid interieur (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' In the French condenser block TC comes before TE, with QR and DPR in the
                        ' right column.
                        PrintLine(1, "Temp. condensation / Sous-rafroidess...°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & "     Debit refrigerant....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Temp. evaporation / sourchauffage......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & "     Pertes de charge refrigerant..........kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prix")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The typographic apostrophe and accented letters pass through the same
                        ' file functions on the way out and back, so they reach the document as
                        ' written only if the file encoding in use holds them.
                        PrintLine(1, "Prix f.co notre usine...............Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text) & "     Validité du prix pour livraisons jusqu’au " & Format(PriceValidity, "dd/MM/yyyy"))
                        ' This rule ends the French condenser report.
                        PrintLine(1, "______________________________________________________________________________________________________________")

                    ' The French evaporator block adds total and sensible cooling capacity and
                    ' dehumidification, as in the other languages.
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
                        PrintLine(1, "Hauteur ailetee .........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Surface exterieure.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Longueur ailetee ........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Volume interieur......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondeur ailetee.......................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rangs......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Ecartements d'ailettes...................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluid exterieur (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        If obbeVik.cboAirFlowVel.Tag = 2 Then
                            ' "Puissance frigorifique totale" is POTENZA. QSEN follows on the next
                            ' row as the sensible part.
                            PrintLine(1, "Puissance frigorifique totale............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Debit d'air..........................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        Else
                            PrintLine(1, "Puissance frigorifique totale............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Debit d'air..........................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                        End If
                        PrintLine(1, "Puissance frigorifique sensible..........kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & "     Velocite' de l'air....................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                        PrintLine(1, "Temp. air entree / humidite'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Pertes de charge de l'air..............Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        PrintLine(1, "Temp. air sortie / humidite'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                        ' Dehumidification is printed in whole litres per hour, alone on its row.
                        PrintLine(1, "Deshumidification.......................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        PrintLine(1, " ")
                        PrintLine(1, "Fluid interieur (" & Datiprezzo.TipoRefr & ")")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' TE comes first in the French evaporator block, so the left column order
                        ' matches the other evaporator layouts.
                        PrintLine(1, "Temp. evaporation / surchauffage.......°C/K:" & String.Format("{0,9:0}", Datiprezzo.TE) & "     Debit refrigerant....................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QR))
                        PrintLine(1, "Temp. condensation / sous-refroidess...°C/K:" & String.Format("{0,9:0}", Datiprezzo.TC) & "     Pertes de charge refrigerant..........kPa:" & String.Format("{0,9:0}", Datiprezzo.DPR))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prix")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' The French price row keeps the "/" date format and the typographic
                        ' apostrophe noted above.
                        PrintLine(1, "Prix f.co notre usine...............Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text) & "     Validité du prix pour livraisons jusqu’au " & Format(PriceValidity, "dd/MM/yyyy"))
                        PrintLine(1, "______________________________________________________________________________________________________________")
                    ' The French water block uses the same temperature and Tag tests as the other
                    ' water layouts.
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
                        PrintLine(1, "Hauteur ailetee .........................mm:" & String.Format("{0,9:0}", lblAltezza.Text) & "     Surface exterieure.....................m2:" & String.Format("{0,9:0.0}", Datiprezzo.SE))
                        PrintLine(1, "Longueur ailetee ........................mm:" & String.Format("{0,9:0}", lblLunghezza.Text) & "     Volume interieur......................dm3:" & String.Format("{0,9:0.0}", Datiprezzo.VI))
                        PrintLine(1, "Profondeur ailetee.......................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoRanghi * Datiprezzo.Ranghi))
                        PrintLine(1, "Rangs......................................:" & String.Format("{0,9:0}", Datiprezzo.Ranghi))
                        PrintLine(1, "Ecartements d'ailettes...................mm:" & String.Format("{0,9:0.0}", Datiprezzo.PassoAlette / 10))
                        PrintLine(1, "Circuits...................................:" & String.Format("{0,9:0}", Datiprezzo.Circuiti))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Fluid exterieur (AIR)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        ' Val is applied to TUA and TIA as in the other languages, so equal
                        ' temperatures again take the cooling rows.
                        If Val(Datiprezzo.TUA) > Val(Datiprezzo.TIA) Then
                            If obbeVik.cboAirFlowVel.Tag = 2 Then
                                PrintLine(1, "Puissance calorique......................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Debit de l'air.......................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            Else
                                PrintLine(1, "Puissance calorique......................kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Debit de l'air.......................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            End If
                            PrintLine(1, "Temp. de l'air entree....................°C:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Vitesse de l'air......................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Temp. de l'air sortie....................°C:" & String.Format("{0,9:0}", Datiprezzo.TUA) & "     Pertes de charge de l'air..............Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                        Else
                            If obbeVik.cboAirFlowVel.Tag = 2 Then
                                PrintLine(1, "Puissance frigorifique totale............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Debit de l'air.......................kg/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            Else
                                PrintLine(1, "Puissance frigorifique totale............kW:" & String.Format("{0,9:0.0}", Datiprezzo.POTENZA) & "     Debit de l'air.......................m3/h:" & String.Format("{0,9:0}", Datiprezzo.QA))
                            End If
                            PrintLine(1, "Puissance frigorifique sensible..........kW:" & String.Format("{0,9:0.0}", Datiprezzo.QSEN) & "     Vitesse de l'air......................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VA))
                            PrintLine(1, "Temp. air entree / humidite'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TIA) & "     Pertes de charge de l'air..............Pa:" & String.Format("{0,9:0}", Datiprezzo.DPA))
                            PrintLine(1, "Temp. air sortie / humidite'...........°C/%:" & String.Format("{0,9:0}", Datiprezzo.TUA))
                            PrintLine(1, "Deshumidification.......................l/h:" & String.Format("{0,9:0}", Datiprezzo.DEUM))
                        End If
                        PrintLine(1, " ")
                        ' "EAU" is fixed text, since water coils print no refrigerant name.
                        PrintLine(1, "Fluid interieur (EAU)")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Temp. eau entree / sortie................°C:" & String.Format("{0,9:0}", Datiprezzo.TIW) & "     Debit d'eau.........................dm3/h:" & String.Format("{0,9:0}", Datiprezzo.QW))
                        PrintLine(1, "Glycol....................................%:" & String.Format("{0,9:0}", Datiprezzo.GLI) & "     Vitesse de l'eau......................m/s:" & String.Format("{0,9:0.0}", Datiprezzo.VW))
                        ' The padded row aligns the water pressure drop DPW with the right-hand
                        ' column.
                        PrintLine(1, "                                                          Pertes de charge de l'eau.............kPa:" & String.Format("{0,9:0}", Datiprezzo.DPW))
                        PrintLine(1, " ")
                        PrintLine(1, " ")
                        PrintLine(1, "Prix")
                        PrintLine(1, "______________________________________________________________________________________________________________")
                        PrintLine(1, "Prix f.co notre usine...............Euro/pc:" & String.Format("{0,9:0}", lblPrice.Text) & "     Validité du prix pour livraisons jusqu’au " & Format(PriceValidity, "dd/MM/yyyy"))
                        ' This rule is the last line of the French water report.
                        PrintLine(1, "______________________________________________________________________________________________________________")
                End Select
        End Select

        '</DIMENSIONE>
        FileClose(1)

        ' The template depends only on Funzionamento and not on the language, so the surrounding
        ' template text is the same for all four languages. An unmatched value leaves the name
        ' Nothing.
        Dim _strNomeFile As String = Nothing
        ' The same three codes that chose the report layout now pick the template, so the report
        ' text and its surrounding template belong to the same coil type. Under Option Compare
        ' Text a lower-case code also matches.
        Select Case Datiprezzo.Funzionamento
            Case "C"
                ' Path is the folder string already used for the text report. Templates, the
                ' intermediate text file and the output document all sit in that one folder.
                _strNomeFile = Path & "\_TO_COPY_PRICE_COND.DOCX"
            Case "E"
                ' The evaporator template is the one used whenever the report was built from an
                ' evaporator block.
                _strNomeFile = Path & "\_TO_COPY_PRICE_EVAP.DOCX"
            Case "W"
                ' The water template pairs with the water blocks, and only water coils go through
                ' the collector-size mapping further down.
                _strNomeFile = Path & "\_TO_COPY_PRICE_WATE.DOCX"
        End Select

        ' The template must provide the bookmarks used below: SoftwareVersion, DATA, PassoAlette,
        ' CoperchioSup, CoperchioInf, BH, HT, SpallaSx, SpallaDx, BL, LT, BT, DiaIN and DiaOUT.
        Dim _objDocument As New Spire.Doc.Document(_strNomeFile)
        ' Only the first section is fetched, because the report paragraph is taken from it.
        Dim _objSection As Spire.Doc.Section = _objDocument.Sections(0)
        ' The paragraph reference is taken before any bookmark content is replaced, so it points
        ' to the template's first paragraph as it was loaded.
        Dim _objParagraph As Spire.Doc.Documents.Paragraph = _objSection.Paragraphs(0) '<-- Selezione Paragrafo
        ' The report relies on a fixed-width font. The dot-padded labels and 9-character value
        ' fields only line up in columns when every character has the same width.
        Dim _objStyle As New Spire.Doc.Documents.ParagraphStyle(_objDocument)
        ' ApplyStyle below looks the style up by this name, so the two must stay the same.
        _objStyle.Name = "Consolas"
        ' The font is set by family name only. If Consolas is missing on the machine that opens
        ' the document, the viewer substitutes another font, and a proportional substitute breaks
        ' the column alignment.
        _objStyle.CharacterFormat.FontName = "Consolas"
        ' FontSize is in points. The two-column rows are long, so a larger size makes them more
        ' likely to wrap, and a wrapped row no longer lines up with the rows around it.
        _objStyle.CharacterFormat.FontSize = 8
        ' The style has to be in the document's style collection before ApplyStyle can find it by
        ' name.
        _objDocument.Styles.Add(_objStyle)

        ' One navigator serves every bookmark. Each MoveToBookmark repositions it, and the next
        ' ReplaceBookmarkContent acts on the bookmark it now points to.
        Dim _objNavigator As New Spire.Doc.Documents.BookmarksNavigator(_objDocument)
        ' SoftwareVersion receives the running program's ProductVersion. It is the only bookmark
        ' filled before the report text is read back.
        _objNavigator.MoveToBookmark("SoftwareVersion")
        ' The second argument of ReplaceBookmarkContent tells whether the bookmark's existing
        ' formatting is kept. Only the version text is written without keeping it.
        _objNavigator.ReplaceBookmarkContent(Application.ProductVersion, False)

        ' Concatenating onto Nothing behaves like an empty string, so the first line needs no
        ' special case.
        Dim _strDocText As String = Nothing

        '<DIMENSIONE>
        FileOpen(1, Path & "\OUTPUT_P_DIM.TXT", OpenMode.Input)
        ' LineInput drops the line terminators. Each line is joined back with a single line feed,
        ' which leaves a trailing line feed after the last line.
        While Not EOF(1)
            ' LineInput returns each line without its terminator, and a line feed is added back.
            ' For example, a report of the lines "A", "B" and "C" becomes "A", LF, "B", LF, "C",
            ' LF.
            _strDocText = _strDocText & LineInput(1) & vbLf
        End While
        ' Closing file number 1 frees the number, so the next print can reopen it for output.
        FileClose(1)

        ' The report text is assigned to _objParagraph, which is paragraph 0 of section 0 taken at
        ' the start. Moving the navigator to DATA does not decide where the text lands, so the
        ' template's first paragraph must be the report slot.
        _objNavigator.MoveToBookmark("DATA")
        ' Setting Text replaces everything already in that paragraph, so whatever the template
        ' held there is lost.
        _objParagraph.Text = _strDocText
        ' The style is applied by the name set above. All report lines, joined by line feeds, are
        ' in this one paragraph and so share the 8-point fixed-width format.
        _objParagraph.ApplyStyle(_objStyle.Name)

        '</DIMESIONE>

        _objNavigator.MoveToBookmark("PassoAlette")
        ' CStr applies no fixed format and uses the current culture's decimal separator. 21 gives
        ' "2.1" or "2,1", and 20 gives just "2", unlike the one-decimal value in the report.
        _objNavigator.ReplaceBookmarkContent(CStr(Datiprezzo.PassoAlette / 10), True)
        ' The cover and shoulder bookmarks are filled after the report paragraph. The values come
        ' from the editable text boxes, not from Datiprezzo.
        _objNavigator.MoveToBookmark("CoperchioSup")
        ' These bookmarks take the text boxes exactly as typed, with no numeric check or
        ' formatting.
        _objNavigator.ReplaceBookmarkContent(txtCoperchioSup.Text, True)
        _objNavigator.MoveToBookmark("CoperchioInf")
        ' The lower cover may differ from the upper one. Both start from PiegaCoperchio in
        ' euPrezzo_Load but are edited separately.
        _objNavigator.ReplaceBookmarkContent(txtCoperchioInf.Text, True)
        _objNavigator.MoveToBookmark("BH")
        ' BH and BL reuse the same label text as the finned height and length rows of the report,
        ' so both places always show the same figures.
        _objNavigator.ReplaceBookmarkContent(lblAltezza.Text, True)
        ' HT is the text cmdUpdate_Click last wrote, for example 600 + 30 + 30 = 660. If a cover
        ' is edited without pressing Update, HT keeps the old total while the cover bookmarks show
        ' the new value.
        _objNavigator.MoveToBookmark("HT")
        _objNavigator.ReplaceBookmarkContent(txtHT.Text, True)
        _objNavigator.MoveToBookmark("SpallaSx")
        ' The left and right shoulders are written as typed. Their sum with the finned length is
        ' only in LT if Update was pressed after editing.
        _objNavigator.ReplaceBookmarkContent(txtSpallaSx.Text, True)
        _objNavigator.MoveToBookmark("SpallaDx")
        _objNavigator.ReplaceBookmarkContent(txtSpallaDx.Text, True)
        _objNavigator.MoveToBookmark("BL")
        ' BL uses lblLunghezza.Text, the finned length as euPrezzo_Load showed it from
        ' Datiprezzo.Lunghezza.
        _objNavigator.ReplaceBookmarkContent(lblLunghezza.Text, True)
        _objNavigator.MoveToBookmark("LT")
        ' LT holds the total length from cmdUpdate_Click, for example 1200 + 25 + 25 = 1250 with
        ' both shoulders at 25.
        _objNavigator.ReplaceBookmarkContent(txtLT.Text, True)
        _objNavigator.MoveToBookmark("BT")
        ' BT takes the frame-depth text box, which euPrezzo_Load fills from ProfonditaTelaio. It
        ' is not the finned depth printed in the report as row pitch times rows.
        _objNavigator.ReplaceBookmarkContent(txtProfondita.Text, True)

        'Gestisco i collettori per i modelli di acqua
        If Datiprezzo.Funzionamento = "W" Then
            ' The codes are compared as strings. "10" matches, but "10.0", " 10" or an empty value
            ' fall through to Case Else.
            Select Case Datiprezzo.CollIn
                ' Chr with 188, 189 and 190 gives the ¼, ½ and ¾ glyphs only on an ANSI code page
                ' that has them. The existing comments name the intended sizes.
                Case "10", "12", "16" 'Collettore 1/2"
                    ' CollIn is overwritten with the inch label, so its code is gone after this
                    ' point. Feeding the result through this mapping again would hit Case Else and
                    ' give 4".
                    Datiprezzo.CollIn = Chr(189) & Chr(34)
                ' "22" becomes the three-quarter glyph followed by Chr(34), the double quote used
                ' as the inch mark.
                Case "22"             'Collettore 3/4"
                    Datiprezzo.CollIn = Chr(190) & Chr(34)
                Case "28"             'Collettore 1"
                    ' The & operator turns the integer 1 into "1", so "28" becomes 1 followed by
                    ' an inch mark.
                    Datiprezzo.CollIn = 1 & Chr(34)
                Case "35"             'Collettore 1"1/4"
                    ' "35" gives "1", then the quarter glyph from Chr(188), then the inch mark.
                    Datiprezzo.CollIn = 1 & Chr(188) & Chr(34)
                Case "42"             'Collettore 1"1/2"
                    ' "42" gives "1", the half glyph and the inch mark, so one-and-a-half inches
                    ' reads as a single short label.
                    Datiprezzo.CollIn = 1 & Chr(189) & Chr(34)
                ' Two codes share the 2-inch label, as "10", "12" and "16" share the half-inch one
                ' above.
                Case "48", "54"       'Collettore 2"
                    Datiprezzo.CollIn = 2 & Chr(34)
                Case "67"             'Collettore 2"1/2"
                    ' "67" gives "2", the half glyph and the inch mark.
                    Datiprezzo.CollIn = 2 & Chr(189) & Chr(34)
                Case "76"             'Collettore 3"
                    ' "76" maps to 3 inches, the largest size listed before the Case Else
                    ' fallback.
                    Datiprezzo.CollIn = 3 & Chr(34)
                Case Else
                    ' Every code not listed above becomes 4".
                    Datiprezzo.CollIn = 4 & Chr(34)
            End Select
            ' Water coils always get the same size on outlet and inlet. For condensers and
            ' evaporators both values are printed as already stored.
            Datiprezzo.CollOut = Datiprezzo.CollIn
        End If

        ' For condensers and evaporators DiaIN receives CollIn unchanged, the same value
        ' euPrezzo_Load showed as "1x Ø…mm". For water coils it receives the inch label built
        ' above.
        _objNavigator.MoveToBookmark("DiaIN")
        ' The diameter sign is added here, so CollIn and CollOut must not already contain it.
        _objNavigator.ReplaceBookmarkContent("Ø " & Datiprezzo.CollIn, True)
        ' For water coils DiaOUT matches DiaIN because CollOut was just copied from CollIn. Other
        ' coil types print their own stored outlet value.
        _objNavigator.MoveToBookmark("DiaOUT")
        ' This is the last bookmark filled. The document is saved only after every bookmark above
        ' has been written.
        _objNavigator.ReplaceBookmarkContent("Ø " & Datiprezzo.CollOut, True)
        ' The output name is fixed, so each run overwrites the previous quotation in the same
        ' folder.
        _objDocument.SaveToFile(Path & "\OUTPUT_SINGLE.DOCX", Spire.Doc.FileFormat.Docx)
        ' Opens the file with whatever program the shell associates with .docx, without waiting
        ' for it.
        OpenDocument(Path & "\OUTPUT_SINGLE.DOCX")

        ' The form closes right after the viewer starts, so the form's values are not kept for
        ' another print.
        Me.Close()
    End Sub

End Class
