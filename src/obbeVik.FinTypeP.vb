' Responds to choosing fin type P in two parallel groups of form controls, one with a Dim suffix
' and one without. Each handler records "P" in a shared field and clears the stored spacing. It
' then reads which model option (2017, 2522, 2512, 2525, 3026 or 4035) is checked and, for some
' models, which L, R or S variant is checked. An ordered ElseIf chain picks the first matching
' combination, enables one fixed subset of the twenty spacing controls numbered 50 down to 14, and
' loads the matching fin picture from the folder held in Path. The old fin picture is disposed
' only after its replacement is assigned, and the spacing picture is blanked; the plain-group
' handler also unchecks every spacing option it disables and leaves its calculate button off,
' while the Dim handler changes only Enabled and turns its calculate button on.
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The model and variant options are read only when rbPDim is clicked. If the model or variant
    ''' changes afterwards, this logic does not run again from within this handler.
    ''' </summary>
    Private Sub rbPDim_Click(sender As Object, e As EventArgs) Handles rbPDim.Click
        ' Guard: nothing changes, including FinsDim and the pictures, unless rbPDim is checked
        ' once the click has been processed.
        If rbPDim.Checked = True Then
            ' FinsDim is set before any branch is tested. It therefore becomes "P" even when no
            ' model branch below matches and the controls and picture stay as they were.
            FinsDim = "P"
            ' The earlier spacing choice for the Dim group is discarded because the allowed
            ' spacings depend on the fin type. Only Enabled is changed on the cb controls in this
            ' handler; their Checked states are left as they are.
            FinSpaDim = Nothing
            ' The Dim calculate button is enabled at once, although FinSpaDim was just cleared. In
            ' contrast, rbP_Click turns cmdCalc off.
            cmdCalcDim.Enabled = True
            ' The current image reference is kept so it can be disposed after the new one is
            ' assigned. Disposing it first would leave the PictureBox holding a disposed Image
            ' while the new file loads. If Image.FromFile throws, the old picture stays in place.
            Dim oldFinsImage As Image = picFinsTypeDim.Image
            ' Branch order matters because the first matching model and variant combination wins.
            ' Model 2017 ignores the variant options. Example: with rb2017Dim checked, cb50Dim
            ' through cb28Dim (ten controls) are disabled and cb25Dim through cb14Dim (ten
            ' controls) are enabled, whatever variant is checked.
            If rb2017Dim.Checked = True Then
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
                ' 2017 is the only model in either handler under which cb15Dim and cb14Dim, and
                ' their plain counterparts, are enabled. Every other branch turns those two off.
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
                ' Image.FromFile keeps the file open until the Image is disposed. It throws if the
                ' file is missing or is not a readable image. Path is joined with a forward slash,
                ' which Windows file APIs accept as a separator.
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2017_P.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0794LDim.Checked = True Or rb0794RDim.Checked = True) Then
                ' For 2522 with 0794, the seven highest-numbered controls (50 to 36) and the two
                ' lowest (15 and 14) are disabled. That leaves eleven enabled, cb32Dim down to
                ' cb16Dim.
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
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2522_P.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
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
                ' All three 2522 variants load the same picture file; only the enabled spacing set
                ' differs between them.
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2522_P.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0700LDim.Checked = True Or rb0700RDim.Checked = True) Then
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
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2522_P.jpg")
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
                cb18Dim.Enabled = False
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2512_P.jpg")
            ElseIf rb2525Dim.Checked = True Then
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
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_2525_P.jpg")
            ElseIf rb3026Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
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
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_3026_P.jpg")
            ElseIf rb3026Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then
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
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_3026_P.jpg")
            ElseIf rb4035Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then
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
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_4035_P.jpg")
            ElseIf rb4035Dim.Checked = True And rb1200SDim.Checked = True Then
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
                picFinsTypeDim.Image = Image.FromFile(Path & "/fin_4035_P.jpg")
            End If
            ' The previous picture is disposed only if a branch replaced it. When no branch
            ' matched, picFinsTypeDim.Image is still the same reference and is still on screen, so
            ' it must not be disposed. On the first selection the old image is Nothing and nothing
            ' is disposed.
            If oldFinsImage IsNot Nothing AndAlso picFinsTypeDim.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' The spacing picture is cleared every time fin type P is taken, even when no branch
            ' matched. This keeps a diagram for the discarded spacing from staying on screen after
            ' FinSpaDim was reset.
            picFinsSpacingDim.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of rbPDim_Click for the control group without the Dim suffix. It uses the same
    ''' model and variant branches and the same enabled windows. It also unchecks any spacing option
    ''' it disables, so a selection that is no longer allowed is not left checked behind a disabled
    ''' control.
    ''' </summary>
    Private Sub rbP_Click(sender As Object, e As EventArgs) Handles rbP.Click
        ' Guard: Fins, FinSpa, the options and the pictures change only when rbP is checked once
        ' the click has been processed.
        If rbP.Checked = True Then
            ' Fins becomes "P" before any model is examined, so it is set even when no branch
            ' below matches.
            Fins = "P"
            ' FinSpa is cleared up front. After this handler runs, no spacing is recorded until
            ' one is picked again, even if a still-allowed option stays visibly checked.
            FinSpa = Nothing
            ' The calculate button is turned off because FinSpa is now Nothing. This handler never
            ' turns it back on, even for models that still offer spacings.
            cmdCalc.Enabled = False
            ' The old fin picture is kept so it can be disposed only after the replacement has
            ' loaded and been assigned.
            Dim oldFinsImage As Image = picFinsType.Image
            ' The first matching branch wins, and 2017 is decided by model alone. Example: with
            ' rb2017 checked and rb40 previously checked, rb40 becomes disabled and unchecked,
            ' FinSpa stays Nothing, and only rb25 through rb14 remain enabled.
            If rb2017.Checked = True Then
                ' Each spacing option outside the model's window is disabled and, if it was the
                ' checked one, unchecked. Unchecking matters because a disabled control still
                ' reports Checked = True to any code that reads it later.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    ' Setting Checked to False raises the control's CheckedChanged event. FinSpa
                    ' is cleared again after that, so it ends as Nothing even if code reacting to
                    ' the change had assigned it.
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = Nothing
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = Nothing
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = Nothing
                End If
                ' Options inside the window are only enabled; their Checked state is left alone.
                ' An allowed option that was already checked stays checked, although FinSpa has
                ' been cleared.
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                rb15.Enabled = True
                rb14.Enabled = True
                ' If this load throws, the enabling and unchecking above has already happened. The
                ' old fin picture and picFinsSpacing are then left unchanged, because the lines
                ' that dispose and blank them are not reached.
                picFinsType.Image = Image.FromFile(Path & "/fin_2017_P.jpg")
            ElseIf rb2522.Checked = True And (rb0794L.Checked = True Or rb0794R.Checked = True) Then
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                ' The window for this branch is eleven options, rb32 down to rb16.
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                ' rb15 and rb14 are handled after the enabled block but follow the same rule:
                ' disable, then uncheck and clear FinSpa if checked.
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_P.jpg")
            ElseIf rb2522.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then
                rb50.Enabled = True
                rb48.Enabled = True
                rb45.Enabled = True
                rb42.Enabled = True
                rb40.Enabled = True
                rb38.Enabled = True
                rb36.Enabled = True
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_P.jpg")
            ElseIf rb2522.Checked = True And (rb0700L.Checked = True Or rb0700R.Checked = True) Then
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_P.jpg")
            ElseIf rb2512.Checked = True Then
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = Nothing
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = Nothing
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = Nothing
                End If
                rb25.Enabled = False
                If rb25.Checked = True Then
                    rb25.Checked = False
                    FinSpa = Nothing
                End If
                rb23.Enabled = False
                If rb23.Checked = True Then
                    rb23.Checked = False
                    FinSpa = Nothing
                End If
                rb21.Enabled = False
                If rb21.Checked = True Then
                    rb21.Checked = False
                    FinSpa = Nothing
                End If
                rb20.Enabled = False
                If rb20.Checked = True Then
                    rb20.Checked = False
                    FinSpa = Nothing
                End If
                rb19.Enabled = False
                If rb19.Checked = True Then
                    rb19.Checked = False
                    FinSpa = Nothing
                End If
                rb18.Enabled = False
                If rb18.Checked = True Then
                    rb18.Checked = False
                    FinSpa = Nothing
                End If
                rb17.Enabled = False
                If rb17.Checked = True Then
                    rb17.Checked = False
                    FinSpa = Nothing
                End If
                rb16.Enabled = False
                If rb16.Checked = True Then
                    rb16.Checked = False
                    FinSpa = Nothing
                End If
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_2512_P.jpg")
            ElseIf rb2525.Checked = True Then
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = Nothing
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = Nothing
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = Nothing
                End If
                rb25.Enabled = False
                If rb25.Checked = True Then
                    rb25.Checked = False
                    FinSpa = Nothing
                End If
                rb23.Enabled = False
                If rb23.Checked = True Then
                    rb23.Checked = False
                    FinSpa = Nothing
                End If
                rb21.Enabled = False
                If rb21.Checked = True Then
                    rb21.Checked = False
                    FinSpa = Nothing
                End If
                rb20.Enabled = False
                If rb20.Checked = True Then
                    rb20.Checked = False
                    FinSpa = Nothing
                End If
                rb19.Enabled = False
                If rb19.Checked = True Then
                    rb19.Checked = False
                    FinSpa = Nothing
                End If
                rb18.Enabled = False
                If rb18.Checked = True Then
                    rb18.Checked = False
                    FinSpa = Nothing
                End If
                rb17.Enabled = False
                If rb17.Checked = True Then
                    rb17.Checked = False
                    FinSpa = Nothing
                End If
                rb16.Enabled = False
                If rb16.Checked = True Then
                    rb16.Checked = False
                    FinSpa = Nothing
                End If
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_2525_P.jpg")
            ElseIf rb3026.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_3026_P.jpg")
            ElseIf rb3026.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_3026_P.jpg")
            ElseIf rb4035.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_4035_P.jpg")
            ElseIf rb4035.Checked = True And rb1200S.Checked = True Then
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = Nothing
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = Nothing
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = Nothing
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = Nothing
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = Nothing
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = Nothing
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = Nothing
                End If
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = Nothing
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = Nothing
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_4035_P.jpg")
            End If
            ' The same disposal rule as in the Dim handler applies: only a non-Nothing image that
            ' was actually replaced is disposed, and only after the new one has been assigned.
            If oldFinsImage IsNot Nothing AndAlso picFinsType.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' The spacing picture is blanked because FinSpa was cleared. This runs even when no
            ' branch matched.
            picFinsSpacing.Image = Nothing
        End If
    End Sub
End Class
