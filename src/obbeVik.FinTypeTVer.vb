' Handles picking the T option on the obbeVik form and the spacing buttons that follow it.
' rbT_Click stores "T" in Fins, clears FinSpa, and disables cmdCalc. It then looks at which of
' rb2017, rb2522, rb2512, rb2525, rb3026 or rb4035 is checked, together with an L, R or S
' companion button, and from that decides which of rb14 through rb50 stay enabled and which
' picture goes into picFinsType. Each rb spacing handler writes its own value into the shared
' FinSpa field and shows finspacing.jpg. Within this file that is the only way cmdCalc gets
' enabled again after rbT turns it off. The cbNNDim handlers are a separate path that touches only
' picFinsSpacingDim and cmdCalcDim, and every picture path is built by appending a file name to
' main.Path.
Imports System.IO
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the spacing choices each time rbT is clicked. Any earlier FinSpa value is
    ''' discarded, so the user must click a spacing button again before cmdCalc comes back. Only the
    ''' first matching branch of the ElseIf chain runs, and rb2017 is tested before any rb2522
    ''' combination.
    ''' </summary>
    Private Sub rbT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbT.Click

        ' All of the work is skipped unless rbT is checked when the Click arrives.
        If rbT.Checked = True Then
            ' The current picture is kept so it can be disposed after the new one is assigned at
            ' the end. Disposing it first would leave the PictureBox holding a disposed image.
            Dim oldFinsImage As Image = picFinsType.Image

            ' The reset happens before the branch is chosen. FinSpa is therefore 0 and cmdCalc is
            ' disabled even when a spacing button that is still allowed remains checked, because
            ' setting Checked in code does not raise Click and so does not re-run its handler.
            Fins = "T"
            FinSpa = 0
            cmdCalc.Enabled = False

            ' With rb2017, spacings rb50 down to rb38 are turned off and rb36 down to rb14 are
            ' allowed.
            If rb2017.Checked = True Then

                ' Each button that is disabled here is also unchecked. A disabled but still
                ' checked radio button would keep showing a spacing the user can no longer pick.
                rb50.Enabled = False
                If rb50.Checked = True Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False
                If rb48.Checked = True Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False
                If rb45.Checked = True Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False
                If rb42.Checked = True Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False
                If rb40.Checked = True Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False
                If rb38.Checked = True Then rb38.Checked = False : FinSpa = 0
                ' Buttons that stay enabled are left checked or unchecked as they were, yet FinSpa
                ' has already been zeroed above.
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

                ' Image.FromFile throws if the file is missing or unreadable. The exception leaves
                ' this handler before the old picture is disposed and before picFinsSpacing is
                ' cleared, so the old picture stays on screen.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2017_T.jpg")

            ElseIf rb2522.Checked = True And (rb0794L.Checked = True Or rb0794R.Checked = True) Then

                ' This branch runs for rb2522 with rb0794L or rb0794R. The parentheses in the
                ' condition matter because VB's And binds tighter than Or. Without them, checking
                ' rb0794R alone would match even when rb2522 is not checked. Everything from rb50
                ' down to rb16 is enabled here.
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
                ' In this combination only rb15 and rb14 are excluded, the reverse of the rb2017
                ' case, which excludes the top six spacings.
                rb15.Enabled = False
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                ' All three rb2522 combinations show the same fin_2522_T.jpg picture and differ
                ' only in which spacings they allow.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_T.jpg")

            ElseIf rb2522.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then

                ' This branch is for rb2522 with rb0952L or rb0952R, and its enabling rules match
                ' the rb0794 branch exactly.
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
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_T.jpg")

            ElseIf rb2522.Checked = True And (rb0700L.Checked = True Or rb0700R.Checked = True) Then

                ' This branch is for rb2522 with rb0700L or rb0700R. It narrows the range from
                ' both ends: rb50 through rb42 and rb15 and rb14 are turned off, which leaves rb40
                ' down to rb16.
                rb50.Enabled = False
                If rb50.Checked = True Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False
                If rb48.Checked = True Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False
                If rb45.Checked = True Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False
                If rb42.Checked = True Then rb42.Checked = False : FinSpa = 0
                ' Fourteen buttons, rb40 through rb16, remain selectable in this case.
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
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                ' If rb2522 is checked but none of the 0794, 0952 or 0700 companions are, no
                ' branch matches. In that case the picture and every button's Enabled state stay
                ' unchanged.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_T.jpg")

            ElseIf rb2512.Checked = True Then

                ' With rb2512, every spacing button from rb50 to rb14 is disabled and unchecked.
                ' No rb handler in this file can then run, so cmdCalc stays disabled after this
                ' branch.
                rb50.Enabled = False
                If rb50.Checked = True Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False
                If rb48.Checked = True Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False
                If rb45.Checked = True Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False
                If rb42.Checked = True Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False
                If rb40.Checked = True Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False
                If rb38.Checked = True Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False
                If rb36.Checked = True Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False
                If rb32.Checked = True Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False
                If rb30.Checked = True Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False
                If rb28.Checked = True Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False
                If rb25.Checked = True Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False
                If rb23.Checked = True Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False
                If rb21.Checked = True Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False
                If rb20.Checked = True Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False
                If rb19.Checked = True Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False
                If rb18.Checked = True Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False
                If rb17.Checked = True Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False
                If rb16.Checked = True Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                ' This picture is shown even though no spacing can be chosen for this combination.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2512_T.jpg")

            ElseIf rb2525.Checked = True Then

                ' rb2525 also disables and unchecks all twenty spacing buttons, so cmdCalc stays
                ' off just as it does for rb2512.
                rb50.Enabled = False
                If rb50.Checked = True Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False
                If rb48.Checked = True Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False
                If rb45.Checked = True Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False
                If rb42.Checked = True Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False
                If rb40.Checked = True Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False
                If rb38.Checked = True Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False
                If rb36.Checked = True Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False
                If rb32.Checked = True Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False
                If rb30.Checked = True Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False
                If rb28.Checked = True Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False
                If rb25.Checked = True Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False
                If rb23.Checked = True Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False
                If rb21.Checked = True Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False
                If rb20.Checked = True Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False
                If rb19.Checked = True Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False
                If rb18.Checked = True Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False
                If rb17.Checked = True Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False
                If rb16.Checked = True Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                ' The picture file name follows the fin_<selector>_T.jpg pattern used by every
                ' branch in this handler.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_2525_T.jpg")

            ElseIf rb3026.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then

                ' This branch is for rb3026 with rb0952L or rb0952R, and it disables every spacing
                ' button.
                rb50.Enabled = False
                If rb50.Checked = True Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False
                If rb48.Checked = True Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False
                If rb45.Checked = True Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False
                If rb42.Checked = True Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False
                If rb40.Checked = True Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False
                If rb38.Checked = True Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False
                If rb36.Checked = True Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False
                If rb32.Checked = True Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False
                If rb30.Checked = True Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False
                If rb28.Checked = True Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False
                If rb25.Checked = True Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False
                If rb23.Checked = True Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False
                If rb21.Checked = True Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False
                If rb20.Checked = True Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False
                If rb19.Checked = True Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False
                If rb18.Checked = True Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False
                If rb17.Checked = True Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False
                If rb16.Checked = True Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                ' This rb3026 combination shares fin_3026_T.jpg with the rb1200 combination below.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_3026_T.jpg")

            ElseIf rb3026.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then

                ' This branch is for rb3026 with rb1200L or rb1200R. Its rules are identical to
                ' the rb0952 case: no spacing remains selectable.
                rb50.Enabled = False
                If rb50.Checked = True Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False
                If rb48.Checked = True Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False
                If rb45.Checked = True Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False
                If rb42.Checked = True Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False
                If rb40.Checked = True Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False
                If rb38.Checked = True Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False
                If rb36.Checked = True Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False
                If rb32.Checked = True Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False
                If rb30.Checked = True Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False
                If rb28.Checked = True Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False
                If rb25.Checked = True Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False
                If rb23.Checked = True Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False
                If rb21.Checked = True Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False
                If rb20.Checked = True Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False
                If rb19.Checked = True Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False
                If rb18.Checked = True Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False
                If rb17.Checked = True Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False
                If rb16.Checked = True Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                ' Any other companion checked with rb3026 matches no branch, and both the picture
                ' and the button states stay as they were.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_3026_T.jpg")

            ElseIf rb4035.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then

                ' This branch is for rb4035 with rb1200L or rb1200R, and it disables every spacing
                ' button.
                rb50.Enabled = False
                If rb50.Checked = True Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False
                If rb48.Checked = True Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False
                If rb45.Checked = True Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False
                If rb42.Checked = True Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False
                If rb40.Checked = True Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False
                If rb38.Checked = True Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False
                If rb36.Checked = True Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False
                If rb32.Checked = True Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False
                If rb30.Checked = True Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False
                If rb28.Checked = True Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False
                If rb25.Checked = True Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False
                If rb23.Checked = True Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False
                If rb21.Checked = True Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False
                If rb20.Checked = True Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False
                If rb19.Checked = True Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False
                If rb18.Checked = True Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False
                If rb17.Checked = True Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False
                If rb16.Checked = True Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                ' Both rb4035 branches load fin_4035_T.jpg.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_4035_T.jpg")

            ElseIf rb4035.Checked = True And rb1200S.Checked = True Then

                ' This rb4035 branch uses the S companion instead of L or R. Its handling is the
                ' same as the L/R case: all spacings are turned off and unchecked.
                rb50.Enabled = False
                If rb50.Checked = True Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False
                If rb48.Checked = True Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False
                If rb45.Checked = True Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False
                If rb42.Checked = True Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False
                If rb40.Checked = True Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False
                If rb38.Checked = True Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False
                If rb36.Checked = True Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False
                If rb32.Checked = True Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False
                If rb30.Checked = True Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False
                If rb28.Checked = True Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False
                If rb25.Checked = True Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False
                If rb23.Checked = True Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False
                If rb21.Checked = True Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False
                If rb20.Checked = True Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False
                If rb19.Checked = True Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False
                If rb18.Checked = True Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False
                If rb17.Checked = True Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False
                If rb16.Checked = True Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False
                If rb15.Checked = True Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False
                If rb14.Checked = True Then rb14.Checked = False : FinSpa = 0

                ' This is the last case in the chain. When no branch matched, picFinsType keeps
                ' the image captured at the start.
                picFinsType.Image = Image.FromFile(main.Path & "/fin_4035_T.jpg")

            End If

            ' The old image is disposed only when a new object replaced it. In the example above
            ' where no branch matched, picFinsType.Image is still the same reference as
            ' oldFinsImage and is kept. Disposing it would leave the PictureBox drawing a disposed
            ' image. Disposal also releases the file that Image.FromFile keeps open.
            If oldFinsImage IsNot Nothing AndAlso picFinsType.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' The spacing picture is cleared because FinSpa was reset to 0 and no spacing is
            ' chosen any more. It reappears when a spacing button is clicked.
            picFinsSpacing.Image = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Every rb spacing handler follows the same three steps: show finspacing.jpg, store a value in
    ''' FinSpa, and enable cmdCalc. Click fires even when the button was already checked, so
    ''' clicking it again reloads the picture and rewrites the same value.
    ''' </summary>
    Private Sub rb14_Click(sender As Object, e As EventArgs) Handles rb14.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' The stored value is the number in the button's name divided by ten. For rb14, 14 becomes
        ' 1.4. This is the value cmdCalc works with after rbT has reset FinSpa to 0.
        FinSpa = 1.4
        ' This handler can only run when rbT_Click's branch left rb14 enabled, which is only the
        ' rb2017 case.
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb15_Click(sender As Object, e As EventArgs) Handles rb15.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb15 works the same way, 15 becomes 1.5. Like rb14, it is reachable only after the
        ' rb2017 branch, because every other branch disables it.
        FinSpa = 1.5
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb16_Click(sender As Object, e As EventArgs) Handles rb16.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb16 gives 1.6. It is the lowest spacing still allowed in the rb2522 combinations.
        FinSpa = 1.6
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb17_Click(sender As Object, e As EventArgs) Handles rb17.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb17 gives 1.7.
        FinSpa = 1.7
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb18_Click(sender As Object, e As EventArgs) Handles rb18.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb18 gives 1.8.
        FinSpa = 1.8
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb19_Click(sender As Object, e As EventArgs) Handles rb19.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb19 gives 1.9.
        FinSpa = 1.9
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb20_Click(sender As Object, e As EventArgs) Handles rb20.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' 20 divided by ten is stored as the whole number 2.
        FinSpa = 2
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb21_Click(sender As Object, e As EventArgs) Handles rb21.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb21 gives 2.1. There is no rb22 button, so the values jump from 2.1 to 2.3.
        FinSpa = 2.1
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb23_Click(sender As Object, e As EventArgs) Handles rb23.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb23 gives 2.3.
        FinSpa = 2.3
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb25_Click(sender As Object, e As EventArgs) Handles rb25.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb25 gives 2.5.
        FinSpa = 2.5
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb28_Click(sender As Object, e As EventArgs) Handles rb28.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb28 gives 2.8.
        FinSpa = 2.8
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb30_Click(sender As Object, e As EventArgs) Handles rb30.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb30 gives 3.
        FinSpa = 3
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb32_Click(sender As Object, e As EventArgs) Handles rb32.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb32 gives 3.2.
        FinSpa = 3.2
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb36_Click(sender As Object, e As EventArgs) Handles rb36.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb36 gives 3.6. It is the highest spacing the rb2017 branch allows.
        FinSpa = 3.6
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb38_Click(sender As Object, e As EventArgs) Handles rb38.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb38 gives 3.8. rbT_Click disables it for rb2017 and for every later branch except the
        ' rb0794 and rb0952 ones.
        FinSpa = 3.8
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb40_Click(sender As Object, e As EventArgs) Handles rb40.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb40 gives 4. It is the highest spacing the rb0700 branch allows.
        FinSpa = 4
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb42_Click(sender As Object, e As EventArgs) Handles rb42.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb42 gives 4.2.
        FinSpa = 4.2
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb45_Click(sender As Object, e As EventArgs) Handles rb45.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb45 gives 4.5.
        FinSpa = 4.5
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb48_Click(sender As Object, e As EventArgs) Handles rb48.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb48 gives 4.8.
        FinSpa = 4.8
        cmdCalc.Enabled = True

    End Sub

    Private Sub rb50_Click(sender As Object, e As EventArgs) Handles rb50.Click

        picFinsSpacing.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' rb50 gives 5, the largest value any handler here stores. Only the rb0794 and rb0952
        ' branches of rbT_Click leave this button enabled.
        FinSpa = 5
        cmdCalc.Enabled = True

    End Sub


    ''' <summary>
    ''' Every cbNNDim handler follows the same two steps: show finspacing.jpg in picFinsSpacingDim
    ''' and enable cmdCalcDim. Unlike the rb handlers, none of them stores a value or touches FinSpa
    ''' or cmdCalc. They only affect the Dim-side controls and do not depend on rbT.
    ''' </summary>
    Private Sub cb14Dim_Click(sender As Object, e As EventArgs) Handles cb14Dim.Click

        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        ' cmdCalcDim is enabled on every click, whatever the control's checked state is after that
        ' click.
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb15Dim_Click(sender As Object, e As EventArgs) Handles cb15Dim.Click

        ' cb15Dim's handler is identical to cb14Dim's, and nothing records which control was
        ' clicked.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb16Dim_Click(sender As Object, e As EventArgs) Handles cb16Dim.Click

        ' The same picture is loaded again on each click.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb17Dim_Click(sender As Object, e As EventArgs) Handles cb17Dim.Click

        ' cb17Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb18Dim_Click(sender As Object, e As EventArgs) Handles cb18Dim.Click

        ' cb18Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb19Dim_Click(sender As Object, e As EventArgs) Handles cb19Dim.Click

        ' cb19Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb20Dim_Click(sender As Object, e As EventArgs) Handles cb20Dim.Click

        ' cb20Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb21Dim_Click(sender As Object, e As EventArgs) Handles cb21Dim.Click

        ' As with the rb set, there is no control numbered 22, so cb21Dim is followed by cb23Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb23Dim_Click(sender As Object, e As EventArgs) Handles cb23Dim.Click

        ' cb23Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb25Dim_Click(sender As Object, e As EventArgs) Handles cb25Dim.Click

        ' cb25Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb28Dim_Click(sender As Object, e As EventArgs) Handles cb28Dim.Click

        ' cb28Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb30Dim_Click(sender As Object, e As EventArgs) Handles cb30Dim.Click

        ' cb30Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb32Dim_Click(sender As Object, e As EventArgs) Handles cb32Dim.Click

        ' cb32Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    Private Sub cb36Dim_Click(sender As Object, e As EventArgs) Handles cb36Dim.Click

        ' cb36Dim behaves the same as cb14Dim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

    ''' <summary>
    ''' cb38Dim is the highest-numbered Dim control handled in this file. There are no Dim handlers
    ''' matching rb40 through rb50.
    ''' </summary>
    Private Sub cb38Dim_Click(sender As Object, e As EventArgs) Handles cb38Dim.Click

        ' Like the others, this handler only shows the picture and enables cmdCalcDim.
        picFinsSpacingDim.Image = Image.FromFile(main.Path & "/finspacing.jpg")
        cmdCalcDim.Enabled = True

    End Sub

End Class
