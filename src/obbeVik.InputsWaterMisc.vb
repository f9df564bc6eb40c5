Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    '===================================================================================
    ' cboTuwFlowVel
    Private Sub txtTwiCoolStep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwiCoolStep.KeyPress
        ' The comma becomes a dot before any check, so the box only ever holds a dot as decimal
        ' separator.
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim key As Short = Asc(e.KeyChar)
        ' Codes 48 to 57 are the digits 0 to 9, 8 is Backspace and 24 is the character sent by
        ' Ctrl+X. Other control keys, such as Ctrl+C and Ctrl+V, are dropped.
        If key < 48 And key <> 24 And key <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        ElseIf e.KeyChar = "." Then  ' se sono qui o c'è un numero o un punto
            ' The check looks at the whole text, so a dot is refused even when the existing one is
            ' inside the selection about to be replaced.
            If InStr(txtTwiCoolStep.Text, ".") > 0 Then ' se ho già battuto un punto non segno
                key = 0
            End If
        ElseIf e.KeyChar = "-" Then ' se sono qui o c'è un numero o un punto
            ' A minus is accepted only with the caret at the start.
            If txtTwiCoolStep.SelectionStart > 0 Then ' è stato battuto il segno meno ma non in prima posizione
                key = 0
            End If
        End If
        ' Chr(0) discards the key. Any other value passes through unchanged.
        e.KeyChar = Chr(key)
    End Sub

    Private Sub cboTuwFlowVel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTuwFlowVel.SelectedIndexChanged
        ' The selected index is kept in Tag. It is -1 when nothing is selected.
        cboTuwFlowVel.Tag = cboTuwFlowVel.SelectedIndex
        SelectedIndexTuwFlowVel = cboTuwFlowVel.SelectedIndex
    End Sub

    Private Sub cboTuwFlowVel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTuwFlowVel.KeyPress
        e.KeyChar = Chr(0) ' ELIMINA IL BEEP PER I TASTI NON RICONOSCIUTI
    End Sub
    '===================================================================================
    ' cboTuwFlowVelCool
    Private Sub cboTuwFlowVelCool_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTuwFlowVelCool.SelectedIndexChanged
        cboTuwFlowVelCool.Tag = cboTuwFlowVelCool.SelectedIndex
        SelectedIndexTuwFlowVelCool = cboTuwFlowVelCool.SelectedIndex
    End Sub

    Private Sub cboTuwFlowVelCool_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTuwFlowVelCool.KeyPress
        e.KeyChar = Chr(0) ' ELIMINA IL BEEP PER I TASTI NON RICONOSCIUTI
    End Sub
    '===================================================================================
    Private Sub txtTuwFlowVelMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTuwFlowVelMin.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim key As Short = Asc(e.KeyChar)
        If key < 48 And key <> 24 And key <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        ElseIf e.KeyChar = "." Then  ' se sono qui o c'è un numero o un punto
            If InStr(txtTuwFlowVelMin.Text, ".") > 0 Then ' se ho già battuto un punto non segno
                key = 0
            End If
        ElseIf e.KeyChar = "-" Then ' se sono qui o c'è un numero o un punto
            If txtTuwFlowVelMin.SelectionStart > 0 Then ' è stato battuto il segno meno ma non in prima posizione
                key = 0
            End If
        End If
        e.KeyChar = Chr(key)
    End Sub

    Private Sub txtTuwFlowVelMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTuwFlowVelMax.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim key As Short = Asc(e.KeyChar)
        If key < 48 And key <> 24 And key <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        ElseIf e.KeyChar = "." Then  ' se sono qui o c'è un numero o un punto
            If InStr(txtTuwFlowVelMax.Text, ".") > 0 Then ' se ho già battuto un punto non segno
                key = 0
            End If
        ElseIf e.KeyChar = "-" Then ' se sono qui o c'è un numero o un punto
            If txtTuwFlowVelMax.SelectionStart > 0 Then ' è stato battuto il segno meno ma non in prima posizione
                key = 0
            End If
        End If
        e.KeyChar = Chr(key)
    End Sub

    Private Sub txtTuwFlowVelStep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTuwFlowVelStep.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim key As Short = Asc(e.KeyChar)
        If key < 48 And key <> 24 And key <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        ElseIf e.KeyChar = "." Then  ' se sono qui o c'è un numero o un punto
            If InStr(txtTuwFlowVelStep.Text, ".") > 0 Then ' se ho già battuto un punto non segno
                key = 0
            End If
        ElseIf e.KeyChar = "-" Then ' se sono qui o c'è un numero o un punto
            If txtTuwFlowVelStep.SelectionStart > 0 Then ' è stato battuto il segno meno ma non in prima posizione
                key = 0
            End If
        End If
        e.KeyChar = Chr(key)
    End Sub

    Private Sub txtTuwFlowVelCoolMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTuwFlowVelCoolMin.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim key As Short = Asc(e.KeyChar)
        If key < 48 And key <> 24 And key <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        ElseIf e.KeyChar = "." Then  ' se sono qui o c'è un numero o un punto
            If InStr(txtTuwFlowVelCoolMin.Text, ".") > 0 Then ' se ho già battuto un punto non segno
                key = 0
            End If
        ElseIf e.KeyChar = "-" Then ' se sono qui o c'è un numero o un punto
            If txtTuwFlowVelCoolMin.SelectionStart > 0 Then ' è stato battuto il segno meno ma non in prima posizione
                key = 0
            End If
        End If
        e.KeyChar = Chr(key)
    End Sub

    Private Sub txtTuwFlowVelCoolMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTuwFlowVelCoolMax.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim key As Short = Asc(e.KeyChar)
        If key < 48 And key <> 24 And key <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        ElseIf e.KeyChar = "." Then  ' se sono qui o c'è un numero o un punto
            If InStr(txtTuwFlowVelCoolMax.Text, ".") > 0 Then ' se ho già battuto un punto non segno
                key = 0
            End If
        ElseIf e.KeyChar = "-" Then ' se sono qui o c'è un numero o un punto
            If txtTuwFlowVelCoolMax.SelectionStart > 0 Then ' è stato battuto il segno meno ma non in prima posizione
                key = 0
            End If
        End If
        e.KeyChar = Chr(key)
    End Sub

    Private Sub txtTuwFlowVelCoolStep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTuwFlowVelCoolStep.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim key As Short = Asc(e.KeyChar)
        If key < 48 And key <> 24 And key <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        ElseIf e.KeyChar = "." Then  ' se sono qui o c'è un numero o un punto
            If InStr(txtTuwFlowVelCoolStep.Text, ".") > 0 Then ' se ho già battuto un punto non segno
                key = 0
            End If
        ElseIf e.KeyChar = "-" Then ' se sono qui o c'è un numero o un punto
            If txtTuwFlowVelCoolStep.SelectionStart > 0 Then ' è stato battuto il segno meno ma non in prima posizione
                key = 0
            End If
        End If
        e.KeyChar = Chr(key)
    End Sub

    Private Sub txtGli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGli.KeyPress
        ' Only digits, Backspace and Ctrl+X get through, with no dot or minus, so typing yields
        ' whole non-negative numbers.
        Dim key As Short = Asc(e.KeyChar)
        If key < 48 And key <> 24 And key <> 8 Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        End If
        e.KeyChar = Chr(key)
    End Sub

    Private Sub txtGli_LostFocus(sender As Object, e As EventArgs) Handles txtGli.LostFocus
        ' Val reads the leading number and gives 0 for empty text. Only values over 100 are
        ' changed, and empty text is left as it is.
        If Val(txtGli.Text) > 100 Then txtGli.Text = "100"
    End Sub

    Private Sub txtGliCool_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGliCool.KeyPress
        Dim key As Short = Asc(e.KeyChar)
        If key < 48 And key <> 24 And key <> 8 Then
            key = 0
        ElseIf key > 57 Then
            key = 0
        End If
        e.KeyChar = Chr(key)
    End Sub

    Private Sub txtGliCool_LostFocus(sender As Object, e As EventArgs) Handles txtGliCool.LostFocus
        If Val(txtGliCool.Text) > 100 Then txtGliCool.Text = "100"
    End Sub

    Private Sub lswDim_DoubleClick(sender As Object, e As EventArgs) Handles lswDim.DoubleClick
        ' Pricing on double-click runs only while P_enabled is True. HEAT and COOL share one water
        ' routine, and an unknown CalcTypeDim does nothing.
        If P_enabled Then
            Select Case CalcTypeDim
                Case "EVAP"
                    Call CalcolaPrezzoEVAP_DIM()
                Case "COND"
                    Call CalcolaPrezzoCOND_DIM()
                Case "HEAT"
                    Call CalcolaPrezzoWATER_DIM()
                Case "COOL"
                    Call CalcolaPrezzoWATER_DIM()
            End Select
        End If

    End Sub

    Private Sub lswVer_DoubleClick(sender As Object, e As EventArgs) Handles lswVer.DoubleClick
        If P_enabled Then
            ' The verification list is keyed on CalcType, separate from the CalcTypeDim used by
            ' the sizing list.
            Select Case CalcType
                Case "EVAP"
                    Call CalcolaPrezzoEVAP()
                Case "COND"
                    Call CalcolaPrezzoCOND()
                Case "HEAT"
                    Call CalcolaPrezzoWATER()
                Case "COOL"
                    Call CalcolaPrezzoWATER()
            End Select
        End If
    End Sub

    Private Sub tabDimVer_Click(sender As Object, e As EventArgs) Handles tabDimVer.Click
        Dim TabName As String

        ' When WithDimension is False the verification page is forced, whichever tab was clicked.
        If WithDimension = False Then
            tabDimVer.SelectTab(1)
            ' A control has only one parent, so Controls.Add moves the shared customer and project
            ' controls off the other page onto the one shown.
            tabVer.Controls.Add(lblCustomer)
            tabVer.Controls.Add(txtCustomer)
            tabVer.Controls.Add(lblProject)
            tabVer.Controls.Add(txtProject)
            tabVer.Controls.Add(cboProjects)
            Call tabEvapCondHeatCoolVer_Click(sender, e)
        Else
            ' A page name other than these two moves nothing and runs no handler.
            TabName = tabDimVer.SelectedTab.Name
            If TabName = "tabDim" Then
                tabDim.Controls.Add(lblCustomer)
                tabDim.Controls.Add(txtCustomer)
                tabDim.Controls.Add(lblProject)
                tabDim.Controls.Add(txtProject)
                tabDim.Controls.Add(cboProjects)
                Call tabEvapCondHeatCoolDim_Click(sender, e)
            ElseIf TabName = "tabVer" Then
                tabVer.Controls.Add(lblCustomer)
                tabVer.Controls.Add(txtCustomer)
                tabVer.Controls.Add(lblProject)
                tabVer.Controls.Add(txtProject)
                tabVer.Controls.Add(cboProjects)
                Call tabEvapCondHeatCoolVer_Click(sender, e)
            End If
        End If

    End Sub

    Private Sub tsbNewCALC_Click(sender As Object, e As EventArgs) Handles tsbNewCalc.Click
        Dim Response As Integer
        Response = MsgBox(NewCalcTextForMessageBox, vbInformation + vbYesNo)
        If Response = vbYes Then
            Dim CurrentData As New Record
            Dim Length As Integer
            ' Len of the record gives the fixed record size for random access. Every read, write
            ' and record count on this file depends on it.
            Length = Len(CurrentData)
            ' File number 1 must not be held open elsewhere when this runs, or FileOpen fails.
            FileOpen(1, Path & "\obbeVikDATABASE6.DAT", OpenMode.Random, , , Length)    ' Open file for random access at the directory
            ' FileLen is read after FileOpen, which creates a missing file, so a new or empty file
            ' gives record 1. A 2400 byte file with 800 byte records holds 3 records, and the
            ' blank record goes to number 4.
            CurrentRecord = FileLen(Path & "\obbeVikDATABASE6.DAT") / Length + 1   ' Get record number.
            FilePut(1, CurrentData, CurrentRecord)  ' Write data.
            tslblRecordNr.Text = Format(CurrentRecord, "0")
            FileClose(1)    ' Close file.
        End If
    End Sub

    Private Sub tsCurrentCalcDEL_Click(sender As Object, e As EventArgs) Handles tsCurrentCalcDEL.Click
        Dim CurrentData As New Record
        Dim Length As Integer

        Length = Len(CurrentData)

        Dim NumberOfRecord As Long
        Dim Counter As Long
        Dim CurrentRecordLocal As Long = 0
        Dim Response As Integer

        Response = MsgBox(CurrentCalcDELETETextForMessageBox, vbCritical + vbYesNo)
        If Response = vbYes Then
            FileOpen(1, Path & "\obbeVikDATABASE6.DAT", OpenMode.Random, , , Length)    ' Open file for random access at the directory
            NumberOfRecord = FileLen(Path & "\obbeVikDATABASE6.DAT") / Length

            ' With a single record nothing is removed. The file is closed and that record is
            ' reloaded, so this path never leaves the data file empty.
            If NumberOfRecord = 1 Then
                FileClose(1)
                ReadDatafromLastCalc(False)
                Exit Sub
            End If

            FileOpen(2, Path & "\DATABASE1.DAT", OpenMode.Random, , , Length)    ' Open file for random access at the directory

            ' Every record except CurrentRecord is copied to the temporary file.
            ' CurrentRecordLocal counts the skipped one, so later records move down by one. With 5
            ' records and CurrentRecord 3, records 1 and 2 stay at 1 and 2, and records 4 and 5
            ' are written as 3 and 4.
            For Counter = 1 To NumberOfRecord Step 1
                FileGet(1, CurrentData, Counter)

                ' If CurrentRecord lies outside 1 to NumberOfRecord, no record is skipped and the
                ' rewritten file is a full copy.
                If Counter <> CurrentRecord Then
                    FilePut(2, CurrentData, Counter - CurrentRecordLocal)
                Else
                    CurrentRecordLocal += 1
                End If
            Next

            ' Both files are closed before Kill and Rename, since an open file cannot be deleted
            ' or renamed.
            FileClose(1)    ' Close file.
            FileClose(2)    ' Close file.

            Kill(Path & "\obbeVikDATABASE6.DAT")
            Rename(Path & "\DATABASE1.DAT", Path & "\obbeVikDATABASE6.DAT")
            ReadDatafromLastCalc(False)
        End If
    End Sub

    ''' <summary>
    ''' The Geometry and Geom parameters hide the class fields of the same name. The tube is TubeSel
    ''' when given (the Dimensioning tab passes TubeDim), else the class field Tube. A Geometry with no matching case leaves every ByRef output as the
    ''' caller passed it. When only Tube fails to match, PASSOT and Rmax are still set, but Geom and
    ''' PassoRanghi keep their old values.
    ''' </summary>
    Private Sub GetGeometricCharacteristics(Geometry As String, ByRef PASSOT As Single, ByRef Rmax As Single, ByRef Geom As String, ByRef PassoRanghi As Single, Optional TubeSel As String = Nothing)
        ' Option Compare Text makes these string cases match without regard to case, so "05r"
        ' selects the same entry as "05R".
        Select Case Geometry
            Case "17"
                PASSOT = 20
                Rmax = 12
                Select Case If(TubeSel, Tube)
                    Case "05"
                        Geom = "0517"
                        PassoRanghi = 17.32
                    Case "05R"
                        Geom = "0517R"
                        PassoRanghi = 17.32
                End Select
            Case "22"
                PASSOT = 25
                Rmax = 24
                Select Case If(TubeSel, Tube)
                    Case "07"
                        Geom = "0722"
                        PassoRanghi = 21.65
                    Case "07R"
                        Geom = "0722R"
                        PassoRanghi = 21.65
                    Case "08"
                        Geom = "0822"
                        PassoRanghi = 21.65
                    Case "08R"
                        Geom = "0822R"
                        PassoRanghi = 21.65
                    Case "10"
                        Geom = "2522"
                        PassoRanghi = 21.65
                    Case "10R"
                        Geom = "2522R"
                        PassoRanghi = 21.65
                End Select
            Case "12"
                PASSOT = 25
                Rmax = 24
                Select Case If(TubeSel, Tube)
                    Case "10"
                        Geom = "2512"
                        PassoRanghi = 12.5
                    Case "10R"
                        Geom = "2512R"
                        PassoRanghi = 12.5
                End Select
            Case "25"
                PASSOT = 25
                Rmax = 24
                Select Case If(TubeSel, Tube)
                    Case "10"
                        Geom = "2525"
                        PassoRanghi = 25
                    Case "10R"
                        Geom = "2525R"
                        PassoRanghi = 25
                End Select
            Case "26"
                PASSOT = 30
                Rmax = 24
                Select Case If(TubeSel, Tube)
                    Case "10"
                        Geom = "1026"
                        PassoRanghi = 26
                    Case "10R"
                        Geom = "1026R"
                        PassoRanghi = 26
                    Case "12"
                        Geom = "1226"
                        PassoRanghi = 26
                    Case "12R"
                        Geom = "1226R"
                        PassoRanghi = 26
                End Select
            Case "35"
                PASSOT = 40
                Rmax = 24
                Select Case If(TubeSel, Tube)
                    Case "12"
                        Geom = "1235"
                        PassoRanghi = 35
                    Case "12R"
                        Geom = "1235R"
                        PassoRanghi = 35
                    Case "12S"
                        Geom = "1235S"
                        PassoRanghi = 35
                End Select
        End Select
    End Sub

    Function DPAKappaSpessoreAletta(SpessoreAletta As Single, PassoAletta As Single) As Single
        Dim Temp5 As Double, Temp36 As Double
        Dim Passo2 As Integer, Passo1 As Integer
        Temp5 = 2.2108 * SpessoreAletta + 0.77892           'y = 2,2108x + 0,77892
        Temp36 = 0.5534 * SpessoreAletta + 0.9447           'y = 0,5534x + 0,9447
        Passo1 = 5 : Passo2 = 36
        ' The result is linear in PassoAletta. It equals Temp36 at PassoAletta 5 and Temp5 at
        ' PassoAletta 1.4, where (5 - 1.4) * 10 = 36, and it extrapolates outside that range. With
        ' SpessoreAletta 0.2 and PassoAletta 3.2, Temp5 = 1.22108 and Temp36 = 1.05538, so the
        ' result is 1.05538 + 0.1657 * 18 / 36 = 1.13823.
        DPAKappaSpessoreAletta = Temp36 + ((Temp5 - Temp36) / (Passo2) * ((Passo1 - PassoAletta) * 10))
    End Function
End Class
