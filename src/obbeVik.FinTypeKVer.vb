' Handles a click on the K fin-type radio button. It records K as the fin type, zeroes the chosen
' spacing and disables the calculate button. It then decides which spacing radio buttons, rb50
' down to rb14, stay selectable, using the first size and variant combination that matches. It
' also reloads the fin preview from a JPEG under main.Path for that size. Spacing buttons that
' become disabled are also unchecked, the old preview image is disposed once replaced, and the
' spacing preview is cleared, so every K click starts the spacing state from zero.
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

#Region " Shared  Variable "
#End Region

    ''' <summary>
    ''' All work sits inside the rbK.Checked test, so a click that leaves rbK unchecked changes
    ''' nothing. When it is checked, the result comes from one pass through an ordered If/ElseIf
    ''' chain over the size and variant buttons, followed by shared cleanup of the two pictures.
    ''' </summary>
    Private Sub rbK_Click(sender As Object, e As System.EventArgs) Handles rbK.Click
        If rbK.Checked Then
            ' FinSpa is zeroed and cmdCalc disabled on every K click, whichever branch follows, so
            ' a spacing chosen under another fin type or size cannot carry into a calculation.
            ' Nothing in this handler enables cmdCalc again.
            Fins = "K" : FinSpa = 0 : Me.cmdCalc.Enabled = False
            ' Keep a reference to the current preview before any branch replaces it, so it can be
            ' disposed at the end; reading it after the assignment would give the new image
            ' instead.
            Dim oldFinsImage As Image = Me.picFinsType.Image
            ' Branches are tested in order and only the first match applies. For the 2017 size,
            ' spacings 50 through 36 are disabled, and 32 through 14 are enabled, which is 13
            ' choices in all.
            If rb2017.Checked Then
                ' In a single-line If, every statement after Then belongs to the If. So a button
                ' is unchecked, and FinSpa re-zeroed, only when that button was checked; an
                ' unchecked button is just disabled.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
                rb42.Enabled = False : If rb42.Checked Then rb42.Checked = False : FinSpa = 0
                rb40.Enabled = False : If rb40.Checked Then rb40.Checked = False : FinSpa = 0
                rb38.Enabled = False : If rb38.Checked Then rb38.Checked = False : FinSpa = 0
                rb36.Enabled = False : If rb36.Checked Then rb36.Checked = False : FinSpa = 0
                ' Enabling a button leaves its checked state as it was. A spacing that was checked
                ' and is still allowed therefore stays checked, even though FinSpa was zeroed
                ' above.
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
                ' Image.FromFile keeps the JPEG file open until the image is disposed, and it
                ' throws if the file is missing. In that case the handler stops here, and the
                ' disposal and clearing at its end do not run.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_2017_K.jpg")
            ElseIf rb2522.Checked And (rb0794L.Checked Or rb0794R.Checked) Then
                ' 2522 with the 0794 variant, left or right, gives the widest K range: 45 through
                ' 16, which is 16 choices. Spacings 50 and 48 are disabled at the top, and 15 and
                ' 14 at the bottom.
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
                rb20.Enabled = True
                rb19.Enabled = True
                rb18.Enabled = True
                rb17.Enabled = True
                rb16.Enabled = True
                ' The bottom two spacings are disabled for every 2522 variant, unlike the 2017
                ' branch where they stay available.
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' All three 2522 variants load the same fin_2522_K.jpg; only the set of allowed
                ' spacings differs between them.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_K.jpg")
            ElseIf rb2522.Checked And (rb0952L.Checked Or rb0952R.Checked) Then
                ' 2522 with 0952 matches the 0794 case except that 45 is also disabled, leaving 42
                ' through 16, which is 15 choices.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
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
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_K.jpg")
            ElseIf rb2522.Checked And (rb0700L.Checked Or rb0700R.Checked) Then
                ' 2522 with 0700 allows the same 15 spacings as 0952. If rb2522 is checked with
                ' none of these three variants, no later condition tests rb2522. Unless another
                ' size button is also checked, no branch runs, and the enabled states and the
                ' preview stay as they were.
                rb50.Enabled = False : If rb50.Checked Then rb50.Checked = False : FinSpa = 0
                rb48.Enabled = False : If rb48.Checked Then rb48.Checked = False : FinSpa = 0
                rb45.Enabled = False : If rb45.Checked Then rb45.Checked = False : FinSpa = 0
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
                ' As in the other 2522 branches, a checked 15 or 14 is unchecked here, so a
                ' spacing chosen under the 2017 size does not survive a switch to 2522.
                rb15.Enabled = False : If rb15.Checked Then rb15.Checked = False : FinSpa = 0
                rb14.Enabled = False : If rb14.Checked Then rb14.Checked = False : FinSpa = 0
                ' Same image as the other 2522 variants, so switching among them only changes
                ' which spacings are selectable.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_2522_K.jpg")
            ElseIf rb2512.Checked Then
                ' 2512 is matched without any variant test. Every spacing from 50 to 14 is
                ' disabled and unchecked, so none can be selected while K is the fin type with
                ' this size. The same holds for the 2525, 3026 and 4035 branches below.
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
                ' With all spacings disabled, this branch differs from the 2525 branch only in the
                ' preview file it loads.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_2512_K.jpg")
            ElseIf rb2525.Checked Then
                ' 2525, like 2512, is accepted with any variant and disables every spacing.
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
                ' Each size that disables all spacings still gets its own preview, except that the
                ' two 3026 variants share one file and the two 4035 variants share another.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_2525_K.jpg")
            ElseIf rb3026.Checked And (rb0952L.Checked Or rb0952R.Checked) Then
                ' 3026 is matched only with 0952 or 1200, left or right. Any other variant
                ' combined with 3026 makes no branch run.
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
                ' Both 3026 variants load fin_3026_K.jpg and disable the same full set of
                ' spacings, so their two branches have the same effect.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_3026_K.jpg")
            ElseIf rb3026.Checked And (rb1200L.Checked Or rb1200R.Checked) Then
                ' 3026 with 1200 left or right is handled exactly like 3026 with 0952.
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
                ' Same preview as the 0952 case for 3026.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_3026_K.jpg")
            ElseIf rb4035.Checked And (rb1200L.Checked Or rb1200R.Checked) Then
                ' 4035 with 1200 left or right. The next branch covers 1200S. Both disable every
                ' spacing and load fin_4035_K.jpg, so they differ only in which variant button
                ' they accept.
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
                ' Same file as the 1200S branch below.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_4035_K.jpg")
            ElseIf rb4035.Checked And rb1200S.Checked Then
                ' 1200S is tested only together with 4035. With any other size it matches no
                ' branch, and the preview and spacing buttons are left unchanged.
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
                ' Last branch of the chain. No Else follows, so an unmatched combination leaves
                ' the preview and the enabled states untouched, while the FinSpa reset and the
                ' disabled cmdCalc from the top still apply.
                Me.picFinsType.Image = Image.FromFile(main.Path & "/fin_4035_K.jpg")
            End If
            ' The old preview is disposed only when a branch assigned a new image. If no branch
            ' matched, the old and current images are the same object, and disposing it would
            ' leave the picture box showing a disposed image. The Nothing check covers the first
            ' load, when the box had no image.
            If oldFinsImage IsNot Nothing AndAlso oldFinsImage IsNot Me.picFinsType.Image Then oldFinsImage.Dispose()
            ' The spacing preview is cleared on every K click, whichever branch ran, in step with
            ' FinSpa being zeroed above. The image object it held is only dropped from the box
            ' here, not disposed.
            Me.picFinsSpacing.Image = Nothing
        End If
    End Sub

End Class
