Imports SpireDoc = Spire.Doc

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every click of the S fin style, so re-clicking an already checked button re-applies
    ''' the row limits below and clears the spacing picture again.
    ''' </summary>
    Private Sub rbSDim_Click(sender As Object, e As EventArgs) Handles rbSDim.Click
        ' The body runs only when rbSDim is checked after the click. Unlike rbS_Click in the other
        ' file, this handler never unchecks any row box, and it enables rather than disables the
        ' calculate button.
        If rbSDim.Checked() = True Then
            ' The previous picture is captured before any branch replaces it, so it can be
            ' released afterwards. A branch that loads a new image would otherwise drop the only
            ' reference to the old one.
            Dim oldFinsImage As Image = picFinsTypeDim.Image
            ' FinsDim records the chosen style letter for later use by the form.
            FinsDim = "S"
            ' The spacing value is reset to 0 whenever the S style is picked, so any spacing
            ' chosen earlier no longer counts.
            FinSpaDim = 0
            ' Calculation is allowed as soon as S is checked, whatever the row boxes now show.
            cmdCalcDim.Enabled = True
            ' Branches are tested top to bottom and only the first match applies. The 2017 check
            ' comes first, so it wins over every later combination. If no branch matches, the
            ' check boxes keep their previous Enabled states and the fin picture is left as it
            ' was. Even then the spacing picture is cleared and the calculate button is enabled.
            If rb2017Dim.Checked = True Then
                ' Disabling a row check box does not clear its Checked value. A row ticked under
                ' an earlier fin choice stays ticked while greyed out.
                cb50Dim.Enabled = False
                ' With rb2017Dim, all twenty row boxes are disabled, from cb50Dim down to cb14Dim,
                ' so no row can be toggled. Any that were ticked stay ticked.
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
                ' Image.FromFile throws if the file is missing or is not a readable image. The
                ' file stays locked for as long as the loaded Image exists.
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_2017_S.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0794LDim.Checked = True Or rb0794RDim.Checked = True) Then
                ' The first rb2522Dim branch, paired with rb0794LDim or rb0794RDim, leaves eleven
                ' boxes usable: cb21Dim, cb23Dim, cb25Dim, cb28Dim, cb30Dim, cb32Dim, cb36Dim,
                ' cb38Dim, cb40Dim, cb42Dim and cb45Dim. This matches the rb21 to rb45 range the
                ' rbS handler allows for the same geometry and tube.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                ' Enabling a box does not tick it. The user still chooses which of the allowed
                ' rows to include.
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
                ' The rows below cb21Dim are greyed out for this combination, just as cb48Dim and
                ' cb50Dim are above it.
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                ' All three rb2522Dim branches load the same picture. The tube buttons change only
                ' which rows are enabled.
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_2522_S.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
                ' With rb2522Dim and rb0952LDim or rb0952RDim, the range narrows to six boxes,
                ' cb21Dim through cb32Dim. cb36Dim up to cb50Dim and cb14Dim up to cb20Dim are
                ' disabled.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
                ' From here down to cb21Dim the boxes are enabled, giving the six-row range for
                ' the rb0952 tubes.
                cb32Dim.Enabled = True
                cb30Dim.Enabled = True
                cb28Dim.Enabled = True
                cb25Dim.Enabled = True
                cb23Dim.Enabled = True
                cb21Dim.Enabled = True
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_2522_S.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0700LDim.Checked = True Or rb0700RDim.Checked = True) Then
                ' With rb0700LDim or rb0700RDim, the enabled range is identical to the rb0794
                ' branch: eleven boxes from cb21Dim to cb45Dim. For example, rb2522Dim with
                ' rb0700RDim ends with cb45Dim enabled and cb48Dim disabled.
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
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                ' If rb2522Dim is checked but none of rb0794, rb0952 or rb0700 (left or right) is,
                ' none of the three branches above applies. The rb2522Dim test does not appear
                ' again, so the chain falls through to the later tests.
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_2522_S.jpg")
            ElseIf rb2512Dim.Checked = True Then
                ' rb2512Dim is tested on geometry alone and disables every row box, so no row can
                ' be changed for this choice.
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
                ' The rb2512Dim picture is loaded even though no rows are usable, so the fin
                ' drawing still follows the geometry.
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_2512_S.jpg")
            ElseIf rb2525Dim.Checked = True Then
                ' rb2525Dim, also tested without a tube condition, allows the same six rows as
                ' rb2522Dim with an rb0952 tube: cb21Dim through cb32Dim.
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
                cb20Dim.Enabled = False
                cb19Dim.Enabled = False
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                ' Only this branch loads the rb2525 picture.
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_2525_S.jpg")
            ElseIf rb3026Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
                ' rb3026Dim with an rb0952 tube disables every row box, in the same way as
                ' rb2512Dim.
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
                ' Both rb3026Dim branches load this same picture.
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_3026_S.jpg")
            ElseIf rb3026Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then
                ' rb3026Dim with rb1200LDim or rb1200RDim also disables all twenty boxes. It is a
                ' separate branch only because the tube test differs. With any other tube,
                ' rb3026Dim matches no branch.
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
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_3026_S.jpg")
            ElseIf rb4035Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then
                ' rb4035Dim with rb1200LDim or rb1200RDim disables every row box.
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
                ' Both rb4035Dim branches load this picture.
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_4035_S.jpg")
            ElseIf rb4035Dim.Checked = True And rb1200SDim.Checked = True Then
                ' This is the last branch: rb4035Dim with rb1200SDim, giving the same full
                ' lockout. If rb4035Dim is checked with some other tube, nothing matches, and the
                ' boxes and picture keep their earlier states.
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
                ' This is the final assignment in the chain. Any new geometry or tube combination
                ' must be added as another ElseIf before End If, or it will fall through
                ' unchanged.
                picFinsTypeDim.Image = Image.FromFile(Path + "/fin_4035_S.jpg")
            End If
            ' The old image is disposed only when a branch actually replaced it. If no branch
            ' matched, picFinsTypeDim still shows the old image, and disposing it would break
            ' painting. Disposing releases the file lock taken by Image.FromFile. If FromFile
            ' throws, this line and the spacing reset below are skipped, and the old image stays
            ' displayed.
            If oldFinsImage IsNot Nothing AndAlso picFinsTypeDim.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' The spacing picture belongs to an earlier choice that picking a fin style resets. It
            ' is cleared on every S click, whether or not a branch matched.
            picFinsSpacingDim.Image = Nothing
        End If
    End Sub
End Class
