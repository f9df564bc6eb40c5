Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the G fin type. It sets Fins, zeroes FinSpa and disables cmdCalc first. The first
    ''' matching geometry branch then sets the spacing options and loads the fin picture, and the
    ''' spacing picture is cleared last. Only the three rb2522 branches leave any spacing option
    ''' enabled; every other matched branch disables all twenty.
    ''' </summary>
    Private Sub rbG_Click(sender As Object, e As EventArgs) Handles rbG.Click
        ' Nothing changes unless rbG is checked when the click is handled.
        If (rbG.Checked) Then
            ' Keeps a reference to the picture shown before this click. After the branch chain,
            ' this picture is disposed only if a branch put a different Image into picFinsType. If
            ' no branch ran, picFinsType still holds this same object, and it stays on screen.
            Dim oldFinsImage As Image = picFinsType.Image
            ' Fins is written before any geometry is tested. It therefore reads "G" after this
            ' handler whenever rbG is checked, even if no branch matches or loading a picture
            ' throws.
            Fins = "G"
            ' The # type character makes the literal a Double. Zeroing here drops any spacing
            ' chosen under an earlier fin type. The branches below only ever set FinSpa back to
            ' zero, so nothing in this handler gives it another value.
            FinSpa = 0.0#
            ' Disabling comes before the geometry test, so calculation stays off even when no
            ' geometry branch matches.
            cmdCalc.Enabled = False
            ' The ElseIf chain takes the first match. rb2017 is tested before any of rb0700L
            ' through rb1200S, so with rb2017 checked those options have no effect.
            If (rb2017.Checked) Then
                ' Setting Enabled to False does not clear Checked. Each disabled option is
                ' therefore also unchecked explicitly, so no greyed-out option is left reading as
                ' selected.
                rb50.Enabled = False
                ' The test limits the uncheck and the FinSpa write to an option that was selected.
                ' An option that was already unchecked is only disabled. Each option a branch
                ' turns off goes through these same three steps.
                If (rb50.Checked) Then
                    ' The option is disabled before it is unchecked, so any handler reacting to
                    ' the uncheck already sees it disabled.
                    rb50.Checked = False
                    ' Setting Checked to False raises CheckedChanged for that button. Writing
                    ' FinSpa after the uncheck leaves it at zero even if a handler for that event
                    ' changed it.
                    FinSpa = 0.0#
                End If
                ' The blocks run in a fixed order from rb50 down to rb14. Example: with rb2017 and
                ' rb48 checked before the click, rb50 is only disabled. This block then disables
                ' rb48, unchecks it and writes zero to FinSpa. Every later block only disables its
                ' option.
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                ' rb50 through rb38 are disabled by every branch of this handler, and no branch
                ' enables them.
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                ' In this branch rb36 is also turned off, although the rb2522 branches keep it
                ' available. Clicking rbG with rb2017 checked after a click made with rb2522
                ' checked therefore greys out an option that was selectable before.
                rb36.Enabled = False
                If (rb36.Checked) Then
                    rb36.Checked = False
                    FinSpa = 0.0#
                End If
                rb32.Enabled = False
                If (rb32.Checked) Then
                    rb32.Checked = False
                    FinSpa = 0.0#
                End If
                rb30.Enabled = False
                If (rb30.Checked) Then
                    rb30.Checked = False
                    FinSpa = 0.0#
                End If
                rb28.Enabled = False
                If (rb28.Checked) Then
                    rb28.Checked = False
                    FinSpa = 0.0#
                End If
                rb25.Enabled = False
                If (rb25.Checked) Then
                    rb25.Checked = False
                    FinSpa = 0.0#
                End If
                rb23.Enabled = False
                If (rb23.Checked) Then
                    rb23.Checked = False
                    FinSpa = 0.0#
                End If
                rb21.Enabled = False
                If (rb21.Checked) Then
                    rb21.Checked = False
                    FinSpa = 0.0#
                End If
                rb20.Enabled = False
                If (rb20.Checked) Then
                    rb20.Checked = False
                    FinSpa = 0.0#
                End If
                rb19.Enabled = False
                If (rb19.Checked) Then
                    rb19.Checked = False
                    FinSpa = 0.0#
                End If
                rb18.Enabled = False
                If (rb18.Checked) Then
                    rb18.Checked = False
                    FinSpa = 0.0#
                End If
                rb17.Enabled = False
                If (rb17.Checked) Then
                    rb17.Checked = False
                    FinSpa = 0.0#
                End If
                rb16.Enabled = False
                If (rb16.Checked) Then
                    rb16.Checked = False
                    FinSpa = 0.0#
                End If
                ' rb15 and rb14 are disabled by every branch, the rb2522 ones included, so this
                ' handler never leaves either of them enabled.
                rb15.Enabled = False
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                ' After this branch, none of the twenty spacing options can be chosen.
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                ' Image.FromFile throws if the file is missing or is not a readable image. The
                ' spacing options have already changed by then, but picFinsSpacing is not cleared.
                ' The file name is joined with a leading backslash; with main.Path "data" this
                ' opens "data\fin_2017_G.jpg". FromFile keeps the file open for as long as the
                ' Image exists.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2017_G.jpg")
            ElseIf (rb2522.Checked And (rb0794L.Checked Or rb0794R.Checked)) Then
                ' The parentheses in the condition above matter because And binds tighter than Or.
                ' Without them, rb0794R alone would select this branch whatever geometry is
                ' checked.
                rb50.Enabled = False
                ' In the rb2522 branches the disable-and-uncheck steps apply only to rb50 through
                ' rb38 here and to rb15 and rb14 further down. The options in between get plain
                ' Enabled assignments.
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                ' Twelve of the twenty options stay usable, rb16 through rb36. The other eight,
                ' rb38 through rb50 plus rb14 and rb15, are disabled. The twelve enabled here keep
                ' their Checked state as it was.
                rb36.Enabled = True
                ' Setting Enabled to True is how options greyed out by an earlier rbG click come
                ' back. Example: after a click with rb2512 checked has disabled all twenty,
                ' checking rb2522 with rb0794L and clicking rbG again makes rb36 through rb16
                ' selectable once more.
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
                ' The lower end is cut as well, so the allowed set for rb2522 is a closed range
                ' from rb16 to rb36.
                rb15.Enabled = False
                ' Example: if rb15 was the selected option, this block leaves it disabled and
                ' unchecked. Nothing in the branch checks one of rb16 through rb36 instead, so no
                ' spacing option is selected afterwards.
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                ' The rb2522 picture depends only on rb2522, not on which of rb0794, rb0952 or
                ' rb0700 is checked.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_G.jpg")
            ElseIf (rb2522.Checked And (rb0952L.Checked Or rb0952R.Checked)) Then
                ' This branch and the rb0700 branch repeat the rb0794 branch line for line. A
                ' change to the allowed spacing range for rb2522 must be made in all three, or the
                ' result will depend on which option is checked.
                rb50.Enabled = False
                ' This branch runs only when rb2522 is checked and neither rb0794L nor rb0794R is,
                ' because the branch above tests the same geometry first.
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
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
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                ' Each rb2522 branch calls FromFile on the same name, and each call yields a new
                ' Image object. Repeating the click with rb2522 checked therefore replaces the
                ' picture even though its content is the same.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_G.jpg")
            ElseIf (rb2522.Checked And (rb0700L.Checked Or rb0700R.Checked)) Then
                ' This follows the same sequence as the two rb2522 branches above: the six highest
                ' options are disabled and unchecked before rb36 through rb16 are enabled.
                rb50.Enabled = False
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                ' Same enabled range as the two rb2522 branches above: rb16 through rb36.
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
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_G.jpg")
            ElseIf (rb2512.Checked) Then
                ' rb2512 is tested without any of rb0700L through rb1200S, so it matches whichever
                ' of them is checked. All twenty spacing options are disabled.
                rb50.Enabled = False
                ' From here on every branch disables all twenty options. The remaining branches
                ' therefore differ only in the picture they load.
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                rb36.Enabled = False
                If (rb36.Checked) Then
                    rb36.Checked = False
                    FinSpa = 0.0#
                End If
                rb32.Enabled = False
                If (rb32.Checked) Then
                    rb32.Checked = False
                    FinSpa = 0.0#
                End If
                rb30.Enabled = False
                If (rb30.Checked) Then
                    rb30.Checked = False
                    FinSpa = 0.0#
                End If
                rb28.Enabled = False
                If (rb28.Checked) Then
                    rb28.Checked = False
                    FinSpa = 0.0#
                End If
                rb25.Enabled = False
                If (rb25.Checked) Then
                    rb25.Checked = False
                    FinSpa = 0.0#
                End If
                rb23.Enabled = False
                If (rb23.Checked) Then
                    rb23.Checked = False
                    FinSpa = 0.0#
                End If
                rb21.Enabled = False
                If (rb21.Checked) Then
                    rb21.Checked = False
                    FinSpa = 0.0#
                End If
                rb20.Enabled = False
                If (rb20.Checked) Then
                    rb20.Checked = False
                    FinSpa = 0.0#
                End If
                rb19.Enabled = False
                If (rb19.Checked) Then
                    rb19.Checked = False
                    FinSpa = 0.0#
                End If
                rb18.Enabled = False
                If (rb18.Checked) Then
                    rb18.Checked = False
                    FinSpa = 0.0#
                End If
                rb17.Enabled = False
                If (rb17.Checked) Then
                    rb17.Checked = False
                    FinSpa = 0.0#
                End If
                rb16.Enabled = False
                If (rb16.Checked) Then
                    rb16.Checked = False
                    FinSpa = 0.0#
                End If
                rb15.Enabled = False
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                ' Like every branch except the rb2522 ones, this one leaves no spacing option
                ' enabled.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2512_G.jpg")
            ElseIf (rb2525.Checked) Then
                ' Like rb2512, rb2525 matches regardless of rb0700L through rb1200S, and all
                ' spacing options are disabled.
                rb50.Enabled = False
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                rb36.Enabled = False
                If (rb36.Checked) Then
                    rb36.Checked = False
                    FinSpa = 0.0#
                End If
                rb32.Enabled = False
                If (rb32.Checked) Then
                    rb32.Checked = False
                    FinSpa = 0.0#
                End If
                rb30.Enabled = False
                If (rb30.Checked) Then
                    rb30.Checked = False
                    FinSpa = 0.0#
                End If
                rb28.Enabled = False
                If (rb28.Checked) Then
                    rb28.Checked = False
                    FinSpa = 0.0#
                End If
                rb25.Enabled = False
                If (rb25.Checked) Then
                    rb25.Checked = False
                    FinSpa = 0.0#
                End If
                rb23.Enabled = False
                If (rb23.Checked) Then
                    rb23.Checked = False
                    FinSpa = 0.0#
                End If
                rb21.Enabled = False
                If (rb21.Checked) Then
                    rb21.Checked = False
                    FinSpa = 0.0#
                End If
                rb20.Enabled = False
                If (rb20.Checked) Then
                    rb20.Checked = False
                    FinSpa = 0.0#
                End If
                rb19.Enabled = False
                If (rb19.Checked) Then
                    rb19.Checked = False
                    FinSpa = 0.0#
                End If
                rb18.Enabled = False
                If (rb18.Checked) Then
                    rb18.Checked = False
                    FinSpa = 0.0#
                End If
                rb17.Enabled = False
                If (rb17.Checked) Then
                    rb17.Checked = False
                    FinSpa = 0.0#
                End If
                rb16.Enabled = False
                If (rb16.Checked) Then
                    rb16.Checked = False
                    FinSpa = 0.0#
                End If
                rb15.Enabled = False
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                ' Only this branch loads fin_2525_G.jpg. Because rb2525 is tested after rb2512, if
                ' both were checked the rb2512 branch above would run and this one would not.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2525_G.jpg")
            ElseIf (rb3026.Checked And (rb0952L.Checked Or rb0952R.Checked)) Then
                ' rb3026 matches only with rb0952L/R here or rb1200L/R in the next branch. With
                ' rb0794 or rb0700 checked, no branch runs.
                rb50.Enabled = False
                ' Example: with rb3026 and rb0952R checked, the earlier tests for rb2017, rb2522,
                ' rb2512 and rb2525 all fail. This branch is the first to match, and it clears
                ' every spacing option.
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                rb36.Enabled = False
                If (rb36.Checked) Then
                    rb36.Checked = False
                    FinSpa = 0.0#
                End If
                rb32.Enabled = False
                If (rb32.Checked) Then
                    rb32.Checked = False
                    FinSpa = 0.0#
                End If
                rb30.Enabled = False
                If (rb30.Checked) Then
                    rb30.Checked = False
                    FinSpa = 0.0#
                End If
                rb28.Enabled = False
                If (rb28.Checked) Then
                    rb28.Checked = False
                    FinSpa = 0.0#
                End If
                rb25.Enabled = False
                If (rb25.Checked) Then
                    rb25.Checked = False
                    FinSpa = 0.0#
                End If
                rb23.Enabled = False
                If (rb23.Checked) Then
                    rb23.Checked = False
                    FinSpa = 0.0#
                End If
                rb21.Enabled = False
                If (rb21.Checked) Then
                    rb21.Checked = False
                    FinSpa = 0.0#
                End If
                rb20.Enabled = False
                If (rb20.Checked) Then
                    rb20.Checked = False
                    FinSpa = 0.0#
                End If
                rb19.Enabled = False
                If (rb19.Checked) Then
                    rb19.Checked = False
                    FinSpa = 0.0#
                End If
                rb18.Enabled = False
                If (rb18.Checked) Then
                    rb18.Checked = False
                    FinSpa = 0.0#
                End If
                rb17.Enabled = False
                If (rb17.Checked) Then
                    rb17.Checked = False
                    FinSpa = 0.0#
                End If
                rb16.Enabled = False
                If (rb16.Checked) Then
                    rb16.Checked = False
                    FinSpa = 0.0#
                End If
                rb15.Enabled = False
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                ' If this file cannot be read, the exception comes after every spacing option in
                ' this branch has been disabled. The old fin picture is then neither replaced nor
                ' disposed.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_3026_G.jpg")
            ElseIf (rb3026.Checked And (rb1200L.Checked Or rb1200R.Checked)) Then
                ' Same effect and same picture as the rb0952 branch above. Only the condition
                ' differs.
                rb50.Enabled = False
                ' rb3026 with rb1200L fails the rb0952 test above and matches here, which gives
                ' the same outcome as rb3026 with rb0952L.
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                rb36.Enabled = False
                If (rb36.Checked) Then
                    rb36.Checked = False
                    FinSpa = 0.0#
                End If
                rb32.Enabled = False
                If (rb32.Checked) Then
                    rb32.Checked = False
                    FinSpa = 0.0#
                End If
                rb30.Enabled = False
                If (rb30.Checked) Then
                    rb30.Checked = False
                    FinSpa = 0.0#
                End If
                rb28.Enabled = False
                If (rb28.Checked) Then
                    rb28.Checked = False
                    FinSpa = 0.0#
                End If
                rb25.Enabled = False
                If (rb25.Checked) Then
                    rb25.Checked = False
                    FinSpa = 0.0#
                End If
                rb23.Enabled = False
                If (rb23.Checked) Then
                    rb23.Checked = False
                    FinSpa = 0.0#
                End If
                rb21.Enabled = False
                If (rb21.Checked) Then
                    rb21.Checked = False
                    FinSpa = 0.0#
                End If
                rb20.Enabled = False
                If (rb20.Checked) Then
                    rb20.Checked = False
                    FinSpa = 0.0#
                End If
                rb19.Enabled = False
                If (rb19.Checked) Then
                    rb19.Checked = False
                    FinSpa = 0.0#
                End If
                rb18.Enabled = False
                If (rb18.Checked) Then
                    rb18.Checked = False
                    FinSpa = 0.0#
                End If
                rb17.Enabled = False
                If (rb17.Checked) Then
                    rb17.Checked = False
                    FinSpa = 0.0#
                End If
                rb16.Enabled = False
                If (rb16.Checked) Then
                    rb16.Checked = False
                    FinSpa = 0.0#
                End If
                rb15.Enabled = False
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                picFinsType.Image = Image.FromFile(main.Path & "/fin_3026_G.jpg")
            ElseIf (rb4035.Checked And (rb1200L.Checked Or rb1200R.Checked)) Then
                ' rb4035 matches with rb1200L/R here and with rb1200S in the next branch. Both
                ' branches disable all spacing options and load fin_4035_G.jpg.
                rb50.Enabled = False
                ' Example: rb4035 with rb1200R checked reaches this branch, since each earlier
                ' test needs rb2017, rb2522, rb2512, rb2525 or rb3026 to be checked.
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                rb36.Enabled = False
                If (rb36.Checked) Then
                    rb36.Checked = False
                    FinSpa = 0.0#
                End If
                rb32.Enabled = False
                If (rb32.Checked) Then
                    rb32.Checked = False
                    FinSpa = 0.0#
                End If
                rb30.Enabled = False
                If (rb30.Checked) Then
                    rb30.Checked = False
                    FinSpa = 0.0#
                End If
                rb28.Enabled = False
                If (rb28.Checked) Then
                    rb28.Checked = False
                    FinSpa = 0.0#
                End If
                rb25.Enabled = False
                If (rb25.Checked) Then
                    rb25.Checked = False
                    FinSpa = 0.0#
                End If
                rb23.Enabled = False
                If (rb23.Checked) Then
                    rb23.Checked = False
                    FinSpa = 0.0#
                End If
                rb21.Enabled = False
                If (rb21.Checked) Then
                    rb21.Checked = False
                    FinSpa = 0.0#
                End If
                rb20.Enabled = False
                If (rb20.Checked) Then
                    rb20.Checked = False
                    FinSpa = 0.0#
                End If
                rb19.Enabled = False
                If (rb19.Checked) Then
                    rb19.Checked = False
                    FinSpa = 0.0#
                End If
                rb18.Enabled = False
                If (rb18.Checked) Then
                    rb18.Checked = False
                    FinSpa = 0.0#
                End If
                rb17.Enabled = False
                If (rb17.Checked) Then
                    rb17.Checked = False
                    FinSpa = 0.0#
                End If
                rb16.Enabled = False
                If (rb16.Checked) Then
                    rb16.Checked = False
                    FinSpa = 0.0#
                End If
                rb15.Enabled = False
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                picFinsType.Image = Image.FromFile(main.Path & "/fin_4035_G.jpg")
            ElseIf (rb4035.Checked And rb1200S.Checked) Then
                ' This is the only branch that reads rb1200S. rb1200S with any geometry other than
                ' rb4035 matches no branch.
                rb50.Enabled = False
                ' Tested last, so this branch runs only when rb4035 is checked and neither rb1200L
                ' nor rb1200R is.
                If (rb50.Checked) Then
                    rb50.Checked = False
                    FinSpa = 0.0#
                End If
                rb48.Enabled = False
                If (rb48.Checked) Then
                    rb48.Checked = False
                    FinSpa = 0.0#
                End If
                rb45.Enabled = False
                If (rb45.Checked) Then
                    rb45.Checked = False
                    FinSpa = 0.0#
                End If
                rb42.Enabled = False
                If (rb42.Checked) Then
                    rb42.Checked = False
                    FinSpa = 0.0#
                End If
                rb40.Enabled = False
                If (rb40.Checked) Then
                    rb40.Checked = False
                    FinSpa = 0.0#
                End If
                rb38.Enabled = False
                If (rb38.Checked) Then
                    rb38.Checked = False
                    FinSpa = 0.0#
                End If
                rb36.Enabled = False
                If (rb36.Checked) Then
                    rb36.Checked = False
                    FinSpa = 0.0#
                End If
                rb32.Enabled = False
                If (rb32.Checked) Then
                    rb32.Checked = False
                    FinSpa = 0.0#
                End If
                rb30.Enabled = False
                If (rb30.Checked) Then
                    rb30.Checked = False
                    FinSpa = 0.0#
                End If
                rb28.Enabled = False
                If (rb28.Checked) Then
                    rb28.Checked = False
                    FinSpa = 0.0#
                End If
                rb25.Enabled = False
                If (rb25.Checked) Then
                    rb25.Checked = False
                    FinSpa = 0.0#
                End If
                rb23.Enabled = False
                If (rb23.Checked) Then
                    rb23.Checked = False
                    FinSpa = 0.0#
                End If
                rb21.Enabled = False
                If (rb21.Checked) Then
                    rb21.Checked = False
                    FinSpa = 0.0#
                End If
                rb20.Enabled = False
                If (rb20.Checked) Then
                    rb20.Checked = False
                    FinSpa = 0.0#
                End If
                rb19.Enabled = False
                If (rb19.Checked) Then
                    rb19.Checked = False
                    FinSpa = 0.0#
                End If
                rb18.Enabled = False
                If (rb18.Checked) Then
                    rb18.Checked = False
                    FinSpa = 0.0#
                End If
                rb17.Enabled = False
                If (rb17.Checked) Then
                    rb17.Checked = False
                    FinSpa = 0.0#
                End If
                rb16.Enabled = False
                If (rb16.Checked) Then
                    rb16.Checked = False
                    FinSpa = 0.0#
                End If
                rb15.Enabled = False
                If (rb15.Checked) Then
                    rb15.Checked = False
                    FinSpa = 0.0#
                End If
                rb14.Enabled = False
                If (rb14.Checked) Then
                    rb14.Checked = False
                    FinSpa = 0.0#
                End If
                picFinsType.Image = Image.FromFile(main.Path & "/fin_4035_G.jpg")
            End If
            ' Disposing releases the old picture once it has been replaced. The reference test
            ' keeps the displayed image alive when no branch assigned a new one. Example: two rbG
            ' clicks with rb2525 checked each load a separate Image from fin_2525_G.jpg, so on the
            ' second click the first Image differs by reference and is disposed. An exception from
            ' FromFile skips this line, so the old picture stays displayed and undisposed.
            If oldFinsImage IsNot Nothing AndAlso picFinsType.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' Runs after every branch and also when no branch matched, for example rb2522 with
            ' rb1200L, rb3026 with rb0794L, or no geometry checked. In that case the spacing
            ' options and fin picture keep their earlier state, while FinSpa is zero and cmdCalc
            ' is disabled.
            picFinsSpacing.Image = Nothing
        End If
    End Sub

End Class
