' Copies the selected result rows of the lswVer list to the clipboard as tab-separated text. The
' text has a header row and a units row laid out for the current calculation type: EVAP, COND,
' HEAT or COOL. The click handler first snaps the height in txtH down to the step of the geometry
' in Geom and stores it in A1Dim, then maps Geom and Fins to descriptive texts shared by every
' row. Rows are written to OUTPUT_COPY.TXT under main.Path through file number 1, read back line
' by line, optionally passed through main.ReplacePointToComma, joined with line feeds and put on
' the clipboard. Option Compare Text makes every string comparison here ignore letter case,
' including the Select Case matches on Geom, Fins and CalcType.
Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the copy button. It reads form-level values (Geom, Fins, CalcType, Tpr1, FinSpa) and
    ''' several controls. As side effects it rewrites txtH, sets A1Dim, may select every item of
    ''' lswVer, and leaves OUTPUT_COPY.TXT on disk holding the last copied table.
    ''' </summary>
    Private Sub cmdCopy_Click(sender As System.Object, e As System.EventArgs) Handles cmdCopy.Click

        ' Collects the final clipboard text; it starts as Nothing, which string concatenation
        ' treats as empty.
        Dim str2Output As String = Nothing
        ' Holds one tab-separated data row while it is built; it is reset to "" after each
        ' PrintLine so the next selected item starts fresh.
        Dim str2Clib As String
        ' Model designation built once per calculation type and repeated in the Designation column
        ' of every row.
        Dim str2Out As String = Nothing
        ' These three stay empty when Geom or Fins matches no case below, which leaves the
        ' Geometry, Tube or Fin Type cells blank in every row.
        Dim sTitle As String = ""
        Dim sConnections As String = ""
        Dim sFinType As String = ""
        ' Set to 1 once at least one list item is found selected; only one Case branch runs, so it
        ' is tested once.
        Dim nSel As Integer = 0

        ' On Error Resume Next stays active for the rest of the procedure: any statement that
        ' raises an error is skipped and execution continues with the next one, so a failing cell
        ' append leaves that cell and its tab out of the row.
        On Error Resume Next
        ' Kill raises an error when the file does not exist yet, for example on the first copy,
        ' and that error is ignored.
        Kill(main.Path & "\OUTPUT_COPY.TXT") 'make sure the file is empty
        Resume
        'restore temper holes if broken
        Select Case Geom
            ' Rounds the height down to a whole multiple of the geometry's step and writes it back
            ' into the text box. Example: 0722 with 340 gives Int(13.6) * 25 = 325. A value
            ' already on the step stays unchanged, and geometries not listed keep the typed
            ' height.
            Case "0517", "0517R"
                txtH.Text = Int(txtH.Text / 20) * 20
            Case "0722", "0722R"
                txtH.Text = Int(txtH.Text / 25) * 25
            Case "0822", "0822R"
                txtH.Text = Int(txtH.Text / 25) * 25
            Case "2512", "2512R"
                txtH.Text = Int(txtH.Text / 25) * 25
            Case "2522", "2522R"
                txtH.Text = Int(txtH.Text / 25) * 25
            Case "2525", "2525R"
                txtH.Text = Int(txtH.Text / 25) * 25
            Case "1026", "1026R"
                ' Step 30 here, for example 100 becomes Int(3.33) * 30 = 90.
                txtH.Text = Int(txtH.Text / 30) * 30
            Case "1226", "1226R"
                txtH.Text = Int(txtH.Text / 30) * 30
            Case "1235", "1235R", "1235S"
                txtH.Text = Int(txtH.Text / 40) * 40
        End Select
        ' Val reads the leading number, so non-numeric text gives 0. The Height column later
        ' multiplies by 1000 again and formats with "0": 325 gives 0.325 and prints as "325".
        A1Dim = Val(txtH.Text) / 1000

        ' Maps Geom to the Geometry and Tube column texts. Suffix R gives the grooved tube text;
        ' the plain and S variants give the smooth one.
        Select Case Geom
            Case "0517"
                sTitle = "20x17.3mm - staggered"
                sConnections = "5.00mm smooth"
            Case "0517R"
                sTitle = "20x17.3mm - staggered"
                sConnections = "5.00mm grooved"
            Case "0722"
                sTitle = "25x21.65mm - staggered"
                sConnections = "7.00mm smooth"
            Case "0722R"
                sTitle = "25x21.65mm - staggered"
                sConnections = "7.00mm grooved"
            Case "0822"
                sTitle = "25x21.65mm - staggered"
                sConnections = "7.94mm smooth"
            Case "0822R"
                sTitle = "25x21.65mm - staggered"
                sConnections = "7.94mm grooved"
            Case "2512"
                sTitle = "25x12.5mm - staggered"
                sConnections = "9.92mm smooth"
            Case "2512R"
                sTitle = "25x12.5mm - staggered"
                sConnections = "9.92mm grooved"
            Case "2522"
                sTitle = "25x21.65mm - staggered"
                sConnections = "9.52mm smooth"
            Case "2522R"
                sTitle = "25x21.65mm - staggered"
                sConnections = "9.52mm grooved"
            Case "2525"
                sTitle = "25x25mm - aligned"
                sConnections = "9.52mm smooth"
            Case "2525R"
                sTitle = "25x25mm - aligned"
                sConnections = "9.52mm grooved"
            Case "1026"
                sTitle = "30x26mm - staggered"
                sConnections = "9.52mm smooth"
            Case "1026R"
                sTitle = "30x26mm - staggered"
                sConnections = "9.52mm grooved"
            Case "1226"
                sTitle = "30x26mm - staggered"
                sConnections = "12mm smooth"
            Case "1226R"
                sTitle = "30x26mm - staggered"
                sConnections = "12mm grooved"
            Case "1235"
                sTitle = "40x35mm - staggered"
                sConnections = "12mm smooth"
            Case "1235R"
                sTitle = "40x35mm - staggered"
                sConnections = "12mm grooved"
            Case "1235S"
                sTitle = "40x35mm - staggered"
                sConnections = "12mm smooth"
        End Select
        ' Turns the fin letter into the Fin Type text. The bare letter itself ends the designation
        ' string built below.
        Select Case Fins
            Case "A"
                sFinType = "A - Aluminum"
            Case "C"
                sFinType = "C - Copper"
            Case "G"
                sFinType = "G - Aluminum, goldlack"
            Case "I"
                sFinType = "I - Aluminum, hydrophilic"
            Case "K"
                sFinType = "K - Aluminum, hydrophilic, louvered"
            Case "P"
                sFinType = "P - Aluminum, prepainted"
            Case "S"
                sFinType = "S - Copper, tinned"
            Case "T"
                sFinType = "T - Aluminum, louvered"
        End Select

        ' Opens file number 1 for output, creating or emptying the file; every PrintLine below
        ' writes to it and ends the line.
        FileOpen(1, main.Path & "\OUTPUT_COPY.TXT", OpenMode.Output)

        ' Each branch writes a header row, a units row, then one data row per selected item. A
        ' CalcType that matches no branch writes nothing, so the file stays empty.
        Select Case CalcType
            Case "EVAP"
                ' Designation traced: Geom "0722", Tpr1 12, 4 rows, FinSpa 2.5, length 800, 6
                ' circuits, fins "A" give "0722 EXX 12 04 25 0800 06A". The "00 " and "0000 "
                ' patterns zero-pad and add the separating space.
                str2Out = Geom & " EXX " & Format(Tpr1, "00 ") & Format(Val(txtRow.Text), "00 ") & Format(FinSpa * 10, "00 ") & Format(Val(txtL.Text), "0000 ") & Format(Val(txtCirc.Text), "00") & Fins
                ' 33 columns. The data rows append cells in the same order: Model is filled from
                ' txtProject, Geometry from sTitle and Tube from sConnections.
                PrintLine(1, "Vers" & Chr(&H9) & "Date" & Chr(&H9) & "Model" & Chr(&H9) & "Geometry" & Chr(&H9) & "Tube" & Chr(&H9) & "Fin Type" & Chr(&H9) _
                    & "Height" & Chr(&H9) & "Length" & Chr(&H9) & "Inside Volume" & Chr(&H9) & "Designation" & Chr(&H9) & "NR" & Chr(&H9) & "FS" & Chr(&H9) _
                    & "NC" & Chr(&H9) & "UT" & Chr(&H9) & "FTH" & Chr(&H9) & "H a.s.l." & Chr(&H9) & "QA" & Chr(&H9) & "VA" & Chr(&H9) & "DPA" & Chr(&H9) _
                    & "TAI" & Chr(&H9) & "RH" & Chr(&H9) & "TAO" & Chr(&H9) & "RH" & Chr(&H9) & "QTOT" & Chr(&H9) & "QSEN" & Chr(&H9) & "DEUM" & Chr(&H9) _
                    & "TE" & Chr(&H9) & "TS" & Chr(&H9) & "TC" & Chr(&H9) & "TU" & Chr(&H9) & "REFR" & Chr(&H9) & "QR" & Chr(&H9) & "DPR")
                ' Units row. Index 2 of cboAirFlowVel labels QA as kg/h, any other index as m3/h;
                ' that is the only difference between the two lines. Columns without a unit get a
                ' single space so the tab count still matches the header.
                If cboAirFlowVel.SelectedIndex = 2 Then
                    PrintLine(1, " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "mm" & Chr(&H9) & "dm3" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "m" & Chr(&H9) & "kg/h" & Chr(&H9) & "m/s" & Chr(&H9) & "Pa" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "kW" & Chr(&H9) & "kW" & Chr(&H9) & "l/h" & Chr(&H9) & "°C" & Chr(&H9) & "K" & Chr(&H9) & "°C" & Chr(&H9) & "K" & Chr(&H9) & " " & Chr(&H9) & "kg/h" & Chr(&H9) & "kPa")
                Else
                    PrintLine(1, " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "mm" & Chr(&H9) & "dm3" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "m" & Chr(&H9) & "m3/h" & Chr(&H9) & "m/s" & Chr(&H9) & "Pa" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "kW" & Chr(&H9) & "kW" & Chr(&H9) & "l/h" & Chr(&H9) & "°C" & Chr(&H9) & "K" & Chr(&H9) & "°C" & Chr(&H9) & "K" & Chr(&H9) & " " & Chr(&H9) & "kg/h" & Chr(&H9) & "kPa")
                End If

                ' Looks for any selected item and stops at the first one found.
                For l As Integer = 0 To lswVer.Items.Count - 1 'if no check box is selected
                    If lswVer.Items(l).Selected = True Then
                        nSel = 1
                        Exit For
                    End If
                Next l
                ' With nothing selected every item gets selected, so the whole table is copied and
                ' the list shows it selected afterwards. An empty list runs neither loop, leaving
                ' only the two header rows.
                If nSel = 0 Then
                    For l As Integer = 0 To lswVer.Items.Count - 1 'show all results
                        lswVer.Items(l).Selected = True
                    Next l
                End If

                ' Builds one output line per selected item, in list order.
                For l As Integer = 0 To lswVer.Items.Count - 1 'loop through all selected subitems
                    If lswVer.Items(l).Selected = True Then
                        ' Version and date cells; the date text is ten characters, wider than the
                        ' width of 6, so no padding is added.
                        str2Clib = System.Windows.Forms.Application.ProductVersion & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,6:dd/MM/yyyy}", System.DateTime.Now) & Chr(&H9)
                        str2Clib = str2Clib & Trim(txtProject.Text) & Chr(&H9)
                        str2Clib = str2Clib & sTitle & Chr(&H9)
                        str2Clib = str2Clib & sConnections & Chr(&H9)
                        str2Clib = str2Clib & sFinType & Chr(&H9)
                        ' Height cell comes from A1Dim, the rounded height.
                        str2Clib = str2Clib & Format(A1Dim * 1000, "0") & Chr(&H9)
                        str2Clib = str2Clib & txtL.Text & Chr(&H9)
                        str2Clib = str2Clib & lblVolInt.Text & Chr(&H9)
                        str2Clib = str2Clib & str2Out & Chr(&H9)
                        ' The argument here is text, and String does not implement IFormattable.
                        ' Composite formatting therefore applies only the width, as right-aligned
                        ' padding, and ignores the numeric pattern: "4" with {0,3:0} becomes "
                        ' 4".
                        str2Clib = str2Clib & String.Format("{0,3:0}", txtRow.Text) & Chr(&H9)
                        ' FinSpa is numeric, so the pattern applies here: 2.5 becomes " 2.5".
                        str2Clib = str2Clib & String.Format("{0,4:0.0}", FinSpa) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,4:0}", txtCirc.Text) & Chr(&H9)
                        str2Clib = str2Clib & Trim(txtUnusedTube.Text) & Chr(&H9)
                        ' FTH is taken from subitem 20, the evaporator rows' F.Th. column, although it is
                        ' the fifteenth column of the table.
                        str2Clib = str2Clib & String.Format("{0,5:0.00}", lswVer.Items(l).SubItems(20).Text) & Chr(&H9) 'FTH
                        str2Clib = str2Clib & String.Format("{0,5:0}", txtAltitude.Text) & Chr(&H9)
                        ' QA, VA and DPA come from subitems 1 to 3 as text, only padded to their
                        ' widths.
                        str2Clib = str2Clib & String.Format("{0,6:0}", lswVer.Items(l).SubItems(1).Text) & Chr(&H9)    'QA
                        str2Clib = str2Clib & String.Format("{0,6:0.00}", lswVer.Items(l).SubItems(2).Text) & Chr(&H9)  'VA
                        str2Clib = str2Clib & String.Format("{0,4:0}", lswVer.Items(l).SubItems(3).Text) & Chr(&H9)   'DPA
                        ' Subitem 4 holds two values joined by "/". Left up to IndexOf keeps the
                        ' text before the first slash. Mid is one-based, so IndexOf + 2 starts
                        ' just after the slash: "27.0/50" has its slash at index 4, giving "27.0"
                        ' and Mid(..., 6) = "50".
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(4).Text, lswVer.Items(l).SubItems(4).Text.IndexOf("/")) & Chr(&H9) 'TAI
                        ' Without a slash IndexOf returns -1, so Left raises an error and its
                        ' statement is skipped. Mid then starts at 1 and returns the whole text,
                        ' so every later cell moves one column left.
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(4).Text, lswVer.Items(l).SubItems(4).Text.IndexOf("/") + 2) & Chr(&H9) 'RH
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(5).Text, lswVer.Items(l).SubItems(5).Text.IndexOf("/")) & Chr(&H9) 'TAO
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(5).Text, lswVer.Items(l).SubItems(5).Text.IndexOf("/") + 2) & Chr(&H9) 'RH
                        ' QTOT, QSEN and DEUM are plain subitems 6 to 8, padded only.
                        str2Clib = str2Clib & String.Format("{0,8:0.00}", lswVer.Items(l).SubItems(6).Text) & Chr(&H9) 'QTOT
                        str2Clib = str2Clib & String.Format("{0,8:0.00}", lswVer.Items(l).SubItems(7).Text) & Chr(&H9) 'QSEN
                        str2Clib = str2Clib & String.Format("{0,7:0}", lswVer.Items(l).SubItems(8).Text) & Chr(&H9) 'DEUM
                        ' Subitem 9 gives TE and TS, subitem 10 gives TC and TU, both split at the
                        ' slash as above.
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(9).Text, lswVer.Items(l).SubItems(9).Text.IndexOf("/")) & Chr(&H9) 'TE
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(9).Text, lswVer.Items(l).SubItems(9).Text.IndexOf("/") + 2) & Chr(&H9) 'TS
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(10).Text, lswVer.Items(l).SubItems(10).Text.IndexOf("/")) & Chr(&H9) 'TC
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(10).Text, lswVer.Items(l).SubItems(10).Text.IndexOf("/") + 2) & Chr(&H9) 'TU
                        ' Refrigerant name comes from cboRefr, right-aligned in six characters.
                        str2Clib = str2Clib & String.Format("{0,6}", cboRefr.Text) & Chr(&H9)  'REFR
                        str2Clib = str2Clib & String.Format("{0,5:0}", lswVer.Items(l).SubItems(11).Text) & Chr(&H9) 'QR
                        str2Clib = str2Clib & String.Format("{0,5:0}", lswVer.Items(l).SubItems(12).Text) & Chr(&H9) 'DPR
                        ' Writes the finished row and clears the buffer for the next item.
                        PrintLine(1, str2Clib)
                        str2Clib = ""
                    End If
                Next l

            ' Condenser layout, with CXX in the designation. It has 29 columns: the air side has
            ' single TAI and TAO without RH, QSEN or DEUM, and the refrigerant pairs come in TC/TU
            ' then TE/TS order.
            Case "COND"
                str2Out = Geom & " CXX " & Format(Tpr1, "00 ") & Format(Val(txtRow.Text), "00 ") & Format(FinSpa * 10, "00 ") & Format(Val(txtL.Text), "0000 ") & Format(Val(txtCirc.Text), "00") & Fins
                PrintLine(1, "Vers" & Chr(&H9) & "Date" & Chr(&H9) & "Model" & Chr(&H9) & "Geometry" & Chr(&H9) & "Tube" & Chr(&H9) & "Fin Type" & Chr(&H9) _
                    & "Height" & Chr(&H9) & "Length" & Chr(&H9) & "Inside Volume" & Chr(&H9) & "Designation" & Chr(&H9) & "NR" & Chr(&H9) & "FS" & Chr(&H9) _
                    & "NC" & Chr(&H9) & "UT" & Chr(&H9) & "FTH" & Chr(&H9) & "H a.s.l." & Chr(&H9) & "QA" & Chr(&H9) & "VA" & Chr(&H9) & "DPA" & Chr(&H9) _
                    & "TAI" & Chr(&H9) & "TAO" & Chr(&H9) & "QTOT" & Chr(&H9) & "TC" & Chr(&H9) & "TU" & Chr(&H9) & "TE" & Chr(&H9) & "TS" & Chr(&H9) _
                    & "REFR" & Chr(&H9) & "QR" & Chr(&H9) & "DPR")
                ' Same kg/h versus m3/h choice for QA as in the other branches.
                If cboAirFlowVel.SelectedIndex = 2 Then
                    PrintLine(1, " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "mm" & Chr(&H9) & "dm3" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "m" & Chr(&H9) & "kg/h" & Chr(&H9) & "m/s" & Chr(&H9) & "Pa" & Chr(&H9) & "°C" & Chr(&H9) & "°C" & Chr(&H9) & "kW" & Chr(&H9) & "°C" & Chr(&H9) & "K" & Chr(&H9) & "°C" & Chr(&H9) & "K" & Chr(&H9) & " " & Chr(&H9) & "kg/h" & Chr(&H9) & "kPa")
                Else
                    PrintLine(1, " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "mm" & Chr(&H9) & "dm3" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "m" & Chr(&H9) & "m3/h" & Chr(&H9) & "m/s" & Chr(&H9) & "Pa" & Chr(&H9) & "°C" & Chr(&H9) & "°C" & Chr(&H9) & "kW" & Chr(&H9) & "°C" & Chr(&H9) & "K" & Chr(&H9) & "°C" & Chr(&H9) & "K" & Chr(&H9) & " " & Chr(&H9) & "kg/h" & Chr(&H9) & "kPa")
                End If

                ' Same select-all-when-none-selected rule as the EVAP branch.
                For l As Integer = 0 To lswVer.Items.Count - 1 'if no check box is selected
                    If lswVer.Items(l).Selected = True Then
                        nSel = 1
                        Exit For
                    End If
                Next l
                If nSel = 0 Then
                    For l As Integer = 0 To lswVer.Items.Count - 1 'show all results
                        lswVer.Items(l).Selected = True
                    Next l
                End If

                For l As Integer = 0 To lswVer.Items.Count - 1 'loop through all selected subitems
                    If lswVer.Items(l).Selected = True Then
                        str2Clib = System.Windows.Forms.Application.ProductVersion & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,6:dd/MM/yyyy}", System.DateTime.Now) & Chr(&H9)
                        str2Clib = str2Clib & Trim(txtProject.Text) & Chr(&H9)
                        str2Clib = str2Clib & sTitle & Chr(&H9)
                        str2Clib = str2Clib & sConnections & Chr(&H9)
                        str2Clib = str2Clib & sFinType & Chr(&H9)
                        str2Clib = str2Clib & Format(A1Dim * 1000, "0") & Chr(&H9)
                        str2Clib = str2Clib & txtL.Text & Chr(&H9)
                        str2Clib = str2Clib & lblVolInt.Text & Chr(&H9)
                        str2Clib = str2Clib & str2Out & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,3:0}", txtRow.Text) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,4:0.0}", FinSpa) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,4:0}", txtCirc.Text) & Chr(&H9)
                        str2Clib = str2Clib & Trim(txtUnusedTube.Text) & Chr(&H9)
                        ' FTH comes from subitem 19 in condenser rows.
                        str2Clib = str2Clib & String.Format("{0,5:0.00}", lswVer.Items(l).SubItems(19).Text) & Chr(&H9) 'FTH
                        str2Clib = str2Clib & String.Format("{0,5:0}", txtAltitude.Text) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,6:0}", lswVer.Items(l).SubItems(1).Text) & Chr(&H9) 'QA
                        str2Clib = str2Clib & String.Format("{0,6:0.00}", lswVer.Items(l).SubItems(2).Text) & Chr(&H9) 'VA
                        str2Clib = str2Clib & String.Format("{0,4:0}", lswVer.Items(l).SubItems(3).Text) & Chr(&H9) 'DPA
                        ' Inlet and outlet air temperatures and QTOT are single values here, so
                        ' they are padded to widths 6, 9 and 11 instead of being split.
                        str2Clib = str2Clib & String.Format("{0,6:0.0}", lswVer.Items(l).SubItems(4).Text) & Chr(&H9) 'TAI
                        str2Clib = str2Clib & String.Format("{0,9:0.0}", lswVer.Items(l).SubItems(5).Text) & Chr(&H9) 'TAO
                        str2Clib = str2Clib & String.Format("{0,11:0.00}", lswVer.Items(l).SubItems(6).Text) & Chr(&H9) 'QTOT
                        ' Subitem 7 splits into TC and TU, subitem 8 into TE and TS.
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(7).Text, lswVer.Items(l).SubItems(7).Text.IndexOf("/")) & Chr(&H9) 'TC
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(7).Text, lswVer.Items(l).SubItems(7).Text.IndexOf("/") + 2) & Chr(&H9) 'TU
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(8).Text, lswVer.Items(l).SubItems(8).Text.IndexOf("/")) & Chr(&H9) 'TE
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(8).Text, lswVer.Items(l).SubItems(8).Text.IndexOf("/") + 2) & Chr(&H9) 'TS
                        ' The condenser refrigerant comes from cboRefrCond, not cboRefr.
                        str2Clib = str2Clib & String.Format("{0,6}", cboRefrCond.Text) & Chr(&H9) 'REFR
                        str2Clib = str2Clib & String.Format("{0,5:0}", lswVer.Items(l).SubItems(9).Text) & Chr(&H9)  'QR
                        ' The last cell gets no trailing tab.
                        str2Clib = str2Clib & String.Format("{0,5:0}", lswVer.Items(l).SubItems(10).Text) 'DPR
                        PrintLine(1, str2Clib)
                        str2Clib = ""
                    End If
                Next l

            ' Water heater layout with 28 columns; the air side matches the condenser, followed by
            ' QW, VW, TWI, TWO, GLI and DPW. The designation uses WXX, as COOL does, so the two
            ' differ only in column layout.
            Case "HEAT"
                str2Out = Geom & " WXX " & Format(Tpr1, "00 ") & Format(Val(txtRow.Text), "00 ") & Format(FinSpa * 10, "00 ") & Format(Val(txtL.Text), "0000 ") & Format(Val(txtCirc.Text), "00") & Fins
                PrintLine(1, "Vers" & Chr(&H9) & "Date" & Chr(&H9) & "Model" & Chr(&H9) & "Geometry" & Chr(&H9) & "Tube" & Chr(&H9) & "Fin Type" & Chr(&H9) & "Height" & Chr(&H9) & "Length" & Chr(&H9) & "Inside Volume" & Chr(&H9) & "Designation" & Chr(&H9) & "NR" & Chr(&H9) & "FS" & Chr(&H9) & "NC" & Chr(&H9) & "UT" & Chr(&H9) & "FTH" & Chr(&H9) & "H a.s.l." & Chr(&H9) & "QA" & Chr(&H9) & "VA" & Chr(&H9) & "DPA" & Chr(&H9) & "TAI" & Chr(&H9) & "TAO" & Chr(&H9) & "QTOT" & Chr(&H9) & "QW" & Chr(&H9) & "VW" & Chr(&H9) & "TWI" & Chr(&H9) & "TWO" & Chr(&H9) & "GLI" & Chr(&H9) & "DPW")
                If cboAirFlowVel.SelectedIndex = 2 Then
                    ' GLI is labelled in percent and DPW in kPa.
                    PrintLine(1, " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "mm" & Chr(&H9) & "dm3" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "m" & Chr(&H9) & "kg/h" & Chr(&H9) & "m/s" & Chr(&H9) & "Pa" & Chr(&H9) & "°C" & Chr(&H9) & "°C" & Chr(&H9) & "kW" & Chr(&H9) & "l/h" & Chr(&H9) & "m/s" & Chr(&H9) & "°C" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "kPa")
                Else
                    PrintLine(1, " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "mm" & Chr(&H9) & "dm3" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "m" & Chr(&H9) & "m3/h" & Chr(&H9) & "m/s" & Chr(&H9) & "Pa" & Chr(&H9) & "°C" & Chr(&H9) & "°C" & Chr(&H9) & "kW" & Chr(&H9) & "l/h" & Chr(&H9) & "m/s" & Chr(&H9) & "°C" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "kPa")
                End If

                For l As Integer = 0 To lswVer.Items.Count - 1 'if no check box is selected
                    If lswVer.Items(l).Selected = True Then
                        nSel = 1
                        Exit For
                    End If
                Next l
                If nSel = 0 Then
                    For l As Integer = 0 To lswVer.Items.Count - 1 'show all results
                        lswVer.Items(l).Selected = True
                    Next l
                End If

                For l As Integer = 0 To lswVer.Items.Count - 1 'loop through all selected subitems
                    If lswVer.Items(l).Selected = True Then
                        str2Clib = System.Windows.Forms.Application.ProductVersion & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,6:dd/MM/yyyy}", System.DateTime.Now) & Chr(&H9)
                        str2Clib = str2Clib & Trim(txtProject.Text) & Chr(&H9)
                        str2Clib = str2Clib & sTitle & Chr(&H9)
                        str2Clib = str2Clib & sConnections & Chr(&H9)
                        str2Clib = str2Clib & sFinType & Chr(&H9)
                        str2Clib = str2Clib & Format(A1Dim * 1000, "0") & Chr(&H9)
                        str2Clib = str2Clib & txtL.Text & Chr(&H9)
                        str2Clib = str2Clib & lblVolInt.Text & Chr(&H9)
                        str2Clib = str2Clib & str2Out & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,3:0}", txtRow.Text) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,4:0.0}", FinSpa) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,4:0}", txtCirc.Text) & Chr(&H9)
                        str2Clib = str2Clib & Trim(txtUnusedTube.Text) & Chr(&H9)
                        ' FTH comes from subitem 19 here as well.
                        str2Clib = str2Clib & String.Format("{0,5:0.00}", lswVer.Items(l).SubItems(19).Text) & Chr(&H9) 'FTH
                        str2Clib = str2Clib & String.Format("{0,5:0}", txtAltitude.Text) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,6:0}", lswVer.Items(l).SubItems(1).Text) & Chr(&H9)  'QA
                        str2Clib = str2Clib & String.Format("{0,6:0.00}", lswVer.Items(l).SubItems(2).Text) & Chr(&H9)   'VA
                        str2Clib = str2Clib & String.Format("{0,4:0}", lswVer.Items(l).SubItems(3).Text) & Chr(&H9)  'DPA
                        str2Clib = str2Clib & String.Format("{0,6:0.0}", lswVer.Items(l).SubItems(4).Text) & Chr(&H9)  'TAI
                        str2Clib = str2Clib & String.Format("{0,9:0.0}", lswVer.Items(l).SubItems(5).Text) & Chr(&H9)  'TAO
                        str2Clib = str2Clib & String.Format("{0,11:0.00}", lswVer.Items(l).SubItems(6).Text) & Chr(&H9) 'QTOT
                        ' QW (subitem 7) is right-aligned in 15 characters; VW comes from subitem
                        ' 8.
                        str2Clib = str2Clib & String.Format("{0,15:0}", lswVer.Items(l).SubItems(7).Text) & Chr(&H9)  'QW
                        str2Clib = str2Clib & String.Format("{0,6:0.00}", lswVer.Items(l).SubItems(8).Text) & Chr(&H9)    'VW
                        ' Subitem 9 splits at the slash into TWI and TWO.
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(9).Text, lswVer.Items(l).SubItems(9).Text.IndexOf("/")) & Chr(&H9)   'TWI
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(9).Text, lswVer.Items(l).SubItems(9).Text.IndexOf("/") + 2) & Chr(&H9) 'TWO
                        ' The GLI text goes through Val and Format "0", so it prints as a whole
                        ' number ("30.4" gives "30") right-aligned in four characters.
                        str2Clib = str2Clib & String.Format("{0,4}", Format(Val(txtGli.Text), "0")) & Chr(&H9)   'GLI
                        ' The DPW cell is the text of subitem 11 directly followed by the text of
                        ' subitem 23, padded as one cell.
                        str2Clib = str2Clib & String.Format("{0,5:0}", lswVer.Items(l).SubItems(11).Text & lswVer.Items(l).SubItems(23).Text) 'DPW
                        PrintLine(1, str2Clib)
                        str2Clib = ""
                    End If
                Next l

            ' Water cooler layout with 32 columns: the air side matches EVAP, with RH, QSEN and
            ' DEUM, followed by the water-side columns of HEAT.
            Case "COOL"
                str2Out = Geom & " WXX " & Format(Tpr1, "00 ") & Format(Val(txtRow.Text), "00 ") & Format(FinSpa * 10, "00 ") & Format(Val(txtL.Text), "0000 ") & Format(Val(txtCirc.Text), "00") & Fins
                PrintLine(1, "Vers" & Chr(&H9) & "Date" & Chr(&H9) & "Model" & Chr(&H9) & "Geometry" & Chr(&H9) & "Tube" & Chr(&H9) & "Fin Type" & Chr(&H9) _
                    & "Height" & Chr(&H9) & "Length" & Chr(&H9) & "Inside Volume" & Chr(&H9) & "Designation" & Chr(&H9) & "NR" & Chr(&H9) & "FS" & Chr(&H9) _
                    & "NC" & Chr(&H9) & "UT" & Chr(&H9) & "FTH" & Chr(&H9) & "H a.s.l." & Chr(&H9) & "QA" & Chr(&H9) & "VA" & Chr(&H9) & "DPA" & Chr(&H9) _
                    & "TAI" & Chr(&H9) & "RH" & Chr(&H9) & "TAO" & Chr(&H9) & "RH" & Chr(&H9) & "QTOT" & Chr(&H9) & "QSEN" & Chr(&H9) & "DEUM" & Chr(&H9) & "QW" & Chr(&H9) & "VW" & Chr(&H9) & "TWI" & Chr(&H9) & "TWO" & Chr(&H9) & "GLI" & Chr(&H9) & "DPW")
                If cboAirFlowVel.SelectedIndex = 2 Then
                    PrintLine(1, " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "mm" & Chr(&H9) & "dm3" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "m" & Chr(&H9) & "kg/h" & Chr(&H9) & "m/s" & Chr(&H9) & "Pa" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "kW" & Chr(&H9) & "kW" & Chr(&H9) & "l/h" & Chr(&H9) & "l/h" & Chr(&H9) & "m/s" & Chr(&H9) & "°C" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "kPa")
                Else
                    PrintLine(1, " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "mm" & Chr(&H9) & "dm3" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & " " & Chr(&H9) & " " & Chr(&H9) & "mm" & Chr(&H9) & "m" & Chr(&H9) & "m3/h" & Chr(&H9) & "m/s" & Chr(&H9) & "Pa" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "kW" & Chr(&H9) & "kW" & Chr(&H9) & "l/h" & Chr(&H9) & "l/h" & Chr(&H9) & "m/s" & Chr(&H9) & "°C" & Chr(&H9) & "°C" & Chr(&H9) & "%" & Chr(&H9) & "kPa")
                End If

                For l As Integer = 0 To lswVer.Items.Count - 1 'if no check box is selected
                    If lswVer.Items(l).Selected = True Then
                        nSel = 1
                        Exit For
                    End If
                Next l
                If nSel = 0 Then
                    For l As Integer = 0 To lswVer.Items.Count - 1 'show all results
                        lswVer.Items(l).Selected = True
                    Next l
                End If

                For l As Integer = 0 To lswVer.Items.Count - 1 'loop through all selected subitems
                    If lswVer.Items(l).Selected = True Then
                        str2Clib = System.Windows.Forms.Application.ProductVersion & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,6:dd/MM/yyyy}", System.DateTime.Now) & Chr(&H9)
                        str2Clib = str2Clib & Trim(txtProject.Text) & Chr(&H9)
                        str2Clib = str2Clib & sTitle & Chr(&H9)
                        str2Clib = str2Clib & sConnections & Chr(&H9)
                        str2Clib = str2Clib & sFinType & Chr(&H9)
                        str2Clib = str2Clib & Format(A1Dim * 1000, "0") & Chr(&H9)
                        str2Clib = str2Clib & txtL.Text & Chr(&H9)
                        str2Clib = str2Clib & lblVolInt.Text & Chr(&H9)
                        str2Clib = str2Clib & str2Out & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,3:0}", txtRow.Text) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,4:0.0}", FinSpa) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,4:0}", txtCirc.Text) & Chr(&H9)
                        str2Clib = str2Clib & Trim(txtUnusedTube.Text) & Chr(&H9)
                        ' FTH comes from subitem 21 in cooler rows.
                        str2Clib = str2Clib & String.Format("{0,5:0.00}", lswVer.Items(l).SubItems(21).Text) & Chr(&H9) 'FTH
                        str2Clib = str2Clib & String.Format("{0,5:0}", txtAltitude.Text) & Chr(&H9)
                        str2Clib = str2Clib & String.Format("{0,6:0}", lswVer.Items(l).SubItems(1).Text) & Chr(&H9) 'QA
                        str2Clib = str2Clib & String.Format("{0,6:0.00}", lswVer.Items(l).SubItems(2).Text) & Chr(&H9) 'VA
                        str2Clib = str2Clib & String.Format("{0,4:0}", lswVer.Items(l).SubItems(3).Text) & Chr(&H9) 'DPA
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(4).Text, lswVer.Items(l).SubItems(4).Text.IndexOf("/")) & Chr(&H9) 'TAI
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(4).Text, lswVer.Items(l).SubItems(4).Text.IndexOf("/") + 2) & Chr(&H9) 'RH
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(5).Text, lswVer.Items(l).SubItems(5).Text.IndexOf("/")) & Chr(&H9) 'TAO
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(5).Text, lswVer.Items(l).SubItems(5).Text.IndexOf("/") + 2) & Chr(&H9) 'RH
                        str2Clib = str2Clib & String.Format("{0,8:0.00}", lswVer.Items(l).SubItems(6).Text) & Chr(&H9) 'QTOT
                        str2Clib = str2Clib & String.Format("{0,8:0.00}", lswVer.Items(l).SubItems(7).Text) & Chr(&H9) 'QSEN
                        str2Clib = str2Clib & String.Format("{0,7:0}", lswVer.Items(l).SubItems(8).Text) & Chr(&H9)  'DEUM
                        ' QW is subitem 9 and VW subitem 10; subitem 11 splits into TWI and TWO.
                        str2Clib = str2Clib & String.Format("{0,7:0}", lswVer.Items(l).SubItems(9).Text) & Chr(&H9)     'QW
                        str2Clib = str2Clib & String.Format("{0,6:0.00}", lswVer.Items(l).SubItems(10).Text) & Chr(&H9)  'VW
                        str2Clib = str2Clib & Strings.Left(lswVer.Items(l).SubItems(11).Text, lswVer.Items(l).SubItems(11).Text.IndexOf("/")) & Chr(&H9)  'TWI
                        str2Clib = str2Clib & Mid(lswVer.Items(l).SubItems(11).Text, lswVer.Items(l).SubItems(11).Text.IndexOf("/") + 2) & Chr(&H9) 'TWO
                        ' GLI here comes from txtGliCool, rounded the same way as in the HEAT
                        ' branch.
                        str2Clib = str2Clib & String.Format("{0,4}", Format(Val(txtGliCool.Text), "0")) & Chr(&H9)   'GLI
                        ' Format with only a text argument and no style returns the text as is; it
                        ' is then padded to five characters.
                        str2Clib = str2Clib & String.Format("{0,5:0}", Format(lswVer.Items(l).SubItems(13).Text)) 'DPW
                        PrintLine(1, str2Clib)
                        str2Clib = ""
                    End If
                Next l
        End Select

        ' Closing flushes the written lines before the same file number is reopened for reading.
        FileClose(1)
        Dim strTemp1 As String = Nothing
        FileOpen(1, main.Path & "\OUTPUT_COPY.TXT", OpenMode.Input)
        ' The EOF test sits after the body, so LineInput runs once before the end is checked. Each
        ' call returns one line without its terminator.
        Do
            strTemp1 = LineInput(1)
            ' InstalledUICulture is the culture the operating system was installed with, not the
            ' thread's current culture. When its decimal separator is a comma, each line is passed
            ' through main.ReplacePointToComma.
            If System.Globalization.CultureInfo.InstalledUICulture.NumberFormat.NumberDecimalSeparator = "," Then
                strTemp1 = main.ReplacePointToComma(strTemp1) '2022.06.14
            End If
            ' Lines are rejoined with a bare line feed, and the last line also ends with one.
            str2Output = str2Output + strTemp1 + vbLf
        Loop Until EOF(1)
        FileClose(1)

        ' Clearing first, then SetText, leaves only the plain-text table on the clipboard.
        System.Windows.Forms.Clipboard.Clear()
        System.Windows.Forms.Clipboard.SetText(str2Output)
        ' Tells the user the copy finished, using the MsgBoxDataCopiedText message.
        MsgBox(MsgBoxDataCopiedText, vbInformation, Nothing)

    End Sub

End Class
