' Filters keystrokes and tracks list selections for the air and refrigerant inputs on the form's
' sizing, checking and condenser sizing panels. Each text box KeyPress handler replaces a rejected
' key with character code 0, which the box does not insert. Only digits, backspace (code 8) and
' code 24 always pass. Depending on the field, a single decimal point (a typed comma is turned
' into a point) or a leading minus may also pass. Each combo box keeps its last accepted index in
' its own Tag and in a form-level field, and its KeyPress handler drops every typed character.
' Option Compare Text makes the character and language-tag comparisons below case-insensitive.
Option Compare Text

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    '... form level variables

#Region "various textbox control"
#Region "textbox vario"
    ''' <summary>
    ''' Whole-number filter with no sign and no point. Example: "a" (97, above "9" at 57) becomes
    ''' code 0 and is dropped, while "7" passes unchanged.
    ''' </summary>
    Private Sub txtUiaMax_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUiaMax.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)
        ' The first branch catches codes below "0", such as space and punctuation, except the two
        ' control codes. The ElseIf catches everything above "9", letters included.
        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If
        ' Writing k back is what applies the decision: an accepted key gets its own code again,
        ' and a rejected one becomes code 0.
        e.KeyChar = Chr(k)
    End Sub

    Private Sub txtUiaStep_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUiaStep.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)
        ' Same rules as txtUiaMax, but a minus also passes here, at the start of the text only.
        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "-" Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "-" Then
            ' SelectionStart is the caret position, so a minus passes only at position 0. "-5" can
            ' be typed but "5-" cannot. Text after the caret is not examined.
            If txtUiaStep.SelectionStart > 0 Then
                k = 0
            End If
        End If
        e.KeyChar = Chr(k)
    End Sub
#End Region

#Region "Textbox e combobox dimensionamento"

    Private Sub cboAirFlowVelDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAirFlowVelDim.SelectedIndexChanged
        ' On Error Resume Next lets each later statement run even if an earlier one throws. A
        ' failing column access then leaves the header as it was instead of raising from the
        ' event.
        On Error Resume Next
        ' The index just chosen is kept twice: in Tag and in SelectedIndexAirFlowVelDim.
        cboAirFlowVelDim.Tag = cboAirFlowVelDim.SelectedIndex
        SelectedIndexAirFlowVelDim = cboAirFlowVelDim.SelectedIndex

        ' Columns is zero-based, so index 5 is the sixth header. Selection 2 labels it as a mass
        ' flow in kg/h. Every other index, including -1 when nothing is selected, labels it in
        ' m3/h.
        If cboAirFlowVelDim.SelectedIndex = 2 Then
            lswDim.Columns(5).Text = "QA(kg/h)"
        Else
            lswDim.Columns(5).Text = "QA(m3/h)"
        End If
    End Sub

    Private Sub cboAirFlowVelDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAirFlowVelDim.KeyPress
        ' Setting KeyChar to Nothing (code 0) discards any typed character, so the list cannot be
        ' searched or edited by typing. Arrow keys raise no KeyPress and still move the selection.
        e.KeyChar = Nothing
    End Sub

    Private Sub txtAirFlowVelDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAirFlowVelDim.KeyPress
        ' The comma becomes a point before k is read, so both decimal separators are treated as
        ' "." from here on and k holds the point's code.
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        Dim k As Short
        k = Asc(e.KeyChar)

        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        ' Decimal filter without a minus: digits, the two control codes and the point get past the
        ' first test, and anything above "9" is rejected by the next.
        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            ' Only one point per value. InStr gives the 1-based position of an existing point, so
            ' for text "12.5" it returns 3 and the new point is dropped. The whole text is
            ' searched, so a point inside the current selection still counts.
            If InStr(txtAirFlowVelDim.Text, ".") > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)

    End Sub
#End Region

#Region "Textbox e combobox verifica"

    ''' <summary>
    ''' Same bookkeeping as the sizing velocity combo, but it writes SelectedIndexAirFlowVel and
    ''' relabels column 1 of lswVer.
    ''' </summary>
    Private Sub cboAirFlowVel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAirFlowVel.SelectedIndexChanged
        On Error Resume Next
        cboAirFlowVel.Tag = cboAirFlowVel.SelectedIndex
        SelectedIndexAirFlowVel = cboAirFlowVel.SelectedIndex

        ' Example: the third entry (index 2) shows "QA(kg/h)", while the first or second shows
        ' "QA(m3/h)".
        If cboAirFlowVel.SelectedIndex = 2 Then
            lswVer.Columns(1).Text = "QA(kg/h)"
        Else
            lswVer.Columns(1).Text = "QA(m3/h)"
        End If
    End Sub

    Private Sub cboAirFlowVel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAirFlowVel.KeyPress
        e.KeyChar = Nothing
    End Sub

    ''' <summary>
    ''' Minimum and maximum velocity share one filter: non-negative decimals only.
    ''' </summary>
    Private Sub txtAirFlowVelMin_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAirFlowVelMin.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtAirFlowVelMin.Text, ".") > 0 Then
                k = 0
            End If
        End If

        ' Example: typing "," into "3" yields "3.", while typing it into "3.2" is dropped because
        ' a point already exists.
        e.KeyChar = Chr(k)
    End Sub

    Private Sub txtAirFlowVelMax_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAirFlowVelMax.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            ' The point test reads this box's own Text, so each velocity box allows its own single
            ' point independently of the others.
            If InStr(txtAirFlowVelMax.Text, ".") > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)

    End Sub

    Private Sub txtAirFlowVelStep_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAirFlowVelStep.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If
        Dim k As Short
        k = Asc(e.KeyChar)

        ' This step field also takes a minus, at the start of the text only, as the Te fields do.
        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            ' Example: from empty text, "-", "0", ",", "5" yields "-0.5". A second "-" typed with
            ' the caret at 4 is dropped.
            If InStr(txtAirFlowVelStep.Text, ".") > 0 Then
                k = 0
            End If
        ElseIf e.KeyChar = "-" Then
            If txtAirFlowVelStep.SelectionStart > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Altitude for sizing takes whole non-negative numbers only; a point or minus is rejected by
    ''' the first branch.
    ''' </summary>
    Private Sub txtAltitudeDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAltitudeDim.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Same whole-number rule for the checking altitude.
    ''' </summary>
    Private Sub txtAltitude_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAltitude.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Te fields allow both a point and a leading minus, so values such as "-12.5" can be typed in
    ''' order. "12-" is refused because the caret is at 2.
    ''' </summary>
    Private Sub txtTeDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTeDim.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTeDim.Text, ".") > 0 Then
                k = 0
            End If
        ElseIf e.KeyChar = "-" Then
            If txtTeDim.SelectionStart > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Tc fields take decimals but no minus, unlike the Te fields; "-" is caught by the first
    ''' branch.
    ''' </summary>
    Private Sub txtTcDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTcDim.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTcDim.Text, ".") > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)

    End Sub

    ''' <summary>
    ''' Tsur for sizing accepts digits only.
    ''' </summary>
    Private Sub txtTsurDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTsurDim.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Tsub for sizing accepts digits only.
    ''' </summary>
    Private Sub txtTsubDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTsubDim.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If

        e.KeyChar = Chr(k)
    End Sub

    Private Sub cboRefrDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRefrDim.SelectedIndexChanged
        ' Only index 99 and indexes 0 to 19 are handled. Any other index, such as 20 to 98 or -1,
        ' stays shown in the box while Tag and SelectedIndexRefrDim keep the previous value.
        Select Case cboRefrDim.SelectedIndex
            Case 99
                ' While LOAD_PROGRAMM is True the warning is skipped, but the selection is still
                ' reverted below.
                If LOAD_PROGRAMM = False Then
                    ' The message language follows tsddbLanguage.Tag. A tag other than the four
                    ' listed shows no message but still reverts, and under Option Compare Text
                    ' "it" matches "IT".
                    Select Case tsddbLanguage.Tag
                        Case "IT"
                            MsgBox("Refrigeranti" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "non sono momentaneamente disponibili!", MsgBoxStyle.Exclamation, "REFRIGERANTI")
                        Case "DE"
                            MsgBox("Kältemittel" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "sind z.Z. nicht verfügbar!", MsgBoxStyle.Exclamation, "KÄLTEMITTEL")
                        Case "FR"
                            MsgBox("Réfrigérants" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "sont en ce moment pas disponibles!", MsgBoxStyle.Exclamation, "REFRIGERANTS")
                        Case "UK"
                            MsgBox("Refrigerants" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "are at the moment not availables!", MsgBoxStyle.Exclamation, "REFRIGERANTS")
                    End Select
                End If
                ' Assigning SelectedIndex raises SelectedIndexChanged again. With Tag holding an
                ' index from 0 to 19, that nested call takes the normal branch and stores the same
                ' index, so state ends as it was before 99 was picked. Tag is converted to an
                ' index here, so it should already hold one.
                cboRefrDim.SelectedIndex = cboRefrDim.Tag
            Case 0 To 19 'Case di selezione normale.
                ' Tag is the combo's own record of the last accepted refrigerant and is what the
                ' index-99 branch restores.
                cboRefrDim.Tag = cboRefrDim.SelectedIndex
                SelectedIndexRefrDim = cboRefrDim.SelectedIndex
        End Select
    End Sub

    Private Sub cboRefrDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRefrDim.KeyPress
        ' Typing is blocked so the refrigerant can change only through list selection and the
        ' handler above.
        e.KeyChar = Nothing
    End Sub

    Private Sub txtTeMin_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTeMin.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTeMin.Text, ".") > 0 Then
                k = 0
            End If
        ElseIf e.KeyChar = "-" Then
            If txtTeMin.SelectionStart > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)
    End Sub

    Private Sub txtTeMax_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTeMax.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTeMax.Text, ".") > 0 Then
                k = 0
            End If
        ElseIf e.KeyChar = "-" Then
            If txtTeMax.SelectionStart > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)
    End Sub

    Private Sub txtTeStep_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTeStep.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTeStep.Text, ".") > 0 Then
                k = 0
            End If
        ElseIf e.KeyChar = "-" Then
            If txtTeStep.SelectionStart > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)
    End Sub

    Private Sub txtTc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTc.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTc.Text, ".") > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)
    End Sub

    Private Sub txtTsur_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTsur.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If

        e.KeyChar = Chr(k)
    End Sub

    Private Sub txtTsub_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTsub.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Same rules as the sizing refrigerant combo, but the accepted index goes to
    ''' SelectedIndexRefr.
    ''' </summary>
    Private Sub cboRefr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRefr.SelectedIndexChanged
        Select Case cboRefr.SelectedIndex
            Case 99
                If LOAD_PROGRAMM = False Then
                    Select Case tsddbLanguage.Tag
                        Case "IT"
                            MsgBox("Refrigeranti" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "non sono momentaneamente disponibili!", MsgBoxStyle.Exclamation, "REFRIGERANTI")
                        Case "DE"
                            MsgBox("Kältemittel" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "sind z.Z. nicht verfügbar!", MsgBoxStyle.Exclamation, "KÄLTEMITTEL")
                        Case "FR"
                            MsgBox("Réfrigérants" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "sont en ce moment pas disponibles!", MsgBoxStyle.Exclamation, "REFRIGERANTS")
                        Case "UK"
                            MsgBox("Refrigerants" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "are at the moment not availables!", MsgBoxStyle.Exclamation, "REFRIGERANTS")
                    End Select
                End If
                ' Example: with Tag 3, picking 99 shows the warning (unless loading), sets the
                ' index back to 3, and the nested event stores 3 again.
                cboRefr.SelectedIndex = cboRefr.Tag
            Case 0 To 19 'Case di selezione normale.
                cboRefr.Tag = cboRefr.SelectedIndex
                SelectedIndexRefr = cboRefr.SelectedIndex
        End Select
    End Sub

    Private Sub cboRefr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRefr.KeyPress
        ' Blocks typed characters so only list selection changes the refrigerant.
        e.KeyChar = Nothing
    End Sub
#End Region

#Region "Textbox e combobox Condensatore dimensionamento"

    ''' <summary>
    ''' Condenser Tc accepts non-negative decimals with one point.
    ''' </summary>
    Private Sub txtTcCondDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTcCondDim.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTcCondDim.Text, ".") > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Condenser Te accepts decimals with a leading minus, checked the same way as the other Te
    ''' fields.
    ''' </summary>
    Private Sub txtTeCondDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTeCondDim.KeyPress
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "-" Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        ElseIf e.KeyChar = "." Then
            If InStr(txtTeCondDim.Text, ".") > 0 Then
                k = 0
            End If
        ElseIf e.KeyChar = "-" Then
            If txtTeCondDim.SelectionStart > 0 Then
                k = 0
            End If
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Condenser Tsub accepts whole numbers only.
    ''' </summary>
    Private Sub txtTsubCondDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTsubCondDim.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Condenser Tsur accepts whole numbers only.
    ''' </summary>
    Private Sub txtTsurCondDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTsurCondDim.KeyPress
        Dim k As Short
        k = Asc(e.KeyChar)

        If k < Asc("0") And k <> Asc(Chr(24)) And k <> Asc(Chr(8)) Then
            k = 0
        ElseIf k > Asc("9") Then
            k = 0
        End If

        e.KeyChar = Chr(k)
    End Sub

    ''' <summary>
    ''' Third refrigerant combo with the same 99-revert and 0 to 19 rules. Its accepted index goes
    ''' to SelectedIndexRefrCondDim, kept apart from the other two refrigerant choices.
    ''' </summary>
    Private Sub cboRefrCondDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRefrCondDim.SelectedIndexChanged
        Select Case cboRefrCondDim.SelectedIndex
            Case 99
                If LOAD_PROGRAMM = False Then
                    Select Case tsddbLanguage.Tag
                        Case "IT"
                            MsgBox("Refrigeranti" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "non sono momentaneamente disponibili!", MsgBoxStyle.Exclamation, "REFRIGERANTI")
                        Case "DE"
                            MsgBox("Kältemittel" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "sind z.Z. nicht verfügbar!", MsgBoxStyle.Exclamation, "KÄLTEMITTEL")
                        Case "FR"
                            MsgBox("Réfrigérants" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "sont en ce moment pas disponibles!", MsgBoxStyle.Exclamation, "REFRIGERANTS")
                        Case "UK"
                            MsgBox("Refrigerants" & vbCr & "1234ze" & vbNewLine & "R448" & vbNewLine & "R449" & vbNewLine & "R513A" & vbNewLine & "are at the moment not availables!", MsgBoxStyle.Exclamation, "REFRIGERANTS")
                    End Select
                End If
                ' Restores the last accepted condenser refrigerant, and the re-raised event writes
                ' the same index back.
                cboRefrCondDim.SelectedIndex = cboRefrCondDim.Tag
            Case 0 To 19 'Case di selezione normale.
                cboRefrCondDim.Tag = cboRefrCondDim.SelectedIndex
                SelectedIndexRefrCondDim = cboRefrCondDim.SelectedIndex
        End Select
    End Sub

    Private Sub cboRefrCondDim_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRefrCondDim.KeyPress
        ' Typed characters are discarded here too.
        e.KeyChar = Nothing
    End Sub
#End Region

#End Region

End Class
