' Handles the two radio buttons that pick the "I" fin type on two separate panels of the form:
' rbIDim drives the panel whose controls end in Dim, and rbI drives the panel with the plain
' controls. Each handler stores "I" in its fin-type field and sets its fin-spacing field to 0. It
' then checks which tube-size radio button is selected, and for some sizes which L/R/S variant, to
' decide which spacing options the user may pick, and loads the matching fin drawing from
' main.Path. The Dim panel only enables or disables check boxes and turns its calculate button on.
' The other panel also unchecks any spacing radio button that is no longer allowed and turns its
' calculate button off. Both dispose the fin picture they replaced and clear the spacing picture.
Imports System.Drawing.Font
Imports System.IO


Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ' ************ Global Finned Surface Variables *************

    Private Sub rbIDim_Click(sender As System.Object, e As System.EventArgs) Handles rbIDim.Click


        ' Every step depends on rbIDim being checked, so a click that leaves it unchecked changes
        ' no field, control or picture.
        If rbIDim.Checked = True Then
            ' The current picture is saved before any branch replaces it so it can be disposed
            ' afterwards. Disposing it first would leave picFinsTypeDim holding a disposed image
            ' until the new one is assigned, and for ever if no branch matches.
            Dim oldFinsImage As Image = picFinsTypeDim.Image
            ' FinsDim and FinSpaDim are form-level state for the Dim panel. The spacing goes back
            ' to 0 because the set of allowed spacings depends on the fin type and tube size being
            ' chosen now.
            FinsDim = "I"
            FinSpaDim = 0
            ' The Dim calculate button is turned on at once on every "I" click, even when no
            ' tube/variant pair below matches. rbI_Click does the opposite with cmdCalc.
            cmdCalcDim.Enabled = True

            ' The branches are tried in order and at most one runs. Each one pairs a tube-size
            ' button with, for some sizes, a variant button, and enables one unbroken band of
            ' spacing boxes for that pair. If no pair matches, for example rb3026Dim with
            ' rb0794LDim, no box changes and the drawing stays as it was.
            If rb2017Dim.Checked = True Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' "I" FIN OPTION
                cb50Dim.Enabled = False
                ' Only Enabled is set on these check boxes. A box that is already checked keeps
                ' its Checked value when it is disabled.
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False

                ' For the 2017 size every box from cb32Dim down to cb14Dim can be used. This is
                ' the only branch on this panel that leaves cb15Dim and cb14Dim enabled.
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

                ' Image.FromFile throws if the drawing is missing. That stops the handler here,
                ' before the old image is disposed or the spacing picture is cleared. The loaded
                ' file stays locked until its image is disposed.
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_2017_I.jpg")

            ElseIf rb2522Dim.Checked = True And (rb0794LDim.Checked = True Or rb0794RDim.Checked = True) Then
                ' With 2522 and the 0794 variant, cb45Dim through cb16Dim are enabled, sixteen
                ' boxes. The top two and the bottom two are disabled.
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

                ' All three 2522 branches load this same drawing; they differ only in the band of
                ' spacings allowed.
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_2522_I.jpg")

            ElseIf rb2522Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then
                ' With 2522 and 0952 the band loses one box at the top and runs from cb42Dim to
                ' cb16Dim.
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

                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_2522_I.jpg")

            ElseIf rb2522Dim.Checked = True And (rb0700LDim.Checked = True Or rb0700RDim.Checked = True) Then
                ' 2522 with 0700 gives the same cb42Dim to cb16Dim band as the 0952 case just
                ' above.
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

                ' 2522 combined with any variant other than 0794, 0952 or 0700 matches none of
                ' these three branches and leaves the panel as it was.
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_2522_I.jpg")

            ElseIf rb2512Dim.Checked = True Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' 2512 does not read any variant button, so whatever variant is selected it allows
                ' cb42Dim to cb16Dim and shows its own drawing.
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

                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_2512_I.jpg")

            ElseIf rb2525Dim.Checked = True Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' 2525 also ignores the variant and gets the same band as 2522 with 0794, cb45Dim
                ' to cb16Dim.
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

                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_2525_I.jpg")

            ElseIf rb3026Dim.Checked = True And (rb0952LDim.Checked = True Or rb0952RDim.Checked = True) Then 'INVALID FIN DIMENSIONS AND FIN SPACING

                ' 3026 with 0952 gives the narrowest band. It also disables cb32Dim, leaving ten
                ' boxes from cb30Dim to cb16Dim.
                cb50Dim.Enabled = False
                cb48Dim.Enabled = False
                cb45Dim.Enabled = False
                cb42Dim.Enabled = False
                cb40Dim.Enabled = False
                cb38Dim.Enabled = False
                cb36Dim.Enabled = False
                cb32Dim.Enabled = False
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

                ' Both 3026 branches load this drawing; only cb32Dim differs between them.
                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_3026_I.jpg")

            ElseIf rb3026Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then 'INVALID FIN DIMENSIONS AND FIN SPACING

                ' 3026 with 1200 allows one box more than with 0952, cb32Dim to cb16Dim.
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

                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_3026_I.jpg")

            ElseIf rb4035Dim.Checked = True And (rb1200LDim.Checked = True Or rb1200RDim.Checked = True) Then 'INVALID FIN DIMENSIONS AND FIN SPACING

                ' 4035 with 1200 L or R allows cb32Dim to cb16Dim, the same band as 3026 with
                ' 1200.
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

                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_4035_I.jpg")

            ElseIf rb4035Dim.Checked = True And rb1200SDim.Checked = True Then 'INVALID FIN DIMENSIONS AND FIN SPACING

                ' 4035 with 1200S sets the same boxes and the same drawing as the L/R branch
                ' above, but has its own branch.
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

                picFinsTypeDim.Image = Image.FromFile(main.Path & "/fin_4035_I.jpg")

            End If
            ' The replaced picture is disposed only when a branch actually loaded a new one. If
            ' nothing matched, Image is still oldFinsImage and is still on screen, so it must not
            ' be disposed. Disposing also frees the file lock that FromFile held on the earlier
            ' drawing.
            If oldFinsImage IsNot Nothing AndAlso picFinsTypeDim.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' This runs even when no branch matched, so the spacing picture is always cleared on
            ' an "I" click.
            picFinsSpacingDim.Image = Nothing  'Forces re-selection of fin-spacing after each new fin-type clicked.
        End If
    End Sub

    ''' <summary>
    ''' Does the same fin-type selection for the panel without the Dim suffix, with spacing choices
    ''' as radio buttons. Any button that becomes disabled is also unchecked, and cmdCalc is always
    ''' left disabled here. Example: with rb2522 and rb0952L checked and rb45 chosen before, rb45 is
    ''' disabled and unchecked, rb42 to rb16 become available, FinSpa stays 0 and fin_2522_I.jpg is
    ''' shown.
    ''' </summary>
    Private Sub rbI_Click(sender As System.Object, e As System.EventArgs) Handles rbI.Click

        ' Nothing runs unless rbI ends up checked, so a click that leaves it unchecked changes
        ' nothing.
        If rbI.Checked = True Then
            ' The previous picture is kept so it can be disposed only after a new one is in place.
            Dim oldFinsImage As Image = picFinsType.Image
            Fins = "I"
            ' FinSpa is set to 0 here, before any branch runs. The FinSpa = 0 lines inside the
            ' unchecking blocks below leave it at that value.
            FinSpa = 0
            ' cmdCalc is turned off on every fin-type click, including one whose tube/variant pair
            ' matches no branch. Nothing in this handler turns it back on.
            cmdCalc.Enabled = False

            ' These branches match rbIDim_Click case for case, with the same bands and drawings.
            ' They read rb2017, rb2522 and the variant buttons without the Dim suffix instead.
            If rb2017.Checked = True Then 'INVALID FIN DIMENSIONS AND FIN SPACING 
                rb50.Enabled = False
                ' A spacing that is no longer allowed is also unchecked, so no disabled radio
                ' button stays selected in the group.
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

                rb45.Enabled = False
                If rb45.Checked Then
                    rb45.Checked = False
                    FinSpa = 0
                End If

                rb42.Enabled = False
                If rb42.Checked Then
                    rb42.Checked = False
                    FinSpa = 0
                End If

                rb40.Enabled = False
                If rb40.Checked Then
                    rb40.Checked = False
                    FinSpa = 0
                End If

                rb38.Enabled = False
                If rb38.Checked Then
                    rb38.Checked = False
                    FinSpa = 0
                End If

                rb36.Enabled = False
                If rb36.Checked Then
                    rb36.Checked = False
                    FinSpa = 0
                End If

                ' Buttons that stay allowed keep whatever Checked state they had. Only FinSpa was
                ' cleared above.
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
                rb15.Enabled = True
                rb14.Enabled = True

                ' Loads the same 2017 drawing file that the Dim panel uses for this size.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2017_I.jpg")

            ElseIf rb2522.Checked = True And (rb0794L.Checked = True Or rb0794R.Checked = True) Then
                ' With 2522 and 0794, rb45 to rb16 are allowed. rb50, rb48, rb15 and rb14 are
                ' disabled and unchecked if they were selected.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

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

                ' The two smallest spacings are disallowed in every branch except 2017, on both
                ' panels.
                rb15.Enabled = False
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                ' Same 2522 drawing for all three 2522 variant branches.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_I.jpg")

            ElseIf rb2522.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then
                ' With 2522 and 0952, rb45 is also disallowed at the top, leaving rb42 to rb16.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

                rb45.Enabled = False
                If rb45.Checked Then
                    rb45.Checked = False
                    FinSpa = 0
                End If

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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_I.jpg")

            ElseIf rb2522.Checked = True And (rb0700L.Checked = True Or rb0700R.Checked = True) Then
                ' 2522 with 0700 is handled the same way as 0952: rb50, rb48 and rb45 are off, and
                ' rb42 to rb16 are on.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

                rb45.Enabled = False
                If rb45.Checked Then
                    rb45.Checked = False
                    FinSpa = 0
                End If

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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_I.jpg")

            ElseIf rb2512.Checked = True Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' 2512 ignores the variant buttons and allows rb42 to rb16.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

                rb45.Enabled = False
                If rb45.Checked Then
                    rb45.Checked = False
                    FinSpa = 0
                End If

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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                picFinsType.Image = Image.FromFile(main.Path & "/fin_2512_I.jpg")

            ElseIf rb2525.Checked = True Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' 2525 ignores the variant buttons and allows rb45 to rb16, the same as 2522 with
                ' 0794.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                picFinsType.Image = Image.FromFile(main.Path & "/fin_2525_I.jpg")

            ElseIf rb3026.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' 3026 with 0952 disables rb50 through rb32 plus rb15 and rb14, leaving ten
                ' spacings from rb30 to rb16.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

                rb45.Enabled = False
                If rb45.Checked Then
                    rb45.Checked = False
                    FinSpa = 0
                End If

                rb42.Enabled = False
                If rb42.Checked Then
                    rb42.Checked = False
                    FinSpa = 0
                End If

                rb40.Enabled = False
                If rb40.Checked Then
                    rb40.Checked = False
                    FinSpa = 0
                End If

                rb38.Enabled = False
                If rb38.Checked Then
                    rb38.Checked = False
                    FinSpa = 0
                End If

                rb36.Enabled = False
                If rb36.Checked Then
                    rb36.Checked = False
                    FinSpa = 0
                End If

                rb32.Enabled = False
                If rb32.Checked Then
                    rb32.Checked = False
                    FinSpa = 0
                End If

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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                picFinsType.Image = Image.FromFile(main.Path & "/fin_3026_I.jpg")

            ElseIf rb3026.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' 3026 with 1200 keeps rb32 available, giving rb32 to rb16.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

                rb45.Enabled = False
                If rb45.Checked Then
                    rb45.Checked = False
                    FinSpa = 0
                End If

                rb42.Enabled = False
                If rb42.Checked Then
                    rb42.Checked = False
                    FinSpa = 0
                End If

                rb40.Enabled = False
                If rb40.Checked Then
                    rb40.Checked = False
                    FinSpa = 0
                End If

                rb38.Enabled = False
                If rb38.Checked Then
                    rb38.Checked = False
                    FinSpa = 0
                End If

                rb36.Enabled = False
                If rb36.Checked Then
                    rb36.Checked = False
                    FinSpa = 0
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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                ' Both 3026 branches show the same drawing; only whether rb32 is allowed differs.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_3026_I.jpg")

            ElseIf rb4035.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' 4035 with 1200 L or R allows rb32 to rb16, the same band as 3026 with 1200.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

                rb45.Enabled = False
                If rb45.Checked Then
                    rb45.Checked = False
                    FinSpa = 0
                End If

                rb42.Enabled = False
                If rb42.Checked Then
                    rb42.Checked = False
                    FinSpa = 0
                End If

                rb40.Enabled = False
                If rb40.Checked Then
                    rb40.Checked = False
                    FinSpa = 0
                End If

                rb38.Enabled = False
                If rb38.Checked Then
                    rb38.Checked = False
                    FinSpa = 0
                End If

                rb36.Enabled = False
                If rb36.Checked Then
                    rb36.Checked = False
                    FinSpa = 0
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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                picFinsType.Image = Image.FromFile(main.Path & "/fin_4035_I.jpg")

            ElseIf rb4035.Checked = True And rb1200S.Checked = True Then 'INVALID FIN DIMENSIONS AND FIN SPACING
                ' 4035 with 1200S sets exactly the same states and drawing as the L/R branch
                ' above.
                rb50.Enabled = False
                If rb50.Checked Then
                    rb50.Checked = False
                    FinSpa = 0
                End If

                rb48.Enabled = False
                If rb48.Checked Then
                    rb48.Checked = False
                    FinSpa = 0
                End If

                rb45.Enabled = False
                If rb45.Checked Then
                    rb45.Checked = False
                    FinSpa = 0
                End If

                rb42.Enabled = False
                If rb42.Checked Then
                    rb42.Checked = False
                    FinSpa = 0
                End If

                rb40.Enabled = False
                If rb40.Checked Then
                    rb40.Checked = False
                    FinSpa = 0
                End If

                rb38.Enabled = False
                If rb38.Checked Then
                    rb38.Checked = False
                    FinSpa = 0
                End If

                rb36.Enabled = False
                If rb36.Checked Then
                    rb36.Checked = False
                    FinSpa = 0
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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If

                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If

                ' This branch runs only when rb4035 and rb1200S are both checked. rb4035 with any
                ' other variant besides 1200 L/R/S falls through with no change to the buttons or
                ' the picture.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_4035_I.jpg")

            End If
            ' Same disposal rule as the Dim handler: the picture still on screen is never
            ' disposed, and only an image that was actually replaced is released.
            If oldFinsImage IsNot Nothing AndAlso picFinsType.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' Cleared even when no branch matched, just as on the Dim panel.
            picFinsSpacing.Image = Nothing  'Forces re-selection of fin-spacing after each new fin-type clicked.
        End If
    End Sub

End Class
