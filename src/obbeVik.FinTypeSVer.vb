' Partial form class holding the Click handler for the rbS radio button, which sets Fins to "S"
' and then rebuilds the rest of the selection from the family button (rb2017, rb2522, rb2512,
' rb2525, rb3026 or rb4035) and, for some families, the L/R/S size button that is checked. Each
' matching branch either enables one run of the numbered buttons (rb45 to rb21, or rb32 to rb21)
' or none of them, disables and unchecks every other one, and loads a family-specific JPEG into
' picFinsType from the Path folder. The handler shares Fins, FinSpa, cmdCalc, picFinsType,
' picFinsSpacing and Path with the rest of the class. When it finishes, FinSpa is 0, cmdCalc is
' disabled and the spacing picture is empty, so any earlier numbered selection is discarded.
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click fires even when the user clicks rbS while it is already checked, so the whole
    ''' reconfiguration, including the image reload, runs again on every click.
    ''' </summary>
    Private Sub rbS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbS.Click
        ' The Checked test keeps the handler from doing anything unless rbS is actually selected
        ' after the click.
        If rbS.Checked = True Then
            ' The current image is kept so it can be disposed after the new one is loaded.
            ' Image.FromFile keeps its source file open until the image is disposed, so replacing
            ' it without disposing would leave the old file handle and bitmap alive.
            Dim oldFinsImage As Image = picFinsType.Image
            Fins = "S"
            ' FinSpa is reset before any branch runs, so it is 0 even when no numbered button was
            ' checked or no branch matches.
            FinSpa = 0
            ' The calculate button is turned off here and nothing in this handler turns it back
            ' on, so a new numbered choice is needed after every type change.
            cmdCalc.Enabled = False
            ' The branches are tested in order and the first match wins. Each rb2522, rb3026 and
            ' rb4035 branch also needs a matching size button, so those families can fall through
            ' every test and leave the buttons and picture as they were.
            If rb2017.Checked = True Then
                ' Each line always disables its button, but the part after Then runs only if that
                ' button was checked. A VB single-line If treats every colon-separated statement
                ' after Then as conditional, so the uncheck and the FinSpa reset happen only for a
                ' selected button. The 2017 family enables none of the twenty numbered buttons.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False : If rb32.Checked Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False : If rb30.Checked Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False : If rb28.Checked Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False : If rb25.Checked Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False : If rb23.Checked Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False : If rb21.Checked Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' Path is joined with a forward slash. FromFile throws if the file is missing, and
                ' then the lines after the If block are skipped for this click.
                picFinsType.Image = Image.FromFile(Path & "/fin_2017_S.jpg")
            ElseIf rb2522.Checked = True And (rb0794L.Checked = True Or rb0794R.Checked = True) Then
                ' rb2522 with rb0794L or rb0794R: rb50 and rb48 are disabled, rb45 through rb21
                ' (eleven buttons) stay selectable, and rb20 through rb14 are disabled.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                ' The enabled buttons are not unchecked, so a choice among rb45 to rb21 stays
                ' checked. FinSpa was still zeroed at the top of the handler, though.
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
                ' From rb20 down, every button is disabled in this branch, so a checked rb18, for
                ' example, is cleared here.
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' The 0794, 0952 and 0700 variants of rb2522 all show the same fin_2522_S.jpg and
                ' differ only in which numbered buttons they enable.
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_S.jpg")
            ElseIf rb2522.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                ' Only this block of six buttons is enabled for 2522/0952, and the same block is
                ' used for rb2525.
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' The same picture as the other rb2522 variants is loaded, so the old image is
                ' still replaced and disposed even though the content looks identical.
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_S.jpg")
            ElseIf rb2522.Checked = True And (rb0700L.Checked = True Or rb0700R.Checked = True) Then
                ' rb2522 with rb0700L or rb0700R gets exactly the same enabled range as the 0794
                ' case: rb45 to rb21.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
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
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                picFinsType.Image = Image.FromFile(Path & "/fin_2522_S.jpg")
            ElseIf rb2512.Checked = True Then
                ' The rb2512 family does not look at any size button, and all twenty numbered
                ' buttons are disabled and unchecked.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False : If rb32.Checked Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False : If rb30.Checked Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False : If rb28.Checked Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False : If rb25.Checked Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False : If rb23.Checked Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False : If rb21.Checked Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' The rb2512 family has its own picture.
                picFinsType.Image = Image.FromFile(Path & "/fin_2512_S.jpg")
            ElseIf rb2525.Checked = True Then
                ' The rb2525 family also ignores the size buttons and enables the same rb32 to
                ' rb21 block as 2522/0952.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                ' rb32 to rb21 are the only buttons enabled for rb2525, and any of them that was
                ' checked keeps its check.
                rb32.Enabled = True
                rb30.Enabled = True
                rb28.Enabled = True
                rb25.Enabled = True
                rb23.Enabled = True
                rb21.Enabled = True
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' The rb2525 family loads fin_2525_S.jpg.
                picFinsType.Image = Image.FromFile(Path & "/fin_2525_S.jpg")
            ElseIf rb3026.Checked = True And (rb0952L.Checked = True Or rb0952R.Checked = True) Then
                ' rb3026 with rb0952L or rb0952R disables every numbered button.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False : If rb32.Checked Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False : If rb30.Checked Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False : If rb28.Checked Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False : If rb25.Checked Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False : If rb23.Checked Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False : If rb21.Checked Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' Both rb3026 branches load the same fin_3026_S.jpg, so the size button has no
                ' visible effect for this family under rbS.
                picFinsType.Image = Image.FromFile(Path & "/fin_3026_S.jpg")
            ElseIf rb3026.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then
                ' rb3026 with rb1200L or rb1200R also disables all twenty buttons. rb3026 with any
                ' other size button matches no branch.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False : If rb32.Checked Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False : If rb30.Checked Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False : If rb28.Checked Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False : If rb25.Checked Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False : If rb23.Checked Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False : If rb21.Checked Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' This branch loads the same image file as the rb3026/0952 branch above.
                picFinsType.Image = Image.FromFile(Path & "/fin_3026_S.jpg")
            ElseIf rb4035.Checked = True And (rb1200L.Checked = True Or rb1200R.Checked = True) Then
                ' rb4035 with rb1200L or rb1200R disables all numbered buttons.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False : If rb32.Checked Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False : If rb30.Checked Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False : If rb28.Checked Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False : If rb25.Checked Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False : If rb23.Checked Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False : If rb21.Checked Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' Both rb4035 branches load fin_4035_S.jpg.
                picFinsType.Image = Image.FromFile(Path & "/fin_4035_S.jpg")
            ElseIf rb4035.Checked = True And rb1200S.Checked = True Then
                ' rb4035 with rb1200S is the only branch that tests an S size button, and it
                ' disables everything just as the L/R case does.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                rb32.Enabled = False : If rb32.Checked Then rb32.Checked = False : FinSpa = 0
                rb30.Enabled = False : If rb30.Checked Then rb30.Checked = False : FinSpa = 0
                rb28.Enabled = False : If rb28.Checked Then rb28.Checked = False : FinSpa = 0
                rb25.Enabled = False : If rb25.Checked Then rb25.Checked = False : FinSpa = 0
                rb23.Enabled = False : If rb23.Checked Then rb23.Checked = False : FinSpa = 0
                rb21.Enabled = False : If rb21.Checked Then rb21.Checked = False : FinSpa = 0
                rb20.Enabled = False : If rb20.Checked Then rb20.Checked = False : FinSpa = 0
                rb19.Enabled = False : If rb19.Checked Then rb19.Checked = False : FinSpa = 0
                rb18.Enabled = False : If rb18.Checked Then rb18.Checked = False : FinSpa = 0
                rb17.Enabled = False : If rb17.Checked Then rb17.Checked = False : FinSpa = 0
                rb16.Enabled = False : If rb16.Checked Then rb16.Checked = False : FinSpa = 0
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' This is the last branch. With rb4035 and any size button other than rb1200L,
                ' rb1200R or rb1200S, no branch runs and picFinsType keeps its previous image.
                picFinsType.Image = Image.FromFile(Path & "/fin_4035_S.jpg")
            End If
            ' The old image is disposed only if a branch actually swapped in a new one. When no
            ' branch matched, picFinsType.Image is still the same object, and disposing it would
            ' leave the picture box showing a disposed image. A Nothing old image needs no
            ' cleanup.
            If oldFinsImage IsNot Nothing AndAlso picFinsType.Image IsNot oldFinsImage Then oldFinsImage.Dispose()
            ' The spacing picture is always cleared, even when no branch matched, because FinSpa
            ' was reset to 0 above and no numbered choice is active any more.
            picFinsSpacing.Image = Nothing
        End If
    End Sub
End Class
