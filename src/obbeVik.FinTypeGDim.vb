' Handles selection of the G fin type on the dimensioning form. It records the type, resets the
' spacing, and adapts the density checkboxes and preview picture to whichever geometry and tube
' radio buttons are selected. The geometry checks form an ordered If/ElseIf chain, so the first
' matching combination decides which of the twenty density boxes, cb14Dim to cb50Dim, stay enabled
' and which fin_<geometry>_G.jpg file under main.Path is shown. Only the 2522 geometry with the
' 0794, 0952 or 0700 tubes leaves any density enabled (16 through 36); every other matched
' combination disables all twenty. The previous preview is disposed only after its replacement is
' in place.
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The body runs only when rbGDim ends up checked after the click; otherwise the click changes
    ''' nothing.
    ''' </summary>
    Private Sub rbGDim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGDim.Click
        If rbGDim.Checked Then
            ' The current preview is captured before any branch replaces it, so it can be disposed
            ' at the end once it is no longer displayed.
            Dim oldFinsImage As Image = picFinsTypeDim.Image
            ' Records G in the shared FinsDim field, whichever geometry branch matches below.
            FinsDim = "G"
            ' Spacing is reset to 0, and picFinsSpacingDim is cleared at the end, so a spacing
            ' picked under another fin type is not carried over.
            FinSpaDim = 0
            ' Calculation is enabled even when no branch below matches, because this line runs
            ' before the geometry checks.
            cmdCalcDim.Enabled = True
            ' Branches are tested in order and only the first match runs. If no geometry and tube
            ' combination matches, neither the checkboxes nor the image change. Only Enabled is
            ' set on each box, so a box that was already checked keeps its Checked value while
            ' disabled.
            If rb2017Dim.Checked = True Then

                ' For the 2017 geometry, every density box is disabled whatever tube is selected.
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
                ' Image.FromFile keeps the file open until the image is disposed. If the file is
                ' missing it throws, and the dispose and spacing reset at the end of the handler
                ' are skipped.
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2017_G.jpg")

            ElseIf (rb2522Dim.Checked And (rb0794LDim.Checked Or rb0794RDim.Checked)) Then

                ' For the 2522 geometry with 0794 tubes, only densities 16 to 36 stay selectable.
                ' 14, 15 and 38 to 50 are disabled.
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
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                ' All three 2522 tube branches load this same picture, so the tube choice does not
                ' change the preview.
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2522_G.jpg")

            ElseIf (rb2522Dim.Checked And (rb0952LDim.Checked Or rb0952RDim.Checked)) Then

                ' 2522 with 0952 tubes gets the same 16 to 36 window as the 0794 branch above.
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
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2522_G.jpg")

            ElseIf (rb2522Dim.Checked And (rb0700LDim.Checked Or rb0700RDim.Checked)) Then

                ' 2522 with 0700 tubes again enables 16 to 36 and disables the rest. A 2522
                ' selection with any other tube skips all three 2522 branches.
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
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2522_G.jpg")

            ElseIf rb2512Dim.Checked Then

                ' 2512 is tested without any tube condition, so every tube selection lands here,
                ' and all densities are disabled.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2512_G.jpg")

            ElseIf rb2525Dim.Checked Then

                ' 2525 likewise has no tube condition and disables every density box.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2525_G.jpg")

            ElseIf (rb3026Dim.Checked And (rb0952LDim.Checked Or rb0952RDim.Checked)) Then

                ' 3026 only matches with a 0952 tube here or a 1200 L/R tube in the next branch.
                ' With any other tube no branch runs, and the boxes and picture keep their
                ' previous state.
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
                ' Both 3026 tube branches show the same picture, so the preview does not reflect
                ' the tube.
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_3026_G.jpg")

            ElseIf (rb3026Dim.Checked And (rb1200LDim.Checked Or rb1200RDim.Checked)) Then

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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_3026_G.jpg")

            ElseIf (rb4035Dim.Checked And (rb1200LDim.Checked Or rb1200RDim.Checked)) Then

                ' 4035 with rb1200LDim or rb1200RDim disables all densities.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_4035_G.jpg")

            ElseIf (rb4035Dim.Checked And rb1200SDim.Checked) Then

                ' 4035 with rb1200SDim gives exactly the same result as the previous branch,
                ' including the image.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_4035_G.jpg")

            End If
            ' The old image is disposed only when a branch actually replaced it. If no branch
            ' matched, Image still refers to oldFinsImage, and disposing it would leave the
            ' picture box painting a disposed image. The Nothing check covers a picture box that
            ' started empty.
            If oldFinsImage IsNot Nothing AndAlso picFinsTypeDim.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' Setting Nothing only drops the reference. This handler never disposes the spacing
            ' image itself.
            picFinsSpacingDim.Image = Nothing
        End If
    End Sub
End Class
