Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the C fin type is clicked. It records C as the fin type and drops any chosen
    ''' spacing. It then enables only the spacings that fit the checked geometry and tube size, and
    ''' shows the matching fin picture.
    ''' </summary>
    Private Sub rbC_Click(sender As Object, e As System.EventArgs) Handles rbC.Click
        ' All work is skipped if rbC is not checked when Click is raised, so Fins, FinSpa and the
        ' buttons change only when C is actually the selected fin type.
        If rbC.Checked = True Then
            ' The picture shown before the click is kept here so it can be disposed at the end,
            ' once a branch has put a new one in its place. If Image.FromFile throws inside a
            ' branch, the lines after it never run, and picFinsType keeps showing this same
            ' picture.
            Dim oldFinsImage As Image = picFinsType.Image
            ' Fins is set before the branches so the fin type is recorded even when no geometry
            ' branch matches.
            Fins = "C"
            ' FinSpa is reset on every C click, before any branch runs. A spacing button that
            ' stays enabled and checked therefore no longer matches FinSpa, so the user has to
            ' click a spacing again.
            FinSpa = 0
            ' The calculate button is disabled on every path through this handler, even when no
            ' branch below matches. Nothing in this handler turns it back on.
            cmdCalc.Enabled = False
            ' Branches are tried in this order and only the first match runs. rb2017, rb2512 and
            ' rb2525 match whatever tube size is checked; the other geometries also need a
            ' matching size. If nothing matches, for example rb2522 with rb1200L or rb3026 with
            ' rb0794L, the spacing buttons keep their previous Enabled and Checked states and
            ' picFinsType keeps its old picture.
            If rb2017.Checked = True Then
                ' For this geometry, every spacing from rb14 to rb50 ends up disabled, so no
                ' spacing can be chosen with C fins here.
                rb50.Enabled = False
                ' Setting Enabled to False does not change Checked. That is why each button is
                ' tested on its own after it is disabled; without this step, a greyed-out button
                ' could still show as the chosen spacing.
                If rb50.Checked = True Then
                    ' A disabled spacing must not stay selected, so it is unchecked as well as
                    ' disabled. Setting Checked in code raises CheckedChanged but not Click. If
                    ' this was the checked button, the group is left with none checked.
                    rb50.Checked = False
                    ' CheckedChanged runs synchronously while Checked is being set above, so any
                    ' handler of that event has finished before this line. Writing FinSpa here
                    ' means the value after this step is 0, whatever such a handler assigned.
                    FinSpa = 0
                End If
                ' The same disable-then-uncheck pair repeats for every spacing from rb48 down to
                ' rb14. For example, if rb30 was checked and the user clicks C with rb2017, rb30
                ' ends up greyed and unchecked, FinSpa stays 0, and no button in the group is
                ' checked.
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                ' rb32 is the top of the range that the rb2522 with rb0952, rb2522 with rb0700 and
                ' rb2525 branches leave open. With rb2017 it is closed like all the others.
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = 0
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = 0
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = 0
                End If
                rb25.Enabled = False
                If rb25.Checked = True Then
                    rb25.Checked = False
                    FinSpa = 0
                End If
                rb23.Enabled = False
                If rb23.Checked = True Then
                    rb23.Checked = False
                    FinSpa = 0
                End If
                rb21.Enabled = False
                If rb21.Checked = True Then
                    rb21.Checked = False
                    FinSpa = 0
                End If
                rb20.Enabled = False
                If rb20.Checked = True Then
                    rb20.Checked = False
                    FinSpa = 0
                End If
                rb19.Enabled = False
                If rb19.Checked = True Then
                    rb19.Checked = False
                    FinSpa = 0
                End If
                rb18.Enabled = False
                If rb18.Checked = True Then
                    rb18.Checked = False
                    FinSpa = 0
                End If
                rb17.Enabled = False
                If rb17.Checked = True Then
                    rb17.Checked = False
                    FinSpa = 0
                End If
                rb16.Enabled = False
                If rb16.Checked = True Then
                    rb16.Checked = False
                    FinSpa = 0
                End If
                ' rb15 and rb14 are opened only by the rb2522 with rb0700 branch. Here they are
                ' closed along with the rest of the range.
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                ' Once rb14 is handled, all twenty spacing buttons are disabled and unchecked,
                ' whichever of them was checked before the click.
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                ' Image.FromFile throws FileNotFoundException when the file is missing and
                ' OutOfMemoryException when it is not a valid image. The file stays locked while
                ' the image is in use.
                picFinsType.Image = Image.FromFile(Path & "/fin_2017_C.jpg")
            ElseIf rb2522.Checked = True And (rb0794L.Checked = True Or rb0794R.Checked = True) Then
                ' Either rb0794L or rb0794R leads here, so L and R give the same result. In this
                ' branch only rb50 and rb48 are closed above the open range. VB's And and Or do
                ' not short-circuit, so every radio in the condition is read, and the parentheses
                ' are needed because And binds tighter than Or.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                ' For rb2522 with either rb0794 size, rb16 through rb45 are enabled, which is 16
                ' choices. rb14, rb15, rb48 and rb50 are turned off. Enabled buttons keep whatever
                ' Checked state they had.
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
                ' rb16 is the lowest spacing opened in this branch. The two buttons below it are
                ' closed next, and only those two can lose their Checked state here.
                rb16.Enabled = True
                ' rb15 and rb14 are cleared here even though the buttons above them stay open, so
                ' the allowed range is bounded at both ends.
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                ' Image.FromFile returns a new Image object on every call, even for the file
                ' already shown. The object reference therefore changes, and the check at the end
                ' disposes the previous picture.
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_C.jpg")
            ElseIf rb2522.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then
                ' This branch is reached only if the rb0794 branch did not match, that is, with
                ' rb2522 and neither rb0794 button checked but one of the rb0952 buttons checked.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                ' rb45 through rb36 are open in the rb0794 branch but closed here. For example,
                ' with rb38 checked, switching the tube from rb0794L to rb0952L and clicking C
                ' again unchecks rb38 and greys it out.
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                rb32.Enabled = True
                ' Same range as the rb0794 branch but stopping at rb32, so rb36 and above are
                ' cleared above.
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
                ' With rb15 and rb14 closed, the open set in this branch is 11 buttons: rb32,
                ' rb30, rb28, rb25, rb23, rb21, rb20, rb19, rb18, rb17 and rb16.
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_C.jpg")
            ElseIf rb2522.Checked = True And (rb0700L.Checked = True Or rb0700R.Checked = True) Then
                ' This third rb2522 branch runs only when neither the rb0794 nor the rb0952
                ' buttons are checked. rb2522 with any other tube, such as rb1200S, matches no
                ' branch at all.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                ' Nothing above rb32 is reopened here. Together with rb15 and rb14 below, the open
                ' set is 13 buttons, the widest low end of any branch in this handler.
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
                ' No Checked reset is needed for rb15 and rb14 here because they stay enabled.
                rb15.Enabled = True
                rb14.Enabled = True
                ' All three rb2522 branches load the same picture, so the fin picture depends on
                ' geometry alone. Only the set of allowed spacings changes with tube size.
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_C.jpg")
            ElseIf rb2512.Checked = True Then
                ' The tube radios are not tested here. For example, rb2512 with rb1200S still
                ' reaches this branch. Nineteen buttons are closed and unchecked, and rb18 is left
                ' as the only choice.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                ' rb32 down to rb19 are closed here, unlike in the rb2525 branch below, where the
                ' same buttons are opened.
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = 0
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = 0
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = 0
                End If
                rb25.Enabled = False
                If rb25.Checked = True Then
                    rb25.Checked = False
                    FinSpa = 0
                End If
                rb23.Enabled = False
                If rb23.Checked = True Then
                    rb23.Checked = False
                    FinSpa = 0
                End If
                rb21.Enabled = False
                If rb21.Checked = True Then
                    rb21.Checked = False
                    FinSpa = 0
                End If
                rb20.Enabled = False
                If rb20.Checked = True Then
                    rb20.Checked = False
                    FinSpa = 0
                End If
                rb19.Enabled = False
                If rb19.Checked = True Then
                    rb19.Checked = False
                    FinSpa = 0
                End If
                ' rb18 is enabled but not unchecked, so a checked rb18 stays checked while FinSpa
                ' is 0.
                rb18.Enabled = True
                ' rb17 down to rb14 are closed after rb18, so the single open spacing is bounded
                ' on both sides.
                rb17.Enabled = False
                If rb17.Checked = True Then
                    rb17.Checked = False
                    FinSpa = 0
                End If
                rb16.Enabled = False
                If rb16.Checked = True Then
                    rb16.Checked = False
                    FinSpa = 0
                End If
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                ' The picture depends only on rb2512 being checked; no tube radio changes which
                ' file is loaded.
                picFinsType.Image = Image.FromFile(Path & "/fin_2512_C.jpg")
            ElseIf rb2525.Checked = True Then
                ' rb2512 is tested first, so this branch runs only when rb2512 is not checked.
                ' Like rb2017 and rb2512, it accepts any tube.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                ' rb32 down to rb16 are opened, giving the same 11-button set as rb2522 with
                ' rb0952. Only rb50 to rb36 and rb15, rb14 can lose their Checked state in this
                ' branch.
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                ' rb25 and its neighbours stay enabled without touching Checked, so a previously
                ' checked one remains checked with FinSpa at 0.
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                ' The lower bound here is rb16, as in the rb0952 branch, so rb15 and rb14 are
                ' closed and a checked one is cleared.
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                picFinsType.Image = Image.FromFile(Path & "/fin_2525_C.jpg")
            ElseIf rb3026.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then
                ' With rb3026, only the rb0952 and rb1200L or rb1200R tubes match a branch. rb3026
                ' with rb0794, rb0700 or rb1200S leaves every spacing button and the picture as
                ' they were.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                ' rb32 and everything below it are closed here as well. This is what separates the
                ' rb3026 result from rb2525, which opens rb32 to rb16.
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = 0
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = 0
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = 0
                End If
                rb25.Enabled = False
                If rb25.Checked = True Then
                    rb25.Checked = False
                    FinSpa = 0
                End If
                rb23.Enabled = False
                If rb23.Checked = True Then
                    rb23.Checked = False
                    FinSpa = 0
                End If
                rb21.Enabled = False
                If rb21.Checked = True Then
                    rb21.Checked = False
                    FinSpa = 0
                End If
                rb20.Enabled = False
                If rb20.Checked = True Then
                    rb20.Checked = False
                    FinSpa = 0
                End If
                rb19.Enabled = False
                If rb19.Checked = True Then
                    rb19.Checked = False
                    FinSpa = 0
                End If
                ' rb18 is closed here too, unlike in the rb2512 branch, so no single spacing
                ' survives for this geometry.
                rb18.Enabled = False
                If rb18.Checked = True Then
                    rb18.Checked = False
                    FinSpa = 0
                End If
                rb17.Enabled = False
                If rb17.Checked = True Then
                    rb17.Checked = False
                    FinSpa = 0
                End If
                rb16.Enabled = False
                If rb16.Checked = True Then
                    rb16.Checked = False
                    FinSpa = 0
                End If
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                ' Picture chosen by geometry, shared with the rb1200 branch below.
                picFinsType.Image = Image.FromFile(Path & "/fin_3026_C.jpg")
            ElseIf rb3026.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then
                ' This branch runs only when rb3026 is checked and neither rb0952 button is. Its
                ' effect on the twenty buttons is the same as the rb0952 branch: all closed and
                ' unchecked.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                ' As in every fully closed branch, each button is tested for Checked after it is
                ' disabled, so the group ends with nothing checked.
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = 0
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = 0
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = 0
                End If
                rb25.Enabled = False
                If rb25.Checked = True Then
                    rb25.Checked = False
                    FinSpa = 0
                End If
                rb23.Enabled = False
                If rb23.Checked = True Then
                    rb23.Checked = False
                    FinSpa = 0
                End If
                rb21.Enabled = False
                If rb21.Checked = True Then
                    rb21.Checked = False
                    FinSpa = 0
                End If
                rb20.Enabled = False
                If rb20.Checked = True Then
                    rb20.Checked = False
                    FinSpa = 0
                End If
                rb19.Enabled = False
                If rb19.Checked = True Then
                    rb19.Checked = False
                    FinSpa = 0
                End If
                rb18.Enabled = False
                If rb18.Checked = True Then
                    rb18.Checked = False
                    FinSpa = 0
                End If
                rb17.Enabled = False
                If rb17.Checked = True Then
                    rb17.Checked = False
                    FinSpa = 0
                End If
                rb16.Enabled = False
                If rb16.Checked = True Then
                    rb16.Checked = False
                    FinSpa = 0
                End If
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                ' The file name is appended to Path with a forward slash; the same file is loaded
                ' as in the rb0952 branch.
                picFinsType.Image = Image.FromFile(Path & "/fin_3026_C.jpg")
            ElseIf rb4035.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then
                ' rb4035 matches only with rb1200L, rb1200R or, in the next branch, rb1200S. With
                ' any smaller tube checked, no branch runs and the old button states remain.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = 0
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = 0
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = 0
                End If
                rb25.Enabled = False
                If rb25.Checked = True Then
                    rb25.Checked = False
                    FinSpa = 0
                End If
                rb23.Enabled = False
                If rb23.Checked = True Then
                    rb23.Checked = False
                    FinSpa = 0
                End If
                rb21.Enabled = False
                If rb21.Checked = True Then
                    rb21.Checked = False
                    FinSpa = 0
                End If
                rb20.Enabled = False
                If rb20.Checked = True Then
                    rb20.Checked = False
                    FinSpa = 0
                End If
                rb19.Enabled = False
                If rb19.Checked = True Then
                    rb19.Checked = False
                    FinSpa = 0
                End If
                ' rb18 is closed here as for rb3026, so neither rb4035 tube branch leaves any
                ' spacing open.
                rb18.Enabled = False
                If rb18.Checked = True Then
                    rb18.Checked = False
                    FinSpa = 0
                End If
                rb17.Enabled = False
                If rb17.Checked = True Then
                    rb17.Checked = False
                    FinSpa = 0
                End If
                rb16.Enabled = False
                If rb16.Checked = True Then
                    rb16.Checked = False
                    FinSpa = 0
                End If
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                ' The rb4035 picture is loaded whether the tube is rb1200L or rb1200R.
                picFinsType.Image = Image.FromFile(Path & "/fin_4035_C.jpg")
            ElseIf rb4035.Checked = True And rb1200S.Checked = True Then
                ' This branch gives the same end state as the rb1200L and rb1200R branch above:
                ' all twenty spacings closed and the same picture. The two branches differ only in
                ' the tube radio their condition tests.
                rb50.Enabled = False
                If rb50.Checked = True Then
                    rb50.Checked = False
                    FinSpa = 0
                End If
                rb48.Enabled = False
                If rb48.Checked = True Then
                    rb48.Checked = False
                    FinSpa = 0
                End If
                rb45.Enabled = False
                If rb45.Checked = True Then
                    rb45.Checked = False
                    FinSpa = 0
                End If
                rb42.Enabled = False
                If rb42.Checked = True Then
                    rb42.Checked = False
                    FinSpa = 0
                End If
                rb40.Enabled = False
                If rb40.Checked = True Then
                    rb40.Checked = False
                    FinSpa = 0
                End If
                rb38.Enabled = False
                If rb38.Checked = True Then
                    rb38.Checked = False
                    FinSpa = 0
                End If
                rb36.Enabled = False
                If rb36.Checked = True Then
                    rb36.Checked = False
                    FinSpa = 0
                End If
                rb32.Enabled = False
                If rb32.Checked = True Then
                    rb32.Checked = False
                    FinSpa = 0
                End If
                rb30.Enabled = False
                If rb30.Checked = True Then
                    rb30.Checked = False
                    FinSpa = 0
                End If
                rb28.Enabled = False
                If rb28.Checked = True Then
                    rb28.Checked = False
                    FinSpa = 0
                End If
                rb25.Enabled = False
                If rb25.Checked = True Then
                    rb25.Checked = False
                    FinSpa = 0
                End If
                rb23.Enabled = False
                If rb23.Checked = True Then
                    rb23.Checked = False
                    FinSpa = 0
                End If
                rb21.Enabled = False
                If rb21.Checked = True Then
                    rb21.Checked = False
                    FinSpa = 0
                End If
                rb20.Enabled = False
                If rb20.Checked = True Then
                    rb20.Checked = False
                    FinSpa = 0
                End If
                rb19.Enabled = False
                If rb19.Checked = True Then
                    rb19.Checked = False
                    FinSpa = 0
                End If
                rb18.Enabled = False
                If rb18.Checked = True Then
                    rb18.Checked = False
                    FinSpa = 0
                End If
                rb17.Enabled = False
                If rb17.Checked = True Then
                    rb17.Checked = False
                    FinSpa = 0
                End If
                rb16.Enabled = False
                If rb16.Checked = True Then
                    rb16.Checked = False
                    FinSpa = 0
                End If
                rb15.Enabled = False
                If rb15.Checked = True Then
                    rb15.Checked = False
                    FinSpa = 0
                End If
                ' rb14 is the last button handled, so after this block no spacing in the group is
                ' enabled or checked.
                rb14.Enabled = False
                If rb14.Checked = True Then
                    rb14.Checked = False
                    FinSpa = 0
                End If
                ' Same picture as the rb1200L and rb1200R branch; only the geometry selects it.
                picFinsType.Image = Image.FromFile(Path & "/fin_4035_C.jpg")
            End If
            ' The old picture is disposed only when a branch replaced it. If no branch matched,
            ' picFinsType still holds this same object, and disposing it would leave the control
            ' drawing a disposed image. A picture that was Nothing before the first click is
            ' skipped.
            If oldFinsImage IsNot Nothing AndAlso picFinsType.Image IsNot oldFinsImage Then
                ' Disposing the replaced image frees its memory and releases the file it was
                ' loaded from, so repeated C clicks do not pile up open picture files.
                oldFinsImage.Dispose()
            End If
            ' The spacing picture is cleared on every path, including when no branch matched,
            ' because no spacing is selected after this handler.
            picFinsSpacing.Image = Nothing
        End If
    End Sub

End Class
