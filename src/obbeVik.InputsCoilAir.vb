' Keyboard and mouse-wheel handlers that control what the form's coil input boxes accept. KeyPress
' handlers filter each typed character, so a box takes digits only, or also one decimal point (a
' typed comma becomes a point), or also a leading minus. Wheel handlers on the two height boxes
' move the value along a grid whose step comes from the checked radio buttons, and show the number
' of steps in a tooltip; the row box steps by one. LostFocus handlers send focus back while a box
' reads as zero, or zero or less for the height boxes. The two material combo boxes record their
' selected index in their Tag and in form-level fields, and their KeyPress handlers overwrite
' every typed key. Option Compare Text makes this file's string comparisons ignore case.
Option Compare Text

Imports System.Drawing.Drawing2D

Partial Public Class obbeVik
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Decimal filter. A comma is turned into a point first, so both keys give the same character.
	''' Digits (48-57), backspace (8), code 24 and the point pass; any other character is replaced.
	''' </summary>
	Private Sub txtFinthicknessDim_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFinThicknessDim.KeyPress
		If e.KeyChar = "," Then e.KeyChar = "." 'ersetzen Komma durch Punkt
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		ElseIf e.KeyChar = "." Then
			' A second point is rejected: with "0.1" in the box, typing "." yields character 0.
			' Only the current text is searched, so the check works the same wherever the caret
			' is.
			If InStr(txtFinThicknessDim.Text, ".") > 0 Then intAscii = 0
		End If
		' Every branch ends here, so a rejected key leaves as character 0 in place of the typed
		' one.
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Same filter as txtFinThicknessDim, but it checks for a point in this box's own text.
	''' </summary>
	Private Sub txtFinthicknessVerify_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFinThicknessVerify.KeyPress
		If e.KeyChar = "," Then e.KeyChar = "." 'ersetzen Komma durch Punkt
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		ElseIf e.KeyChar = "." Then
			If InStr(txtFinThicknessVerify.Text, ".") > 0 Then intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub


	''' <summary>
	''' Keeps the chosen index in two places, the box's Tag and the form field SelectedIndexMatDim.
	''' When the selection is cleared, both get -1.
	''' </summary>
	Private Sub cboMatDim_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMatDim.SelectedIndexChanged
		cboMatDim.Tag = cboMatDim.SelectedIndex
		SelectedIndexMatDim = cboMatDim.SelectedIndex
	End Sub

	''' <summary>
	''' Overwrites the character of every key pressed in the box. Arrow keys do not raise KeyPress,
	''' so they are not affected.
	''' </summary>
	Private Sub cboMatDim_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboMatDim.KeyPress
		e.KeyChar = ""
	End Sub

	''' <summary>
	''' Same bookkeeping as cboMatDim, stored in SelectedIndexMat.
	''' </summary>
	Private Sub cboMat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMat.SelectedIndexChanged
		cboMat.Tag = cboMat.SelectedIndex
		SelectedIndexMat = cboMat.SelectedIndex
	End Sub

	Private Sub cboMat_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboMat.KeyPress
		e.KeyChar = ""
	End Sub


	''' <summary>
	''' Integer-only filter: digits, backspace and code 24 pass, while point, comma and minus are
	''' all replaced, so hand-typed text cannot hold a fraction or a sign.
	''' </summary>
	Private Sub txtHDim_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtHDim.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub


	''' <summary>
	''' ToolTipDim_Reset runs first, then focus returns while Val reads zero or less. Val of an
	''' empty box is 0, so an empty box also keeps focus, as does the 0 left by the wheel handler's
	''' downward clamp.
	''' </summary>
	Private Sub txtHDim_LostFocus(sender As Object, e As EventArgs) Handles txtHDim.LostFocus
		ToolTipDim_Reset()

		If Val(txtHDim.Text) <= 0 Then
			txtHDim.Focus()
		End If
	End Sub

	''' <summary>
	''' The grid step comes from the radio buttons: 0500 steps by 20, 0794 by 25, 0952 by 30 with
	''' rb3026Dim and otherwise 25, and 1200 by 30 with rb3026Dim or 40 with rb4035Dim. If none of
	''' these match, the text stays unchanged.
	''' </summary>
	Private Sub txtHDim_MouseWheel(sender As Object, e As MouseEventArgs) Handles txtHDim.MouseWheel
		If e.Delta > 0 Then	'nach oben
			If rb0500LDim.Checked = True Or rb0500RDim.Checked = True Then
				' The value is floored to the grid before one step is added. At step 20, "50"
				' gives Int(2.5)=2, so 40+20=60. The tooltip then shows the new value divided by
				' the step, here 3.
				txtHDim.Text = Format(Int(Val(txtHDim.Text) / 20) * 20 + 20, "")
				ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 20), ""))
			ElseIf rb0794LDim.Checked = True Or rb0794RDim.Checked = True Then
				txtHDim.Text = Format(Int(Val(txtHDim.Text) / 25) * 25 + 25, "")
				ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 25), ""))
			ElseIf rb0952LDim.Checked = True Or rb0952RDim.Checked = True Then
				If rb3026Dim.Checked = True Then
					txtHDim.Text = Format(Int(Val(txtHDim.Text) / 30) * 30 + 30, "")
					ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 30), ""))
				Else
					txtHDim.Text = Format(Int(Val(txtHDim.Text) / 25) * 25 + 25, "")
					ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 25), ""))
				End If
			ElseIf rb1200LDim.Checked = True Or rb1200RDim.Checked = True Or rb1200SDim.Checked = True Then
				' In the 1200 group, if neither rb3026Dim nor rb4035Dim is checked, no branch runs
				' and the wheel does nothing.
				If rb3026Dim.Checked = True Then
					txtHDim.Text = Format(Int(Val(txtHDim.Text) / 30) * 30 + 30, "")
					ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 30), ""))
				ElseIf rb4035Dim.Checked = True Then
					txtHDim.Text = Format(Int(Val(txtHDim.Text) / 40) * 40 + 40, "")
					ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 40), ""))
				End If
			End If
		ElseIf e.Delta < 0 Then	'nach unten
			If rb0500LDim.Checked = True Or rb0500RDim.Checked = True Then
				' Flooring also happens before subtracting, so an off-grid value falls by more
				' than one step. At step 25, "60" gives 50-25=25. After any downward move, a
				' result of zero or less is clamped to 0.
				txtHDim.Text = Format(Int(Val(txtHDim.Text) / 20) * 20 - 20, "")
				ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 20), ""))
			ElseIf rb0794LDim.Checked = True Or rb0794RDim.Checked = True Then
				txtHDim.Text = Format(Int(Val(txtHDim.Text) / 25) * 25 - 25, "")
				ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 25), ""))
			ElseIf rb0952LDim.Checked = True Or rb0952RDim.Checked = True Then
				If rb3026Dim.Checked = True Then
					txtHDim.Text = Format(Int(Val(txtHDim.Text) / 30) * 30 - 30, "")
					ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 30), ""))
				Else
					txtHDim.Text = Format(Int(Val(txtHDim.Text) / 25) * 25 - 25, "")
					ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 25), ""))
				End If
			ElseIf rb1200LDim.Checked = True Or rb1200RDim.Checked = True Or rb1200SDim.Checked = True Then
				If rb3026Dim.Checked = True Then
					txtHDim.Text = Format(Int(Val(txtHDim.Text) / 30) * 30 - 30, "")
					ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 30), ""))
				ElseIf rb4035Dim.Checked = True Then
					txtHDim.Text = Format(Int(Val(txtHDim.Text) / 40) * 40 - 40, "")
					ToolTip1.SetToolTip(txtHDim, Format(Int(Val(txtHDim.Text) / 40), ""))
				End If
			End If

			'Sicherheitsabfrage, gegen negative Werte
			If Val(txtHDim.Text) <= 0 Then txtHDim.Text = 0 : ToolTip1.SetToolTip(txtHDim, "0")
		End If
	End Sub

	''' <summary>
	''' Same integer-only filter as txtHDim.
	''' </summary>
	Private Sub txtH_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtH.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub


	''' <summary>
	''' Mirrors txtHDim_LostFocus for the other height box, but resets through ToolTip_Reset.
	''' </summary>
	Private Sub txtH_LostFocus(sender As Object, e As EventArgs) Handles txtH.LostFocus
		ToolTip_Reset()

		If Val(txtH.Text) <= 0 Then
			txtH.Focus()
		End If
	End Sub

	''' <summary>
	''' Same grid stepping as txtHDim_MouseWheel, but driven by the radio buttons without the Dim
	''' suffix, with an extra 0700 case that steps by 25.
	''' </summary>
	Private Sub txtH_MouseWheel(sender As Object, e As MouseEventArgs) Handles txtH.MouseWheel
		If e.Delta > 0 Then	'nach oben
			If rb0500L.Checked = True Or rb0500R.Checked = True Then
				txtH.Text = Format(Int(Val(txtH.Text) / 20) * 20 + 20, "")
				ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 20), ""))
			ElseIf rb0700L.Checked = True Or rb0700R.Checked = True Then
				txtH.Text = Format(Int(Val(txtH.Text) / 25) * 25 + 25, "")
				ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 25), ""))
			ElseIf rb0794L.Checked = True Or rb0794R.Checked = True Then
				txtH.Text = Format(Int(Val(txtH.Text) / 25) * 25 + 25, "")
				ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 25), ""))
			ElseIf rb0952L.Checked = True Or rb0952R.Checked = True Then
				If rb3026.Checked = True Then
					txtH.Text = Format(Int(Val(txtH.Text) / 30) * 30 + 30, "")
					ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 30), ""))
				Else
					txtH.Text = Format(Int(Val(txtH.Text) / 25) * 25 + 25, "")
					ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 25), ""))
				End If
			ElseIf rb1200L.Checked = True Or rb1200R.Checked = True Or rb1200S.Checked = True Then
				' Here too, a 1200 selection with neither rb3026 nor rb4035 checked leaves the
				' value unchanged.
				If rb3026.Checked = True Then
					txtH.Text = Format(Int(Val(txtH.Text) / 30) * 30 + 30, "")
					ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 30), ""))
				ElseIf rb4035.Checked = True Then
					txtH.Text = Format(Int(Val(txtH.Text) / 40) * 40 + 40, "")
					ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 40), ""))
				End If
			End If
		ElseIf e.Delta < 0 Then	'nach unten
			' The downward branch floors before subtracting and is followed by the clamp to 0 with
			' tooltip "0". The clamp exists only on this branch, because stepping up from a
			' non-negative value cannot go below zero.
			If rb0500L.Checked = True Or rb0500R.Checked = True Then
				txtH.Text = Format(Int(Val(txtH.Text) / 20) * 20 - 20, "")
				ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 20), ""))
			ElseIf rb0700L.Checked = True Or rb0700R.Checked = True Then
				txtH.Text = Format(Int(Val(txtH.Text) / 25) * 25 - 25, "")
				ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 25), ""))
			ElseIf rb0794L.Checked = True Or rb0794R.Checked = True Then
				txtH.Text = Format(Int(Val(txtH.Text) / 25) * 25 - 25, "")
				ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 25), ""))
			ElseIf rb0952L.Checked = True Or rb0952R.Checked = True Then
				If rb3026.Checked = True Then
					txtH.Text = Format(Int(Val(txtH.Text) / 30) * 30 - 30, "")
					ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 30), ""))
				Else
					txtH.Text = Format(Int(Val(txtH.Text) / 25) * 25 - 25, "")
					ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 25), ""))
				End If
			ElseIf rb1200L.Checked = True Or rb1200R.Checked = True Or rb1200S.Checked = True Then
				If rb3026.Checked = True Then
					txtH.Text = Format(Int(Val(txtH.Text) / 30) * 30 - 30, "")
					ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 30), ""))
				ElseIf rb4035.Checked = True Then
					txtH.Text = Format(Int(Val(txtH.Text) / 40) * 40 - 40, "")
					ToolTip1.SetToolTip(txtH, Format(Int(Val(txtH.Text) / 40), ""))
				End If
			End If

			'Sicherheitsabfrage, gegen negative Werte
			If Val(txtH.Text) <= 0 Then txtH.Text = 0 : ToolTip1.SetToolTip(txtH, "0")
		End If
	End Sub


	''' <summary>
	''' Integer-only filter for the length box.
	''' </summary>
	Private Sub txtLDim_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtLDim.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Keeps focus while the value reads exactly 0, an empty box included. Only zero is tested, not
	''' negatives, since the key filter admits no minus sign.
	''' </summary>
	Private Sub txtLDim_LostFocus(sender As Object, e As EventArgs) Handles txtLDim.LostFocus
		If Val(txtLDim.Text) = 0 Then txtLDim.Focus()
	End Sub

	''' <summary>
	''' Integer-only filter, same as txtLDim.
	''' </summary>
	Private Sub txtL_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtL.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Same zero check as txtLDim.
	''' </summary>
	Private Sub txtL_LostFocus(sender As Object, e As EventArgs) Handles txtL.LostFocus
		If Val(txtL.Text) = 0 Then txtL.Focus()
	End Sub


	''' <summary>
	''' Integer-only filter for the row count.
	''' </summary>
	Private Sub txtRow_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRow.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub


	''' <summary>
	''' Steps by one with no grid. An empty box reads as 0, so one wheel step up gives "1".
	''' </summary>
	Private Sub txtRow_MouseWheel(sender As Object, e As MouseEventArgs) Handles txtRow.MouseWheel
		If e.Delta > 0 Then	'nach oben
			txtRow.Text = Format(Val(txtRow.Text) + 1, "")
		ElseIf e.Delta < 0 Then	'nach unten
			' Going down from "1" gives 0, which the check below turns back into "1", so the wheel
			' never takes the row count below 1.
			txtRow.Text = Format(Val(txtRow.Text) - 1, "")
			'Sicherheitsabfrage, gegen negative Werte
			If Val(txtRow.Text) <= 0 Then txtRow.Text = "1"
		End If
	End Sub

	''' <summary>
	''' Integer-only filter.
	''' </summary>
	Private Sub txtCirc_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCirc.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Focus stays in the box while it reads 0, empty included.
	''' </summary>
	Private Sub txtCirc_LostFocus(sender As Object, e As EventArgs) Handles txtCirc.LostFocus
		If Val(txtCirc.Text) = 0 Then txtCirc.Focus()
	End Sub

	''' <summary>
	''' Integer-only filter, same rule as the other count boxes.
	''' </summary>
	Private Sub txtUnusedTube_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnusedTube.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub


	''' <summary>
	''' Signed decimal filter: the same as the fin thickness boxes, plus "-".
	''' </summary>
	Private Sub txtTiaDim_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTiaDim.KeyPress
		If e.KeyChar = "," Then e.KeyChar = "." 'ersetzen Komma durch Punkt
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		ElseIf e.KeyChar = "." Then
			If InStr(txtTiaDim.Text, ".") > 0 Then intAscii = 0
		ElseIf e.KeyChar = "-" Then
			' A minus passes only when the caret is at position 0. With "5" typed and the caret
			' after it (SelectionStart 1), "-" is replaced by character 0. Only the caret is
			' tested, not whether the text already holds a minus.
			If txtTiaDim.SelectionStart > 0 Then intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Same signed decimal filter as txtTiaDim, checking this box's own text and caret.
	''' </summary>
	Private Sub txtTiaMin_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTiaMin.KeyPress
		If e.KeyChar = "," Then e.KeyChar = "." 'ersetzen Komma durch Punkt
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		ElseIf e.KeyChar = "." Then
			If InStr(txtTiaMin.Text, ".") > 0 Then intAscii = 0
		ElseIf e.KeyChar = "-" Then
			If txtTiaMin.SelectionStart > 0 Then intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Same signed decimal filter as txtTiaDim, checking this box's own text and caret.
	''' </summary>
	Private Sub txtTiaMax_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTiaMax.KeyPress
		If e.KeyChar = "," Then e.KeyChar = "." 'ersetzen Komma durch Punkt
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		ElseIf e.KeyChar = "." Then
			If InStr(txtTiaMax.Text, ".") > 0 Then intAscii = 0
		ElseIf e.KeyChar = "-" Then
			If txtTiaMax.SelectionStart > 0 Then intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Same signed decimal filter as txtTiaDim, checking this box's own text and caret.
	''' </summary>
	Private Sub txtTiaStep_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTiaStep.KeyPress
		If e.KeyChar = "," Then e.KeyChar = "." 'ersetzen Komma durch Punkt
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		ElseIf e.KeyChar = "." Then
			If InStr(txtTiaStep.Text, ".") > 0 Then intAscii = 0
		ElseIf e.KeyChar = "-" Then
			If txtTiaStep.SelectionStart > 0 Then intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Digits only, unlike the Tia boxes: a point, comma or minus is replaced.
	''' </summary>
	Private Sub txtUiaDim_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtUiaDim.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

	''' <summary>
	''' Digits only, the same filter as txtUiaDim.
	''' </summary>
	Private Sub txtUiaMin_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtUiaMin.KeyPress
		Dim intAscii As Short = Asc(e.KeyChar)
		If intAscii < 48 And intAscii <> 24 And intAscii <> 8 Then
			intAscii = 0
		ElseIf intAscii > 57 Then
			intAscii = 0
		End If
		e.KeyChar = Chr(intAscii)
	End Sub

End Class
