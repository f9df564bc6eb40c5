' Reacts to the user choosing the C fin type. It stores that choice in form-level fields and
' enables the calculate button. It then works out which of the twenty size checkboxes (cb14Dim to
' cb50Dim) may be used, and which diagram to show, from whichever radio buttons in the other
' groups are checked. The ElseIf chain is tested top to bottom, so the first matching combination
' decides the outcome. If nothing matches, the checkbox states and the diagram stay as they were.
' After a new diagram is loaded, the previous image is disposed and the spacing picture is
' cleared, so the order of these steps matters.
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wired to Click rather than CheckedChanged, so it runs again when an already-checked button
    ''' is clicked. The Checked test below limits the work to the checked state.
    ''' </summary>
    Private Sub rbCDim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCDim.Click

        If rbCDim.Checked = True Then
            ' Keeps the image shown before this click so it can be released once a replacement has
            ' been loaded; disposing it first would leave the PictureBox pointing at a disposed
            ' image.
            Dim oldFinsImage As Image = picFinsTypeDim.Image
            FinsDim = "C"
            ' Spacing is reset to 0 along with the spacing picture at the end, so a spacing picked
            ' for the previous fin type does not carry over to C.
            FinSpaDim = 0
            cmdCalcDim.Enabled = True

            ' This branch ignores the second radio group entirely, so it wins whenever rb2017Dim
            ' is checked. Later branches need both groups, e.g. rb2522Dim together with one of the
            ' 0794, 0952 or 0700 buttons.
            If rb2017Dim.Checked = True Then
                ' Setting Enabled to False does not change Checked, so a box ticked under a
                ' previous selection stays ticked while greyed out.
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
                ' The file is resolved under main.Path with a "/" separator. Image.FromFile throws
                ' if the file is missing or unreadable; FinsDim and the button state are already
                ' updated by then, and the dispose step below is skipped.
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_2017_C.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0794LDim.Checked = True Or rb0794RDim.Checked = True) Then
                ' With 2522 and 0794 (either side), sizes 16 through 45 are usable, and 14, 15, 48
                ' and 50 are not.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_2522_C.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
                ' With 2522 and 0952, the usable range narrows to 16 through 32, while the diagram
                ' stays the same 2522 one.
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
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_2522_C.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0700LDim.Checked = True Or rb0700RDim.Checked = True) Then
                ' With 2522 and 0700, sizes 14 through 32 are usable, the only 2522 case that
                ' allows 14 and 15.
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
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_2522_C.jpg")
            ElseIf rb2512Dim.Checked = True Then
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
                cb18Dim.Enabled = True
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_2512_C.jpg")
            ElseIf rb2525Dim.Checked = True Then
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
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_2525_C.jpg")
            ElseIf rb3026Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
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
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_3026_C.jpg")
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
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_3026_C.jpg")
            ElseIf rb4035Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then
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
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_4035_C.jpg")
            ElseIf rb4035Dim.Checked = True And rb1200SDim.Checked = True Then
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
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/" & "fin_4035_C.jpg")
            End If

            ' Image.FromFile returns a new object on each call, so any matched branch leaves a
            ' different reference, and the old image is disposed even when the same file was
            ' reloaded. When no branch matched, the references are equal and the image still on
            ' screen is kept. The Nothing test covers the first click, when no diagram was shown
            ' yet.
            If oldFinsImage IsNot Nothing AndAlso picFinsTypeDim.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' Clears the spacing diagram so it no longer matches a stale spacing, in step with
            ' FinSpaDim being reset to 0.
            picFinsSpacingDim.Image = Nothing
        End If

    End Sub

End Class
