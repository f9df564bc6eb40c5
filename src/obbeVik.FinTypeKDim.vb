' Handles selection of the K fin type in the dimension section of the form. It records the choice
' in form-level state shared with the rest of the form and enables the calculate button. It then
' adjusts which size checkboxes (cb14Dim to cb50Dim) can be ticked, and which fin picture is
' shown, based on the profile radio buttons already selected. For some profiles the case also
' depends on a second group of L/R/S variant buttons. The previous fin picture is disposed once
' replaced, and the spacing state and spacing picture are reset together.
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless rbKDim is checked when the click arrives, so every step below happens
    ''' only while K is the selected fin type.
    ''' </summary>
    Private Sub rbKDim_Click(sender As Object, e As EventArgs) Handles rbKDim.Click
        If rbKDim.Checked = True Then
            ' Captured before any branch can replace the picture, so it can be disposed at the
            ' end. Image.FromFile keeps its source file open until the image is disposed.
            Dim oldFinsImage As Image = picFinsTypeDim.Image
            ' "K" is the fin-type code stored for other code of the form to read.
            FinsDim = "K"
            ' Spacing returns to 0 each time K is chosen, matching the spacing picture that is
            ' cleared at the end of the handler.
            FinSpaDim = 0
            ' Enabled in every case, even when none of the profile branches below matches.
            cmdCalcDim.Enabled = True
            ' Branches are tested in order and only the first match runs. If none matches, for
            ' example rb2522Dim checked with none of the 0794, 0952 or 0700 variants, the
            ' checkboxes and the fin picture keep their previous state.
            If rb2017Dim.Checked = True Then
                ' Profile 2017 enables the contiguous range cb14 to cb32 and disables cb36 to
                ' cb50. Changing Enabled does not change Checked, so a box disabled here keeps any
                ' tick it already had.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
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
                cb15Dim.Enabled = True
                cb14Dim.Enabled = True
                ' The path is main.Path joined with "/". If the file is missing, Image.FromFile
                ' throws, and the handler exits before the old picture is disposed and the spacing
                ' picture is cleared.
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2017_K.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0794LDim.Checked = True Or rb0794RDim.Checked = True) Then
                ' With the 0794 variant (L or R), profile 2522 enables cb16 to cb45 and disables
                ' cb14, cb15, cb48 and cb50.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2522_K.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
                ' The 0952 variant matches the 0794 case except that cb45 is also disabled,
                ' leaving cb16 to cb42. It shows the same 2522 picture.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2522_K.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0700LDim.Checked = True Or rb0700RDim.Checked = True) Then
                ' The 0700 variant gives exactly the same checkbox state and picture as the 0952
                ' branch above.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2522_K.jpg")
            ElseIf rb2512Dim.Checked = True Then
                ' Profile 2512 disables all twenty size checkboxes whatever variant button is
                ' checked. It differs from the 2525 branch only in the picture it loads.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2512_K.jpg")
            ElseIf rb2525Dim.Checked = True Then
                ' Like 2512, profile 2525 tests no variant button and disables every size
                ' checkbox.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_2525_K.jpg")
            ElseIf rb3026Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
                ' Profile 3026 needs either the 0952 or the 1200 variant. Both give the same
                ' result: all checkboxes disabled and the fin_3026_K picture. Any other variant
                ' falls through all branches.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_3026_K.jpg")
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_3026_K.jpg")
            ElseIf rb4035Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then
                ' Profile 4035 with the 1200 L or R variant disables every checkbox.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_4035_K.jpg")
            ElseIf rb4035Dim.Checked = True And rb1200SDim.Checked = True Then
                ' The 1200S variant of profile 4035 gives the same state and picture as the L/R
                ' case above.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path + "/fin_4035_K.jpg")
            End If
            ' Disposes the old picture only when a branch put a new Image object in the box. When
            ' no branch matched, Image still refers to oldFinsImage, which is still displayed and
            ' must stay alive. If the box was empty, there is nothing to dispose.
            If oldFinsImage IsNot Nothing AndAlso picFinsTypeDim.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' Cleared on every K selection, together with the FinSpaDim reset above.
            picFinsSpacingDim.Image = Nothing
        End If
    End Sub
End Class
