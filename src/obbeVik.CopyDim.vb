' Copies rows of the lswDim result list to the clipboard as tab-separated text: a header row, a
' units row, then one line per selected row, with the columns chosen by CalcTypeDim. The click
' handler first rounds the height in txtHDim down to a step that depends on the geometry code,
' then builds the geometry, tube and fin descriptions that every row shares. The lines are written
' to OUTPUT_DIM_COPY.TXT in the Path folder through file number 1. That file is closed, read back
' line by line, joined with line feeds and placed on the clipboard. Option Compare Text makes
' every Select Case on strings here case-insensitive, so "0517r" matches "0517R" and "evap"
' matches "EVAP".
Option Compare Text

Imports System.Globalization

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    'COPY DATA

    Private Sub cmdCopyDim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyDim.Click
        ' dumpstring starts as Nothing, and VB string concatenation treats Nothing as an empty
        ' string, so the first append in the read-back loop needs no special case; textline holds
        ' one output row at a time.
        Dim dumpstring As String = Nothing, textline As String
        Dim machine_type As String = ""
        Dim tube_code As String = "", finstype_code As String = ""
        ' Used only as a 0/1 flag recording whether any list row was already selected, not as an
        ' index.
        Dim first_selected_index As Integer = 0
        ' This handler stays in force for the rest of the procedure: any runtime error from here
        ' on skips the failing statement and execution continues with the next one.
        On Error Resume Next
        ' Removes the output of a previous copy so the file is rebuilt from scratch; when the file
        ' does not exist, Kill raises an error that the handler above passes over.
        Kill(Path & "\OUTPUT_DIM_COPY.TXT")
        Resume
        'geometry code
        GeomDim = Trim(Strings.Left(lswDim.Items(0).SubItems(1).Text, 5))

        'heat exchanger height modification to get an integer number of tubes
        Select Case GeomDim
            ' The geometry code comes from the designation column of the first list row only, so
            ' every copied row is treated as having that geometry. Int floors the quotient, so the
            ' height drops to the next lower multiple of the step: 1234 mm with step 25 gives
            ' Int(49.36) = 49, then 49 * 25 = 1225. The rounded value is written back to txtHDim,
            ' so the form shows it too. Codes not listed here leave the height as typed.
            Case "0517", "0517R"
                ' Step of 20 mm: 1010 gives Int(50.5) = 50, then 50 * 20 = 1000.
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 20) * 20
            Case "0722", "0722R"
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 25) * 25
            Case "0822", "0822R"
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 25) * 25
            Case "2512", "2512R"
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 25) * 25
            Case "2522", "2522R"
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 25) * 25
            Case "2525", "2525R"
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 25) * 25
            Case "1026", "1026R"
                ' Step of 30 mm: 1000 gives Int(33.33) = 33, then 33 * 30 = 990.
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 30) * 30
            Case "1226", "1226R"
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 30) * 30
            Case "1235", "1235R", "1235S"
                ' The S variant shares the 40 mm step; a height that is already a multiple, such
                ' as 1000 (1000 / 40 = 25), is left unchanged.
                txtHDim.Text = Int(CDbl(txtHDim.Text) / 40) * 40
        End Select

        ' The height is stored in metres as a Single, so 1225 becomes 1.225; every row later turns
        ' it back into millimetres. Val always reads a period as the decimal point, while CDbl
        ' above follows the current culture. After rounding for a listed code the text is a whole
        ' number, so the two readings agree.
        A1Dim = CSng(Val(txtHDim.Text) / 1000.0#)

        'tube and fins geometry
        Select Case GeomDim
            ' Each code selects a pitch layout text and a tube text, and the R suffix selects the
            ' grooved tube. A code with no case leaves both strings empty, so the Geometry and
            ' Tube columns come out blank.
            Case "0517"
                machine_type = "20x17.3mm - staggered"
                tube_code = "5.00mm smooth"
            Case "0517R"
                machine_type = "20x17.3mm - staggered"
                tube_code = "5.00mm grooved"
            Case "0722"
                machine_type = "25x21.65mm - staggered"
                tube_code = "7.00mm smooth"
            Case "0722R"
                machine_type = "25x21.65mm - staggered"
                tube_code = "7.00mm grooved"
            Case "0822"
                machine_type = "25x21.65mm - staggered"
                tube_code = "7.94mm smooth"
            Case "0822R"
                machine_type = "25x21.65mm - staggered"
                tube_code = "7.94mm grooved"
            Case "2512"
                machine_type = "25x12.5mm - staggered"
                tube_code = "9.92mm smooth"
            Case "2512R"
                machine_type = "25x12.5mm - staggered"
                tube_code = "9.92mm grooved"
            Case "2522"
                machine_type = "25x21.65mm - staggered"
                tube_code = "9.52mm smooth"
            Case "2522R"
                machine_type = "25x21.65mm - staggered"
                tube_code = "9.52mm grooved"
            Case "2525"
                machine_type = "25x25mm - aligned"
                tube_code = "9.52mm smooth"
            Case "2525R"
                machine_type = "25x25mm - aligned"
                tube_code = "9.52mm grooved"
            Case "1026"
                machine_type = "30x26mm - staggered"
                tube_code = "9.52mm smooth"
            Case "1026R"
                machine_type = "30x26mm - staggered"
                tube_code = "9.52mm grooved"
            Case "1226"
                machine_type = "30x26mm - staggered"
                tube_code = "12mm smooth"
            Case "1226R"
                machine_type = "30x26mm - staggered"
                tube_code = "12mm grooved"
            Case "1235"
                machine_type = "40x35mm - staggered"
                tube_code = "12mm smooth"
            Case "1235R"
                machine_type = "40x35mm - staggered"
                tube_code = "12mm grooved"
            ' 1235S yields the same two texts as 1235, so the copied columns do not distinguish
            ' these two codes.
            Case "1235S"
                machine_type = "40x35mm - staggered"
                tube_code = "12mm smooth"
        End Select

        ' FinsDim is a one-letter code; the letter is kept at the start of each description. A
        ' letter without a case leaves the Fin Type column empty.
        Select Case FinsDim
            Case "A"
                finstype_code = "A - Aluminum"
            Case "C"
                finstype_code = "C - Copper"
            Case "G"
                finstype_code = "G - Aluminum, goldlack"
            Case "I"
                finstype_code = "I - Aluminum, hydrophilic"
            Case "K"
                finstype_code = "K - Aluminum, hydrophilic, louvered"
            Case "P"
                finstype_code = "P - Aluminum, prepainted"
            Case "S"
                finstype_code = "S - Copper, tinned"
            Case "T"
                finstype_code = "T - Aluminum, louvered"
        End Select

        ' Output mode creates the file, or truncates it if it already exists. File number 1 is
        ' also used for the read-back below, so it is closed before it is reopened.
        FileOpen(1, Path & "\OUTPUT_DIM_COPY.TXT", OpenMode.Output)

        ' Each calculation type writes its own header, units row and mapping from list subitems to
        ' columns. A value matching none of the four cases writes no lines to the file.
        Select Case CalcTypeDim
            ' The evaporator layout has 31 columns. It includes inlet and outlet relative
            ' humidity, total and sensible capacity, and four refrigerant temperature columns.
            Case "EVAP"
                'build up header
                PrintLine(1, "Vers" & vbTab & "Date" & vbTab & "Model" & vbTab & _
                             "Geometry" & vbTab & "Tube" & vbTab & "Fin Type" & vbTab & _
                             "Height" & vbTab & "Length" & vbTab & "Designation" & vbTab & _
                             "NR" & vbTab & "FS" & vbTab & _
                             "NC" & vbTab & "UT" & vbTab & "FTH" & vbTab & "H a.s.l." & vbTab & "QA" & vbTab & "VA" & _
                             vbTab & "DPA" & vbTab & _
                             "TAI" & vbTab & "RH" & vbTab & "TAO" & vbTab & "RH" & vbTab & "QTOT" & vbTab & _
                             "QSEN" & vbTab & _
                             "TE" & vbTab & "TS" & vbTab & "TC" & vbTab & "TU" & vbTab & "REFR" & vbTab & "QR" & vbTab & "DPR")
                ' Index 2 of cboAirFlowVelDim switches the QA unit from m3/h to kg/h; the rest of
                ' the units row is identical. Blank cells sit under text columns so every unit
                ' lines up with its header.
                If cboAirFlowVelDim.SelectedIndex = 2 Then
                    PrintLine(1, " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & "mm" & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & " " & vbTab & " " & vbTab & "mm" & vbTab & "m" & vbTab & "kg/h" & vbTab & "m/s" & vbTab & _
                           "Pa" & vbTab & _
                           "°C" & vbTab & "%" & vbTab & "°C" & vbTab & "%" & vbTab & "kW" & vbTab & "kW" & vbTab & _
                           "°C" & vbTab & "K" & vbTab & "°C" & vbTab & "K" & vbTab & " " & vbTab & "kg/h" & vbTab & "kPa")
                Else
                    PrintLine(1, " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & "mm" & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & " " & vbTab & " " & vbTab & "mm" & vbTab & "m" & vbTab & "m3/h" & vbTab & "m/s" & vbTab & _
                           "Pa" & vbTab & _
                           "°C" & vbTab & "%" & vbTab & "°C" & vbTab & "%" & vbTab & "kW" & vbTab & "kW" & vbTab & _
                           "°C" & vbTab & "K" & vbTab & "°C" & vbTab & "K" & vbTab & " " & vbTab & "kg/h" & vbTab & "kPa")
                End If
                'check if some data are selected
                For I As Integer = 0 To lswDim.Items.Count - 1
                    ' One selected row is enough to set the flag, so the scan stops there.
                    If lswDim.Items(I).Selected Then
                        first_selected_index = 1
                        Exit For
                    End If
                Next I
                ' With nothing selected, every row is selected. The whole list is then copied, and
                ' all rows stay highlighted in the form after the click.
                If first_selected_index = 0 Then
                    For I As Integer = 0 To lswDim.Items.Count - 1
                        lswDim.Items(I).Selected = True
                    Next I
                End If
                For I As Integer = 0 To lswDim.Items.Count - 1
                    If lswDim.Items(I).Selected Then
                        ' Every row starts with the running application's version and the current
                        ' date, so each pasted row is self-describing.
                        textline = Application.ProductVersion & vbTab
                        ' DateTime is formatted day/month/year; in a custom format the "/" becomes
                        ' the current culture's date separator. The 10-character result is wider
                        ' than the width of 6, so no padding is added.
                        textline = textline & String.Format("{0,6:dd/MM/yyyy}", Date.Now) & vbTab
                        ' The Model column carries the trimmed project text.
                        textline = textline & Trim(txtProject.Text) & vbTab
                        textline = textline & machine_type & vbTab
                        textline = textline & tube_code & vbTab
                        textline = textline & finstype_code & vbTab
                        ' The height is derived again from A1Dim with format "0", which rounds:
                        ' 1.225 * 1000 gives "1225". It matches the rounded text in txtHDim.
                        textline = textline & Format(A1Dim * 1000.0F, "0") & vbTab
                        ' The length is copied exactly as typed, with no rounding or validation.
                        textline = textline & txtLDim.Text & vbTab
                        ' The designation is padded with spaces to 28 characters, so a
                        ' 20-character designation gets 8 spaces and the columns line up when the
                        ' text is pasted as plain text.
                        textline = textline & lswDim.Items(I).SubItems(1).Text & _
                              Space(28 - Len(lswDim.Items(I).SubItems(1).Text)) & vbTab
                        ' Subitem texts are strings, and String does not implement IFormattable,
                        ' so the part after the colon is ignored and only the width applies. The
                        ' value is right-aligned as displayed, not rounded: "5" becomes "  5" and
                        ' "2.35" stays "2.35".
                        textline = textline & String.Format("{0,3:0}", lswDim.Items(I).SubItems(2).Text) & vbTab
                        textline = textline & String.Format("{0,4:0.0}", lswDim.Items(I).SubItems(3).Text) & vbTab
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(4).Text) & vbTab
                        ' Subitem 27 fills the UT column and subitem 23 fills FTH, so the output
                        ' order does not follow the list's column order.
                        textline = textline & lswDim.Items(I).SubItems(27).Text & vbTab
                        textline = textline & String.Format("{0,5:0.00}", lswDim.Items(I).SubItems(23).Text) & vbTab
                        ' The altitude comes from the form and is the same on every row.
                        textline = textline & String.Format("{0,5:0}", txtAltitudeDim.Text) & vbTab
                        textline = textline & String.Format("{0,7:0}", lswDim.Items(I).SubItems(5).Text) & vbTab
                        textline = textline & String.Format("{0,5:0.00}", lswDim.Items(I).SubItems(6).Text) & vbTab
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(7).Text) & vbTab
                        ' The TAI/RH cell holds two values joined by a slash and is split at the
                        ' first slash. IndexOf is zero-based, so it equals the number of
                        ' characters before the slash, which is the count Left needs. Mid is
                        ' one-based, so IndexOf + 2 starts just after the slash. For example,
                        ' "25.0/60" gives IndexOf 4, Left gives "25.0", and Mid from position 6
                        ' gives "60".
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(8).Text, lswDim.Items(I).SubItems(8).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(8).Text, lswDim.Items(I).SubItems(8).Text.IndexOf("/") + 2) & vbTab
                        ' The outlet cell is split the same way into TAO and RH.
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(9).Text, lswDim.Items(I).SubItems(9).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(9).Text, lswDim.Items(I).SubItems(9).Text.IndexOf("/") + 2) & vbTab
                        ' Subitems 10 and 11 fill QTOT and QSEN, right-aligned to 8 characters.
                        textline = textline & String.Format("{0,8:0}", lswDim.Items(I).SubItems(10).Text) & vbTab
                        textline = textline & String.Format("{0,8:0}", lswDim.Items(I).SubItems(11).Text) & vbTab
                        ' Subitems 12 and 13 each hold a pair and become TE/TS and TC/TU, four
                        ' cells from two subitems.
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(12).Text, lswDim.Items(I).SubItems(12).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(12).Text, lswDim.Items(I).SubItems(12).Text.IndexOf("/") + 2) & vbTab
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(13).Text, lswDim.Items(I).SubItems(13).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(13).Text, lswDim.Items(I).SubItems(13).Text.IndexOf("/") + 2) & vbTab
                        ' The refrigerant name comes from the evaporator combo box and is the same
                        ' on every row.
                        textline = textline & String.Format("{0,6}", cboRefrDim.Text) & vbTab
                        textline = textline & String.Format("{0,6:0}", lswDim.Items(I).SubItems(14).Text) & vbTab
                        ' The last cell has no trailing tab, so the row has exactly as many cells
                        ' as the header's 31.
                        textline = textline & String.Format("{0,5:0}", lswDim.Items(I).SubItems(15).Text)
                        ' PrintLine ends each line with a carriage return and line feed; LineInput
                        ' removes that ending when the file is read back.
                        PrintLine(1, textline)
                        textline = ""
                    End If
                Next I
            ' The condenser layout has 28 columns: single air inlet and outlet temperatures with
            ' no humidity, then the refrigerant pairs in TC/TU, TE/TS order.
            Case "COND"
                'build up header
                PrintLine(1, "Vers" & vbTab & "Date" & vbTab & "Model" & vbTab & _
                             "Geometry" & vbTab & "Tube" & vbTab & "Fin Type" & vbTab & _
                             "Height" & vbTab & "Length" & vbTab & "Designation" & vbTab & _
                             "NR" & vbTab & "FS" & vbTab & _
                             "NC" & vbTab & "UT" & vbTab & "FTH" & vbTab & "H a.s.l." & vbTab & "QA" & vbTab & "VA" & vbTab & "DPA" & vbTab & _
                             "TAI" & vbTab & "TAO" & vbTab & "QTOT" & vbTab & "TC" & vbTab & "TU" & vbTab & "TE" & vbTab & "TS" & vbTab & "REFR" & vbTab & "QR" & vbTab & "DPR")
                ' Index 2 again switches only the QA unit to kg/h. This units row has 28 cells,
                ' matching the condenser header.
                If cboAirFlowVelDim.SelectedIndex = 2 Then
                    PrintLine(1, " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & "mm" & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & " " & vbTab & " " & vbTab & "mm" & vbTab & "m" & vbTab & "kg/h" & vbTab & "m/s" & vbTab & "Pa" & vbTab & _
                           "°C" & vbTab & "°C" & vbTab & "kW" & vbTab & "°C" & vbTab & "K" & vbTab & "°C" & vbTab & "K" & vbTab & " " & vbTab & "kg/h" & vbTab & "kPa")
                Else
                    PrintLine(1, " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & "mm" & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & " " & vbTab & " " & vbTab & "mm" & vbTab & "m" & vbTab & "m3/h" & vbTab & "m/s" & vbTab & "Pa" & vbTab & _
                           "°C" & vbTab & "°C" & vbTab & "kW" & vbTab & "°C" & vbTab & "K" & vbTab & "°C" & vbTab & "K" & vbTab & " " & vbTab & "kg/h" & vbTab & "kPa")
                End If
                'check if some data are selected
                For I As Integer = 0 To lswDim.Items.Count - 1
                    If lswDim.Items(I).Selected Then
                        first_selected_index = 1
                        Exit For
                    End If
                Next I
                ' The same fallback as in the evaporator branch: with no selection, every row is
                ' selected and copied.
                If first_selected_index = 0 Then
                    For I As Integer = 0 To lswDim.Items.Count - 1
                        lswDim.Items(I).Selected = True
                    Next I
                End If
                For I As Integer = 0 To lswDim.Items.Count - 1
                    If lswDim.Items(I).Selected Then
                        textline = Application.ProductVersion & vbTab
                        textline = textline & String.Format("{0,6:dd/MM/yyyy}", Date.Now) & vbTab
                        textline = textline & Trim(txtProject.Text) & vbTab
                        textline = textline & machine_type & vbTab
                        textline = textline & tube_code & vbTab
                        textline = textline & finstype_code & vbTab
                        textline = textline & Format(A1Dim * 1000.0F, "0") & vbTab
                        textline = textline & txtLDim.Text & vbTab
                        textline = textline & lswDim.Items(I).SubItems(1).Text & _
                              Space(28 - Len(lswDim.Items(I).SubItems(1).Text)) & vbTab
                        textline = textline & String.Format("{0,3:0}", lswDim.Items(I).SubItems(2).Text) & vbTab
                        textline = textline & String.Format("{0,4:0.0}", lswDim.Items(I).SubItems(3).Text) & vbTab
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(4).Text) & vbTab
                        textline = textline & lswDim.Items(I).SubItems(27).Text & vbTab
                        textline = textline & String.Format("{0,5:0.00}", lswDim.Items(I).SubItems(23).Text) & vbTab
                        textline = textline & String.Format("{0,5:0}", txtAltitudeDim.Text) & vbTab
                        textline = textline & String.Format("{0,7:0}", lswDim.Items(I).SubItems(5).Text) & vbTab
                        textline = textline & String.Format("{0,5:0.00}", lswDim.Items(I).SubItems(6).Text) & vbTab
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(7).Text) & vbTab
                        ' Here subitems 8 and 9 hold single temperatures, so they are copied whole
                        ' instead of being split at a slash.
                        textline = textline & String.Format("{0,9:0}", lswDim.Items(I).SubItems(8).Text) & vbTab
                        textline = textline & String.Format("{0,9:0}", lswDim.Items(I).SubItems(9).Text) & vbTab
                        textline = textline & String.Format("{0,8:0}", lswDim.Items(I).SubItems(10).Text) & vbTab
                        ' Subitem 11 is split into TC and TU, and subitem 12 into TE and TS, using
                        ' the same Left/Mid slash split.
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(11).Text, lswDim.Items(I).SubItems(11).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(11).Text, lswDim.Items(I).SubItems(11).Text.IndexOf("/") + 2) & vbTab
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(12).Text, lswDim.Items(I).SubItems(12).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(12).Text, lswDim.Items(I).SubItems(12).Text.IndexOf("/") + 2) & vbTab
                        ' The condenser layout takes the refrigerant from its own combo box, not
                        ' from cboRefrDim.
                        textline = textline & String.Format("{0,6}", cboRefrCondDim.Text) & vbTab
                        textline = textline & String.Format("{0,6:0}", lswDim.Items(I).SubItems(13).Text) & vbTab
                        ' The last cell has no trailing tab, so the row ends after the 28th cell,
                        ' like the header.
                        textline = textline & String.Format("{0,5:0}", lswDim.Items(I).SubItems(14).Text)
                        PrintLine(1, textline)
                        textline = ""
                    End If
                Next I
            ' The heater layout has 27 columns and a water side in place of the refrigerant side:
            ' water inlet and outlet temperatures, a GLI percentage, then flow, velocity and
            ' pressure drop.
            Case "HEAT"
                'build up header
                PrintLine(1, "Vers" & vbTab & "Date" & vbTab & "Model" & vbTab & _
                             "Geometry" & vbTab & "Tube" & vbTab & "Fin Type" & vbTab & _
                             "Height" & vbTab & "Length" & vbTab & "Designation" & vbTab & _
                             "NR" & vbTab & "FS" & vbTab & _
                             "NC" & vbTab & "UT" & vbTab & "FTH" & vbTab & "H a.s.l." & vbTab & "QA" & vbTab & "VA" & vbTab & "DPA" & vbTab & _
                             "TAI" & vbTab & "TAO" & vbTab & "QTOT" & vbTab & "TWI" & vbTab & "TWO" & vbTab & "GLI" & vbTab & _
                             "QW" & vbTab & "VW" & vbTab & "DPW")
                ' As in the other branches, only the QA unit depends on the combo box; the water
                ' flow unit is always l/h.
                If cboAirFlowVelDim.SelectedIndex = 2 Then
                    PrintLine(1, " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & "mm" & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & " " & vbTab & " " & vbTab & "mm" & vbTab & "m" & vbTab & "kg/h" & vbTab & "m/s" & vbTab & "Pa" & vbTab & _
                           "°C" & vbTab & "°C" & vbTab & "kW" & vbTab & "°C" & vbTab & "°C" & vbTab & "%" & vbTab & _
                           "l/h" & vbTab & "m/s" & vbTab & "KPa")
                Else
                    PrintLine(1, " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & "mm" & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & " " & vbTab & " " & vbTab & "mm" & vbTab & "m" & vbTab & "m3/h" & vbTab & "m/s" & vbTab & "Pa" & vbTab & _
                           "°C" & vbTab & "°C" & vbTab & "kW" & vbTab & "°C" & vbTab & "°C" & vbTab & "%" & vbTab & _
                           "l/h" & vbTab & "m/s" & vbTab & "KPa")
                End If
                'check if some data are selected
                For I As Integer = 0 To lswDim.Items.Count - 1
                    If lswDim.Items(I).Selected Then
                        first_selected_index = 1
                        Exit For
                    End If
                Next I
                If first_selected_index = 0 Then
                    For I As Integer = 0 To lswDim.Items.Count - 1
                        lswDim.Items(I).Selected = True
                    Next I
                End If
                For I As Integer = 0 To lswDim.Items.Count - 1
                    If lswDim.Items(I).Selected Then
                        textline = Application.ProductVersion & vbTab
                        textline = textline & String.Format("{0,6:dd/MM/yyyy}", Date.Now) & vbTab
                        textline = textline & Trim(txtProject.Text) & vbTab
                        textline = textline & machine_type & vbTab
                        textline = textline & tube_code & vbTab
                        textline = textline & finstype_code & vbTab
                        textline = textline & Format(A1Dim * 1000.0F, "0") & vbTab
                        textline = textline & txtLDim.Text & vbTab
                        textline = textline & lswDim.Items(I).SubItems(1).Text & _
                              Space(28 - Len(lswDim.Items(I).SubItems(1).Text)) & vbTab
                        textline = textline & String.Format("{0,3:0}", lswDim.Items(I).SubItems(2).Text) & vbTab
                        textline = textline & String.Format("{0,4:0.0}", lswDim.Items(I).SubItems(3).Text) & vbTab
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(4).Text) & vbTab
                        textline = textline & lswDim.Items(I).SubItems(27).Text & vbTab
                        textline = textline & String.Format("{0,5:0.00}", lswDim.Items(I).SubItems(23).Text) & vbTab
                        textline = textline & String.Format("{0,5:0}", txtAltitudeDim.Text) & vbTab
                        textline = textline & String.Format("{0,7:0}", lswDim.Items(I).SubItems(5).Text) & vbTab
                        textline = textline & String.Format("{0,5:0.00}", lswDim.Items(I).SubItems(6).Text) & vbTab
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(7).Text) & vbTab
                        textline = textline & String.Format("{0,9:0}", lswDim.Items(I).SubItems(8).Text) & vbTab
                        textline = textline & String.Format("{0,9:0}", lswDim.Items(I).SubItems(9).Text) & vbTab
                        textline = textline & String.Format("{0,8:0}", lswDim.Items(I).SubItems(10).Text) & vbTab
                        ' Subitem 11 is split at its slash into TWI and TWO.
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(11).Text, lswDim.Items(I).SubItems(11).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(11).Text, lswDim.Items(I).SubItems(11).Text.IndexOf("/") + 2) & vbTab
                        ' The GLI value comes from txtGliDim and is repeated on every row.
                        textline = textline & String.Format("{0,5:0}", txtGliDim.Text) & vbTab
                        textline = textline & String.Format("{0,7:0}", lswDim.Items(I).SubItems(12).Text) & vbTab
                        textline = textline & String.Format("{0,5:0}", lswDim.Items(I).SubItems(13).Text) & vbTab
                        ' Subitems 14 and 28 are joined with no separator before padding, so both
                        ' end up in the single DPW cell. If subitem 14 is "12" and subitem 28 is
                        ' empty, the cell is "   12".
                        textline = textline & String.Format("{0,5:0}", lswDim.Items(I).SubItems(14).Text & lswDim.Items(I).SubItems(28).Text)
                        PrintLine(1, textline)
                        textline = ""
                    End If
                Next I
            ' The cooler layout has 30 columns and combines the air-side humidity pairs and
            ' sensible capacity of the evaporator layout with the water-side columns of the heater
            ' layout.
            Case "COOL"
                'build up header
                PrintLine(1, "Vers" & vbTab & "Date" & vbTab & "Model" & vbTab & _
                             "Geometry" & vbTab & "Tube" & vbTab & "Fin Type" & vbTab & _
                             "Height" & vbTab & "Length" & vbTab & "Designation" & vbTab & _
                             "NR" & vbTab & "FS" & vbTab & _
                             "NC" & vbTab & "UT" & vbTab & "FTH" & vbTab & "H a.s.l." & vbTab & "QA" & vbTab & "VA" & _
                             vbTab & "DPA" & vbTab & _
                             "TAI" & vbTab & "RH" & vbTab & "TAO" & vbTab & "RH" & vbTab & "QTOT" & vbTab & _
                             "QSEN" & vbTab & _
                             "TWI" & vbTab & "TWO" & vbTab & "GLI" & vbTab & "QW" & vbTab & "VW" & vbTab & "DPW")
                ' This units row has 30 cells, matching the cooler header; only the QA unit
                ' changes with the combo box.
                If cboAirFlowVelDim.SelectedIndex = 2 Then
                    PrintLine(1, " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & "mm" & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & " " & vbTab & " " & vbTab & "mm" & vbTab & "m" & vbTab & "kg/h" & vbTab & "m/s" & vbTab & _
                           "Pa" & vbTab & _
                           "°C" & vbTab & "%" & vbTab & "°C" & vbTab & "%" & vbTab & "kW" & vbTab & "kW" & vbTab & _
                           "°C" & vbTab & "°C" & vbTab & "%" & vbTab & "l/h" & vbTab & "m/s" & vbTab & "KPa")
                Else
                    PrintLine(1, " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & "mm" & vbTab & " " & vbTab & " " & vbTab & _
                           "mm" & vbTab & " " & vbTab & " " & vbTab & "mm" & vbTab & "m" & vbTab & "m3/h" & vbTab & "m/s" & vbTab & _
                           "Pa" & vbTab & _
                           "°C" & vbTab & "%" & vbTab & "°C" & vbTab & "%" & vbTab & "kW" & vbTab & "kW" & vbTab & _
                           "°C" & vbTab & "°C" & vbTab & "%" & vbTab & "l/h" & vbTab & "m/s" & vbTab & "KPa")
                End If
                'check if some data are selected
                For I As Integer = 0 To lswDim.Items.Count - 1
                    If lswDim.Items(I).Selected Then
                        first_selected_index = 1
                        Exit For
                    End If
                Next I
                If first_selected_index = 0 Then
                    For I As Integer = 0 To lswDim.Items.Count - 1
                        lswDim.Items(I).Selected = True
                    Next I
                End If
                For I As Integer = 0 To lswDim.Items.Count - 1
                    If lswDim.Items(I).Selected Then
                        textline = Application.ProductVersion & vbTab
                        textline = textline & String.Format("{0,6:dd/MM/yyyy}", Date.Now) & vbTab
                        textline = textline & Trim(txtProject.Text) & vbTab
                        textline = textline & machine_type & vbTab
                        textline = textline & tube_code & vbTab
                        textline = textline & finstype_code & vbTab
                        textline = textline & Format(A1Dim * 1000.0F, "0") & vbTab
                        textline = textline & txtLDim.Text & vbTab
                        textline = textline & lswDim.Items(I).SubItems(1).Text & _
                              Space(28 - Len(lswDim.Items(I).SubItems(1).Text)) & vbTab
                        textline = textline & String.Format("{0,3:0}", lswDim.Items(I).SubItems(2).Text) & vbTab
                        textline = textline & String.Format("{0,4:0.0}", lswDim.Items(I).SubItems(3).Text) & vbTab
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(4).Text) & vbTab
                        textline = textline & lswDim.Items(I).SubItems(27).Text & vbTab
                        textline = textline & String.Format("{0,4:0.00}", lswDim.Items(I).SubItems(23).Text) & vbTab
                        textline = textline & String.Format("{0,5:0}", txtAltitudeDim.Text) & vbTab
                        textline = textline & String.Format("{0,7:0}", lswDim.Items(I).SubItems(5).Text) & vbTab
                        textline = textline & String.Format("{0,5:0.00}", lswDim.Items(I).SubItems(6).Text) & vbTab
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(7).Text) & vbTab
                        ' As in the evaporator layout, the inlet and outlet air cells are each
                        ' split at the slash into a temperature and a humidity.
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(8).Text, lswDim.Items(I).SubItems(8).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(8).Text, lswDim.Items(I).SubItems(8).Text.IndexOf("/") + 2) & vbTab
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(9).Text, lswDim.Items(I).SubItems(9).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(9).Text, lswDim.Items(I).SubItems(9).Text.IndexOf("/") + 2) & vbTab
                        textline = textline & String.Format("{0,8:0}", lswDim.Items(I).SubItems(10).Text) & vbTab
                        textline = textline & String.Format("{0,8:0}", lswDim.Items(I).SubItems(11).Text) & vbTab
                        ' Subitem 12 is split into TWI and TWO; it is the only water-side subitem
                        ' that holds a pair.
                        textline = textline & Strings.Left(lswDim.Items(I).SubItems(12).Text, lswDim.Items(I).SubItems(12).Text.IndexOf("/")) & vbTab
                        textline = textline & Mid(lswDim.Items(I).SubItems(12).Text, lswDim.Items(I).SubItems(12).Text.IndexOf("/") + 2) & vbTab
                        ' The GLI value in this layout comes from txtGliCoolDim, not from
                        ' txtGliDim.
                        textline = textline & String.Format("{0,5:0}", txtGliCoolDim.Text) & vbTab
                        textline = textline & String.Format("{0,7:0}", lswDim.Items(I).SubItems(13).Text) & vbTab
                        textline = textline & String.Format("{0,5:0}", lswDim.Items(I).SubItems(14).Text) & vbTab
                        ' Subitems 15 and 28 are likewise joined into the last cell, matching the
                        ' header's count.
                        textline = textline & String.Format("{0,4:0}", lswDim.Items(I).SubItems(15).Text & lswDim.Items(I).SubItems(28).Text)
                        PrintLine(1, textline)
                        textline = ""
                    End If
                Next I
        End Select

        ' Closing writes out any buffered lines and frees file number 1 for the read-back that
        ' follows.
        FileClose(1)

        textline = Nothing
        ' The clipboard text is rebuilt from the file just written, so what is pasted matches what
        ' is on disk.
        FileOpen(1, Path & "\OUTPUT_DIM_COPY.TXT", OpenMode.Input)
        ' The loop tests EOF after the body, so one line is read before the first test.
        Do
            textline = LineInput(1)
            ' InstalledUICulture is the user interface culture installed with the operating
            ' system, not the current thread's culture. When its decimal separator is a comma,
            ' each line is passed through ReplacePointToComma before it is appended.
            If CultureInfo.InstalledUICulture.NumberFormat.NumberDecimalSeparator = "," Then
                textline = ReplacePointToComma(textline)
            End If
            ' The lines are joined with a line feed only, and the last line also gets one, so
            ' dumpstring is never empty once the loop has run.
            dumpstring = dumpstring & textline & vbLf
        Loop While Not EOF(1)
        FileClose(1)

        ' Clearing first removes whatever the clipboard held, including non-text formats, before
        ' the copied text is stored.
        Clipboard.Clear()
        Clipboard.SetText(dumpstring)
        ' The confirmation text comes from MsgBoxDataCopiedText and is shown only after the
        ' clipboard has been set.
        MsgBox(MsgBoxDataCopiedText, vbInformation)

    End Sub

End Class
