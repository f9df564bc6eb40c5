' Reacts to the T fin-type radio button by choosing which spacing check boxes (cb50Dim down to
' cb14Dim) the user may tick and which T fin picture to show, based on the rb2017Dim, rb2522Dim,
' rb2512Dim, rb2525Dim, rb3026Dim and rb4035Dim selection and, for some of them, the L/R or S
' variant buttons. The ElseIf chain is tested in order and only the first matching branch runs.
' The shared fields FinsDim and FinSpaDim, and cmdCalcDim, are set before the chain, so they
' change even when no branch matches. The previously shown picture is disposed only after a new
' one has replaced it.
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when rbTDim ends up checked after the click, so a click that leaves it unchecked
    ''' changes nothing on the form.
    ''' </summary>
    Private Sub rbTDim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTDim.Click

        If rbTDim.Checked Then
            ' The current picture is kept before any branch replaces it, so it can be compared and
            ' released once the new picture is in place.
            Dim oldFinsImage As Image = picFinsTypeDim.Image

            ' FinsDim is set to "T" and FinSpaDim is reset, so any spacing chosen under an earlier
            ' fin type is dropped.
            FinsDim = "T"
            FinSpaDim = Nothing
            ' Enabled before the branch test, so the calculate button is on for every combination,
            ' including one that matches no branch below.
            cmdCalcDim.Enabled = True

            ' rb2017Dim is tested first, so it wins regardless of which L/R variant button is also
            ' checked.
            If rb2017Dim.Checked = True Then

                ' For this choice the six largest boxes, cb50Dim through cb38Dim, are off, while
                ' cb36Dim through cb14Dim are on.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False

                cb36Dim.Enabled = True
                cb32Dim.Enabled = True
                cb30Dim.Enabled = True
                cb28Dim.Enabled = True
                cb25Dim.Enabled = True
                cb23Dim.Enabled = True
                cb21Dim.Enabled = True
                cb20Dim.Enabled = True
                cb19Dim.Enabled = True
                cb18Dim.Enabled = True
                cb17Dim.Enabled = True
                cb16Dim.Enabled = True

                ' cb15Dim and cb14Dim are enabled only in this branch. Every other branch turns
                ' them off.
                cb15Dim.Enabled = True
                cb14Dim.Enabled = True

                ' Image.FromFile throws if the file is missing or unreadable, and then the steps
                ' after the chain do not run for this click.
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2017_T.jpg")

            ElseIf rb2522Dim.Checked = True And (rb0794LDim.Checked = True Or rb0794RDim.Checked = True) Then

                ' rb2522Dim with the 0794 L or R variant enables cb50Dim through cb16Dim, which is
                ' eighteen boxes, and leaves only cb15Dim and cb14Dim off.
                cb50Dim.Enabled = True
                cb48Dim.Enabled = True
                cb45Dim.Enabled = True
                cb42Dim.Enabled = True
                cb40Dim.Enabled = True
                cb38Dim.Enabled = True
                cb36Dim.Enabled = True
                cb32Dim.Enabled = True
                cb30Dim.Enabled = True
                cb28Dim.Enabled = True
                cb25Dim.Enabled = True
                cb23Dim.Enabled = True
                cb21Dim.Enabled = True
                cb20Dim.Enabled = True
                cb19Dim.Enabled = True
                cb18Dim.Enabled = True
                cb17Dim.Enabled = True
                cb16Dim.Enabled = True

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                ' The 0794, 0952 and 0700 variants of rb2522Dim all load the same fin_2522_T.jpg.
                ' They differ only in which boxes they enable.
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2522_T.jpg")

            ElseIf rb2522Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then

                ' Gives the same enable pattern as the 0794 branch above. If rb2522Dim is checked
                ' with none of its listed variants, no branch matches and the boxes and picture
                ' stay as they were.
                cb50Dim.Enabled = True
                cb48Dim.Enabled = True
                cb45Dim.Enabled = True
                cb42Dim.Enabled = True
                cb40Dim.Enabled = True
                cb38Dim.Enabled = True
                cb36Dim.Enabled = True
                cb32Dim.Enabled = True
                cb30Dim.Enabled = True
                cb28Dim.Enabled = True
                cb25Dim.Enabled = True
                cb23Dim.Enabled = True
                cb21Dim.Enabled = True
                cb20Dim.Enabled = True
                cb19Dim.Enabled = True
                cb18Dim.Enabled = True
                cb17Dim.Enabled = True
                cb16Dim.Enabled = True

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2522_T.jpg")

            ElseIf rb2522Dim.Checked = True And (rb0700LDim.Checked = True Or rb0700RDim.Checked = True) Then

                ' Example: rb2522Dim with rb0700RDim leaves cb50Dim, cb48Dim, cb45Dim and cb42Dim
                ' off, turns on cb40Dim through cb16Dim, turns off cb15Dim and cb14Dim, and shows
                ' fin_2522_T.jpg.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = True
                cb38Dim.Enabled = True
                cb36Dim.Enabled = True
                cb32Dim.Enabled = True
                cb30Dim.Enabled = True
                cb28Dim.Enabled = True
                cb25Dim.Enabled = True
                cb23Dim.Enabled = True
                cb21Dim.Enabled = True
                cb20Dim.Enabled = True
                cb19Dim.Enabled = True
                cb18Dim.Enabled = True
                cb17Dim.Enabled = True
                cb16Dim.Enabled = True

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2522_T.jpg")

            ElseIf rb2512Dim.Checked = True Then

                ' Here every spacing box is disabled, yet cmdCalcDim was already enabled above and
                ' FinSpaDim is left at 0. The rb2525Dim, rb3026Dim and rb4035Dim branches below do
                ' the same and differ only in the picture they load.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
                cb32Dim.Enabled = False
                cb30Dim.Enabled = False
                cb28Dim.Enabled = False
                cb25Dim.Enabled = False
                cb23Dim.Enabled = False
                cb21Dim.Enabled = False
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                ' As in the other fully disabled branches, only the picture changes the visible
                ' state; no spacing can be ticked.
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2512_T.jpg")

            ElseIf rb2525Dim.Checked = True Then

                ' rb2525Dim is matched without checking any variant button, unlike rb2522Dim,
                ' rb3026Dim and rb4035Dim.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
                cb32Dim.Enabled = False
                cb30Dim.Enabled = False
                cb28Dim.Enabled = False
                cb25Dim.Enabled = False
                cb23Dim.Enabled = False
                cb21Dim.Enabled = False
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2525_T.jpg")

            ElseIf rb3026Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then

                ' rb3026Dim matches only with the 0952 or 1200 L/R variants. Any other variant
                ' falls through with no change.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
                cb32Dim.Enabled = False
                cb30Dim.Enabled = False
                cb28Dim.Enabled = False
                cb25Dim.Enabled = False
                cb23Dim.Enabled = False
                cb21Dim.Enabled = False
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                ' Both rb3026Dim branches load fin_3026_T.jpg, so the variant affects only which
                ' condition matched.
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_3026_T.jpg")

            ElseIf rb3026Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then

                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
                cb32Dim.Enabled = False
                cb30Dim.Enabled = False
                cb28Dim.Enabled = False
                cb25Dim.Enabled = False
                cb23Dim.Enabled = False
                cb21Dim.Enabled = False
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_3026_T.jpg")

            ElseIf rb4035Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then

                ' rb4035Dim accepts the 1200 L/R pair here and the single rb1200SDim button in the
                ' next branch.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
                cb32Dim.Enabled = False
                cb30Dim.Enabled = False
                cb28Dim.Enabled = False
                cb25Dim.Enabled = False
                cb23Dim.Enabled = False
                cb21Dim.Enabled = False
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_4035_T.jpg")

            ElseIf rb4035Dim.Checked = True And rb1200SDim.Checked = True Then

                ' This is the last branch. If none of the conditions above holds, the chain ends
                ' without touching the boxes or the picture.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
                cb32Dim.Enabled = False
                cb30Dim.Enabled = False
                cb28Dim.Enabled = False
                cb25Dim.Enabled = False
                cb23Dim.Enabled = False
                cb21Dim.Enabled = False
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False

                cb15Dim.Enabled = False
                cb14Dim.Enabled = False

                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_4035_T.jpg")

            End If

            ' The old picture is released only when a branch put a different Image in the box.
            ' When no branch matched, the reference is unchanged and disposing it would free the
            ' picture still being displayed.
            If oldFinsImage IsNot Nothing AndAlso picFinsTypeDim.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' The spacing picture is cleared because FinSpaDim was reset above, so no earlier
            ' spacing stays on screen. The Image it held is dropped here without being disposed.
            picFinsSpacingDim.Image = Nothing

        End If

    End Sub

End Class
