' Filters keystrokes and tracks list choices for the form's refrigerant and water input controls.
' Decimal text boxes turn a typed comma into a period and accept digits and one decimal point.
' Some of them also accept a leading minus sign. Integer boxes accept only digits. Any other key
' is replaced with character 0. Drop-down boxes blank every typed character, and their change
' handlers copy the chosen index into the control's Tag and into a form-level SelectedIndex
' variable; cboRefrCond reads that Tag back to undo a pick of entry 99.
Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts digits 0-9 (codes 48-57), codes 8 and 24, and a single decimal point. Any other key
    ''' is rejected by replacing it with character 0. This box takes no minus sign, unlike txtTcStep
    ''' and txtTe.
    ''' </summary>
    Private Sub txtTcMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTcMin.KeyPress
        ' The comma is converted first, so both separators reach the text as a period and the
        ' later InStr check for an existing '.' also stops a second comma. Example: typing ','
        ' into '12' gives '12.', and another ',' is then refused.
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' The period (46) and the two control codes are all below 48, so they must be exempted
        ' here or this branch would drop them along with other punctuation.
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            ' Only one decimal point is allowed per box. InStr returns the position of an existing
            ' '.' in the current text, or 0 when there is none.
            If InStr(txtTcMin.Text, ".") > 0 Then KeyAscii = 0
        End If
        ' Writing back the code lets the key through, or stops it when the code was set to 0. An
        ' accepted key keeps its original value.
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same unsigned decimal filter as txtTcMin, applied to txtTcMax.
    ''' </summary>
    Private Sub txtTcMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTcMax.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTcMax.Text, ".") > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    Private Sub txtTcStep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTcStep.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Adds '-' (code 45) to the characters below 48 that survive this branch, so a negative
        ' value can be typed.
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTcStep.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            ' A minus sign is accepted only with the caret at the very start of the text. Example:
            ' '-' typed before '5' gives '-5', but typing '5' then '-' is refused because
            ' SelectionStart is 1.
            If txtTcStep.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter as txtTcStep, for txtTe.
    ''' </summary>
    Private Sub txtTe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTe.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTe.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTe.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Integer-only filter with no comma conversion, no decimal point and no sign. Only digits and
    ''' codes 8 and 24 get through.
    ''' </summary>
    Private Sub txtTsubCond_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTsubCond.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same integer-only filter as txtTsubCond.
    ''' </summary>
    Private Sub txtTsurCond_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTsurCond.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Keeps cboRefrCond's Tag and SelectedIndexRefrCond matched to the last chosen index from 0 to
    ''' 19. Index 99 is refused and rolled back. Any other index is neither stored nor rolled back.
    ''' </summary>
    Private Sub cboRefrCond_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRefrCond.SelectedIndexChanged
        Select Case cboRefrCond.SelectedIndex
            Case 99
                ' The warning is skipped while LOAD_PROGRAMM is true, but the rollback below still
                ' runs.
                If Not LOAD_PROGRAMM Then
                    ' The message language comes from tsddbLanguage's Tag. Under Option Compare
                    ' Text the cases match regardless of letter case. A tag other than IT, DE, FR
                    ' or UK shows no message.
                    Select Case tsddbLanguage.Tag
                        Case "IT" : MsgBox("Refrigeranti" & Chr(13) & "1234ze" & vbCrLf & "R448" & vbCrLf & "R449" & vbCrLf & "R513A" & vbCrLf & "non sono momentaneamente disponibili!", MsgBoxStyle.Exclamation, "REFRIGERANTI")
                        Case "DE" : MsgBox("Kältemittel" & Chr(13) & "1234ze" & vbCrLf & "R448" & vbCrLf & "R449" & vbCrLf & "R513A" & vbCrLf & "sind z.Z. nicht verfügbar!", MsgBoxStyle.Exclamation, "KÄLTEMITTEL")
                        Case "FR" : MsgBox("Réfrigérants" & Chr(13) & "1234ze" & vbCrLf & "R448" & vbCrLf & "R449" & vbCrLf & "R513A" & vbCrLf & "sont en ce moment pas disponibles!", MsgBoxStyle.Exclamation, "REFRIGERANTS")
                        Case "UK" : MsgBox("Refrigerants" & Chr(13) & "1234ze" & vbCrLf & "R448" & vbCrLf & "R449" & vbCrLf & "R513A" & vbCrLf & "are at the moment not availables!", MsgBoxStyle.Exclamation, "REFRIGERANTS")
                    End Select
                End If
                ' Restores the last stored index from Tag. This raises SelectedIndexChanged again,
                ' which lands in the 0 To 19 branch and rewrites the same value. Example: with Tag
                ' 3, choosing 99 returns the box to 3.
                cboRefrCond.SelectedIndex = cboRefrCond.Tag
            ' Tag must be written here because the 99 branch reads it as the fallback choice. If
            ' it were skipped, a later refusal would return to an older index.
            Case 0 To 19
                cboRefrCond.Tag = cboRefrCond.SelectedIndex
                SelectedIndexRefrCond = cboRefrCond.SelectedIndex
        End Select
    End Sub
    ''' <summary>
    ''' Every typed character is blanked, so the box can't be typed into, and the choice changes
    ''' only through its list.
    ''' </summary>
    Private Sub cboRefrCond_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRefrCond.KeyPress
        e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Mirrors the chosen index into Tag and SelectedIndexTuaQrDim with no range check. Any index
    ''' is stored, including -1 when nothing is selected.
    ''' </summary>
    Private Sub cboTuaQrDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTuaQrDim.SelectedIndexChanged
        cboTuaQrDim.Tag = cboTuaQrDim.SelectedIndex
        SelectedIndexTuaQrDim = cboTuaQrDim.SelectedIndex
    End Sub
    ''' <summary>
    ''' Blanks typed characters so the unit list can't be edited by typing.
    ''' </summary>
    Private Sub cboTuaQrDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTuaQrDim.KeyPress
        e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Signed decimal filter with the same rules as txtTcStep: one decimal point, and a minus sign
    ''' only at the start.
    ''' </summary>
    Private Sub txtTuaQrDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTuaQrDim.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTuaQrDim.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTuaQrDim.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter as txtTcStep, for txtTwiDim.
    ''' </summary>
    Private Sub txtTwiDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwiDim.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwiDim.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwiDim.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter as txtTcStep, for txtTwiCoolDim.
    ''' </summary>
    Private Sub txtTwiCoolDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwiCoolDim.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwiCoolDim.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwiCoolDim.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same index mirroring as cboTuaQrDim, into SelectedIndexTwuFlowVelDim.
    ''' </summary>
    Private Sub cboTwuFlowVelDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTwuFlowVelDim.SelectedIndexChanged
        cboTwuFlowVelDim.Tag = cboTwuFlowVelDim.SelectedIndex
        SelectedIndexTwuFlowVelDim = cboTwuFlowVelDim.SelectedIndex
    End Sub
    ''' <summary>
    ''' Blanks typed characters, as for the other drop-down boxes.
    ''' </summary>
    Private Sub cboTwuFlowVelDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTwuFlowVelDim.KeyPress
        e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Same index mirroring as cboTuaQrDim, into SelectedIndexTwuFlowVelCoolDim.
    ''' </summary>
    Private Sub cboTwuFlowVelCoolDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTwuFlowVelCoolDim.SelectedIndexChanged
        cboTwuFlowVelCoolDim.Tag = cboTwuFlowVelCoolDim.SelectedIndex
        SelectedIndexTwuFlowVelCoolDim = cboTwuFlowVelCoolDim.SelectedIndex
    End Sub
    ''' <summary>
    ''' Blanks typed characters, as for the other drop-down boxes.
    ''' </summary>
    Private Sub cboTwuFlowVelCoolDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTwuFlowVelCoolDim.KeyPress
        e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter as txtTcStep, for txtTwuFlowVelDim.
    ''' </summary>
    Private Sub txtTwuFlowVelDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwuFlowVelDim.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwuFlowVelDim.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwuFlowVelDim.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter as txtTcStep, for txtTwuFlowVelCoolDim.
    ''' </summary>
    Private Sub txtTwuFlowVelCoolDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwuFlowVelCoolDim.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwuFlowVelCoolDim.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwuFlowVelCoolDim.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Integer-only filter. With no sign or decimal point allowed, typing alone yields only whole
    ''' non-negative numbers, and txtGliDim_LostFocus then caps them.
    ''' </summary>
    Private Sub txtGliDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGliDim.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Runs when the box loses focus, after typing is done, so the keystroke filter never has to
    ''' track the running value.
    ''' </summary>
    Private Sub txtGliDim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGliDim.LostFocus
        ' Val reads the leading number of the text and gives 0 for empty text, so an empty box is
        ' left alone. Example: '250' becomes '100'. Only the upper bound is enforced.
        If Val(txtGliDim.Text) > 100 Then txtGliDim.Text = "100"
    End Sub
    ''' <summary>
    ''' Integer-only filter, paired with the cap of 100 applied on focus loss below.
    ''' </summary>
    Private Sub txtGliCoolDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGliCoolDim.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    Private Sub txtGliCoolDim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGliCoolDim.LostFocus
        ' Same cap of 100 as txtGliDim, for txtGliCoolDim.
        If Val(txtGliCoolDim.Text) > 100 Then txtGliCoolDim.Text = "100"
    End Sub
    ''' <summary>
    ''' Integer-only filter like txtGliDim, but with no cap applied when the box loses focus.
    ''' </summary>
    Private Sub txtMaxDPWDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxDPWDim.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same integer-only filter as txtMaxDPWDim.
    ''' </summary>
    Private Sub txtMaxDPWCoolDim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxDPWCoolDim.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' txtTwiMin, txtTwiMax and txtTwiStep share the signed decimal filter of txtTcStep. This
    ''' includes the leading minus sign that txtTcMin and txtTcMax refuse.
    ''' </summary>
    Private Sub txtTwiMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwiMin.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwiMin.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwiMin.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter, for txtTwiMax.
    ''' </summary>
    Private Sub txtTwiMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwiMax.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwiMax.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwiMax.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter, for txtTwiStep. A negative step can be typed with a leading '-'.
    ''' </summary>
    Private Sub txtTwiStep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwiStep.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwiStep.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwiStep.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter as txtTwiMin, for txtTwiCoolMin.
    ''' </summary>
    Private Sub txtTwiCoolMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwiCoolMin.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwiCoolMin.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwiCoolMin.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
    ''' <summary>
    ''' Same signed decimal filter as txtTwiMin, for txtTwiCoolMax.
    ''' </summary>
    Private Sub txtTwiCoolMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTwiCoolMax.KeyPress
        If e.KeyChar = "," Then e.KeyChar = "."
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 24 And KeyAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            KeyAscii = 0
        ElseIf KeyAscii > 57 Then
            KeyAscii = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTwiCoolMax.Text, ".") > 0 Then KeyAscii = 0
        ElseIf e.KeyChar = "-" Then
            If txtTwiCoolMax.SelectionStart > 0 Then KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
    End Sub
End Class
