Imports System.Math
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Fin pattern A in the Dim set. Enables the spacing boxes that fit the checked geometry and
    ''' tube, shows the matching fin picture and clears the spacing picture. Only Enabled is set
    ''' here; a box that was ticked keeps its tick when it is disabled.
    ''' </summary>
    Private Sub rbADim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbADim.Click
        ' The handler does anything only while rbADim is checked after the click. Otherwise it
        ' falls through the outer If, and the flags, boxes and pictures stay as they were. Because
        ' it is wired to Click, setting rbADim.Checked from code does not run it.
        If rbADim.Checked = True Then
            ' The current picture is kept in a local before any branch runs, because loading a new
            ' file overwrites the box's only reference to it. The check after the If compares
            ' against this local to decide whether the old image can be disposed.
            Dim oldFinsImage As Image = picFinsTypeDim.Image
            ' FinsDim is set before the branch table, so it reads "A" even when no geometry and
            ' tube pair below matches.
            FinsDim = "A"
            ' The Dim calc button is enabled even though no spacing is set. In rbA_Click, cmdCalc
            ' is turned off instead.
            FinSpaDim = 0
            'Initialization
            cmdCalcDim.Enabled = True
            ' Branches are tested in order and the first match wins. The 2017, 2512 and 2525
            ' geometries ignore the tube choice. The 2522, 3026 and 4035 geometries also need a
            ' matching tube. If nothing matches, for example 2522 with a 1200 tube, no box changes
            ' its Enabled state and the previous fin picture stays, but the spacing picture is
            ' still cleared below.
            If (rb2017Dim.Checked = True) Then
                ' 2017 is tested first and needs no tube, so with 2017 checked every tube choice
                ' lands here. Its table cuts the six widest spacings, 50 down to 38, and keeps the
                ' fourteen from 36 down to 14.
                cb50Dim.Enabled = False
                ' Every branch in this handler sets Enabled on all twenty boxes, from cb50Dim down
                ' to cb14Dim. After a match, the enabled set therefore depends only on that branch
                ' and not on what earlier clicks left enabled.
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
                cb15Dim.Enabled = True
                cb14Dim.Enabled = True
                ' Image.FromFile throws FileNotFoundException if the picture is missing and
                ' OutOfMemoryException if the file is not a valid image. In that case the handler
                ' ends with the boxes already switched and the spacing picture not yet cleared.
                ' The name is appended with a leading backslash, so main.Path is expected without
                ' a trailing separator.
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_2017_A.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0794LDim.Checked Or rb0794RDim.Checked) Then
                'h 25 22 573 (109*73*4.2) we recommend start tube imperial 5 1/2 as 140 mmm
                cb50Dim.Enabled = True
                ' On Booleans, And and Or evaluate both sides. Each side here is only a Checked
                ' read, so the result is the same as with AndAlso and OrElse. With the 0794 tube,
                ' the eighteen boxes from 50 down to 16 are on and only 15 and 14 are off.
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
                ' The fin picture depends only on the geometry, so all three 2522 branches load
                ' the same file.
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_2522_A.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0952LDim.Checked Or rb0952RDim.Checked) Then
                'h 25 22 573 (109*73*4.2) we recommend start tube imperial 5 1/2 as 140 mmm
                cb50Dim.Enabled = True
                ' The 0952 tube gets exactly the same twenty settings as 0794 for this geometry. A
                ' change to one of these two tables needs the same change in the other, and in the
                ' matching branches of rbA_Click.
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
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_2522_A.jpg")
            ElseIf rb2522Dim.Checked = True And (rb0700LDim.Checked Or rb0700RDim.Checked) Then
                'h 25 22 573 (109*73*4.2) we recommend start tube imperial 5 1/2 as 140 mmm
                cb50Dim.Enabled = False
                ' With the 0700 tube the window shifts toward the narrow end. 50, 48, 45 and 42
                ' are cut, while 15 and 14, which the two larger tubes lose, are enabled. For
                ' example, after switching from 0794 to 0700 and clicking A again, cb50Dim goes
                ' off and cb14Dim comes on.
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
                cb15Dim.Enabled = True
                cb14Dim.Enabled = True
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_2522_A.jpg")
            ElseIf rb2512Dim.Checked Then
                'h 25 12 503 (98*60*4.2) we recommend start tube imperial 5 as 80 mmm
                cb50Dim.Enabled = False
                ' 2512 has the narrowest window in the table. Only the nine spacings from 32 down
                ' to 18 stay on, and eleven boxes are switched off: seven at the wide end and four
                ' at the narrow end.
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
                cb17Dim.Enabled = False
                cb16Dim.Enabled = False
                cb15Dim.Enabled = False
                cb14Dim.Enabled = False
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_2512_A.jpg")
            ElseIf rb2525Dim.Checked Then
                'h 25 25 643
                cb50Dim.Enabled = True
                ' 2525 gets the same settings as 2522 with a 0794 or 0952 tube, 50 to 16 on and 15
                ' and 14 off, but it is chosen without any tube check.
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
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_2525_A.jpg")
            ElseIf rb3026Dim.Checked = True And (rb0952LDim.Checked Or rb0952RDim.Checked) Then
                'h 30 26 813
                'h 30 26 763 (127*85*4.2)
                cb50Dim.Enabled = False
                ' 3026 with a 0952 tube keeps the fifteen spacings from 42 down to 16. It cuts the
                ' three widest, 50, 48 and 45, and the two narrowest, 15 and 14.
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
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_3026_A.jpg")
            ElseIf rb3026Dim.Checked = True And (rb1200LDim.Checked Or rb1200RDim.Checked) Then
                'h 30 26 813
                'h 30 26 763 (127*85*4.2)
                cb50Dim.Enabled = False
                ' The 1200 tube in L or R form gives 3026 the same fifteen spacings as the 0952
                ' tube. A 3026 with a 0794, 0700 or 1200S tube matches no branch at all.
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
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_3026_A.jpg")
            ElseIf rb4035Dim.Checked = True And (rb1200LDim.Checked Or rb1200RDim.Checked) Then
                'h 46 35 1143
                cb50Dim.Enabled = False
                ' 4035 with a 1200 tube in L or R form uses the same window as 3026, 42 down to
                ' 16.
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
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_4035_A.jpg")
            ElseIf rb4035Dim.Checked = True And rb1200SDim.Checked Then
                ' Worked through: with rb4035Dim and rb1200SDim checked, the branch above fails
                ' its 1200L or 1200R test and this one matches. It enables 42 to 16, disables the
                ' rest and loads the same 4035 picture. 1200S is tested only together with 4035.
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
                picFinsTypeDim.Image = System.Drawing.Image.FromFile(main.Path + "/fin_4035_A.jpg")
            End If
            ' Disposal runs only when the box now holds a different image. When no branch matched,
            ' the box still shows oldFinsImage, and disposing it would leave the box drawing a
            ' disposed image. When the box started empty, oldFinsImage is Nothing and nothing is
            ' disposed. Disposing also releases the lock that Image.FromFile keeps on the loaded
            ' file.
            If oldFinsImage IsNot Nothing AndAlso picFinsTypeDim.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' The spacing picture is cleared because FinSpaDim was reset. It sits after the If, so
            ' it runs on every path, including when no branch matched.
            picFinsSpacingDim.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Fin pattern A in the calculation set. Like rbADim_Click, but spacings are radio buttons, so
    ''' a spacing that no longer fits is unchecked as well as disabled.
    ''' </summary>
    Private Sub rbA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbA.Click
        ' The same guard as in rbADim_Click: nothing changes unless rbA is checked after the
        ' click.
        If rbA.Checked = True Then
            ' Kept for the same reason as in rbADim_Click: the branch that loads the new fin
            ' picture overwrites the box's reference to the old one.
            Dim oldFinsImage As Image = picFinsType.Image
            ' Fins is set before the table, so it stays "A" even when no branch matches.
            Fins = "A"
            ' cmdCalc goes off because FinSpa is back to 0. Nothing in this handler turns it on
            ' again.
            FinSpa = 0
            'Initialization
            cmdCalc.Enabled = False
            ' This is the same geometry and tube table as rbADim_Click, applied to radio buttons.
            ' A change to which spacings fit a geometry has to be made in both handlers, or the
            ' two sets disagree. If no branch matches, every Enabled and Checked state and the fin
            ' picture stay as they were.
            If rb2017.Checked Then
                ' Each spacing disabled in this handler follows the same steps: disable it, then,
                ' if it is checked, uncheck it and zero FinSpa. Together these keep the rule that
                ' no disabled spacing is left selected.
                rb50.Enabled = False
                ' A disabled radio button still reports Checked = True, so each one disabled here
                ' is also unchecked. Without that, a spacing that does not fit this geometry would
                ' stay selected. Setting Checked raises CheckedChanged, so any handler wired to
                ' that event runs at this point too.
                If rb50.Checked Then
                    ' FinSpa is already 0 from the top of the handler. Setting it again after the
                    ' uncheck keeps it at 0 even if a handler run by that uncheck changed it.
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                ' As in the Dim set, every branch here sets Enabled on all twenty spacings. The
                ' enabled set after a match is fixed by the branch alone; only Checked depends on
                ' the earlier selection.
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
                ' For 2017, spacings 36 down to 14 stay available. Those are only enabled, so a
                ' choice that was already among them stays checked.
                rb36.Enabled = True
                ' Enabling a button does not change its Checked state, so none of these lines
                ' raises CheckedChanged.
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
                ' After this branch, a spacing that is still allowed and was checked, such as
                ' rb36, stays checked while FinSpa is 0. Nothing here reads the checked spacing
                ' back into FinSpa.
                rb14.Enabled = True
                ' Both operands are String, so & here and + elsewhere join the path the same way.
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_2017_A.jpg")
            ElseIf rb2522.Checked And (rb0794L.Checked Or rb0794R.Checked) Then
                'h 25 22 573 (109*73*4.2) we recommend start tube imperial 5 1/2 as 140 mmm
                rb50.Enabled = True
                ' For 2522 with a 0794 tube, this table matches cb50Dim to cb14Dim in
                ' rbADim_Click: the eighteen spacings from 50 to 16 are only enabled.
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
                ' For 2522 with a 0794 or 0952 tube only the lower end is cut. Only 15 and 14 can
                ' lose their check.
                rb15.Enabled = False
                ' A checked 15 or 14 is the only selection this branch can drop. A checked 50, for
                ' instance, stays checked and enabled.
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_2522_A.jpg")
            ElseIf rb2522.Checked And (rb0952L.Checked Or rb0952R.Checked) Then
                'h 25 22 573 (109*73*4.2) we recommend start tube imperial 5 1/2 as 140 mmm
                rb50.Enabled = True
                ' The 0952 branch repeats the 0794 one setting for setting, including the
                ' unchecking of 15 and 14.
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
                If rb15.Checked Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path + "/fin_2522_A.jpg")
            ElseIf rb2522.Checked And (rb0700L.Checked Or rb0700R.Checked) Then
                'h 25 22 573 (109*73*4.2) we recommend start tube imperial 5 1/2 as 140 mmm
                rb50.Enabled = False
                ' With the 0700 tube the cut moves to the wide end: a checked 50, 48, 45 or 42 is
                ' cleared. 15 and 14 are enabled without being selected.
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
                ' Sixteen spacings, 40 down to 14, stay available for 2522 with the 0700 tube.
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
                rb15.Enabled = True
                rb14.Enabled = True
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_2522_A.jpg")
            ElseIf rb2512.Checked Then
                'h 25 12 503 (98*60*4.2) we recommend start tube imperial 5 as 80 mmm
                rb50.Enabled = False
                ' For 2512, eleven buttons can lose their check, so most earlier selections are
                ' dropped. Example: with rb40 checked, clicking A disables and clears rb40, FinSpa
                ' stays 0 and cmdCalc stays off. In the Dim set, cb40Dim would only be disabled
                ' and would keep its tick.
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
                ' Only these nine spacings, 32 down to 18, survive for 2512, and a selection among
                ' them keeps its check.
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                ' 2512 is the only geometry whose table also cuts 17 and 16, so it loses spacings
                ' further into the narrow end than any other.
                rb17.Enabled = False
                If rb17.Checked Then
                    rb17.Checked = False
                    FinSpa = 0
                End If
                rb16.Enabled = False
                If rb16.Checked Then
                    rb16.Checked = False
                    FinSpa = 0
                End If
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
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_2512_A.jpg")
            ElseIf rb2525.Checked Then
                'h 25 25 643
                rb50.Enabled = True
                ' As in rbADim_Click, 2525 is chosen without looking at the tube, so every tube
                ' choice with 2525 checked reaches this table.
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
                ' For 2525, only 15 and 14 are cut, whatever tube is chosen.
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
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_2525_A.jpg")
            ElseIf rb3026.Checked And (rb0952L.Checked Or rb0952R.Checked) Then
                'h 30 26 813
                'h 30 26 763 (127*85*4.2)
                rb50.Enabled = False
                ' 3026 with a 0952 tube clears a checked 50, 48 or 45 here and a checked 15 or 14
                ' further down. A selection from 42 to 16 keeps its check.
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
                ' The two 3026 branches share one picture file, just as the three 2522 branches
                ' do. The tube decides only whether a branch is entered, never which file is
                ' loaded.
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_3026_A.jpg")
            ElseIf rb3026.Checked And (rb1200L.Checked Or rb1200R.Checked) Then
                'h 30 26 813
                'h 30 26 763 (127*85*4.2)
                rb50.Enabled = False
                ' This 1200L or 1200R branch for 3026 has the same settings as the 0952 branch. It
                ' is separate only because each condition tests one tube pair.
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
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_3026_A.jpg")
            ElseIf rb4035.Checked And (rb1200L.Checked Or rb1200R.Checked) Then
                'h 46 35 1143
                rb50.Enabled = False
                ' 4035 is matched only with a 1200 tube. With any other tube no branch applies,
                ' and the earlier Enabled and Checked states and the fin picture stay.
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
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_4035_A.jpg")
            ElseIf rb4035.Checked And (rb1200S.Checked) Then
                'h 46 35 1143
                rb50.Enabled = False
                ' The 1200S tube has its own condition for 4035 and gets the same settings as
                ' 1200L and 1200R.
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
                picFinsType.Image = System.Drawing.Image.FromFile(main.Path & "/fin_4035_A.jpg")
            End If
            ' The same disposal rule as in rbADim_Click. It sits after the If, so it covers every
            ' branch. When no branch matched, the box still holds oldFinsImage and nothing is
            ' disposed.
            If oldFinsImage IsNot Nothing AndAlso picFinsType.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' The spacing picture is cleared because FinSpa is 0 again. It runs on every path,
            ' including when no branch matched.
            picFinsSpacing.Image = Nothing
        End If
    End Sub
End Class
