Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

#Region "Tubes"

#Region "0.500"
    ''' <summary>
    ''' Dimensioning copy of the 0.500 tube choice. The main-form handler below must set the same
    ''' tube code and enable the same geometries, so change both together.
    ''' </summary>
    Private Sub rb0500RDim_Click(sender As Object, e As EventArgs) Handles rb0500RDim.Click
        ' Click also fires when the button is already selected and is clicked again. That still
        ' runs the full reset below, discarding any geometry, fins and spacing chosen since.
        If rb0500RDim.Checked Then
            ' Later steps read this code as the selected tube. R buttons store it with an "R"
            ' suffix and L buttons without one, so 0.794 L gives "08" and 0.794 R gives "08R".
            TubeDim = "05R"

            ' The geometry, fins and spacing were picked for the previous tube and may not be
            ' offered for this one, so they are cleared rather than carried over.
            GeometryDim = ""
            ' FinsDim is emptied in the same step as GeometryDim, so after this block only TubeDim
            ' of the four dimensioning selection variables holds a chosen value.
            FinsDim = ""
            ' A spacing of 0.0 marks that no fin spacing is chosen.
            FinSpaDim = 0.0
            ' The calculate button stays off after a tube change, and this handler never turns it
            ' back on.
            cmdCalcDim.Enabled = False

            ' Only the 2017 geometry is offered with this tube. Every geometry button is set
            ' explicitly to True or False, so nothing enabled for the previous tube survives.
            rb2017Dim.Enabled = True
            ' 2512 is off for this tube; among the tube handlers in this file only the 0.952 ones
            ' enable it.
            rb2512Dim.Enabled = False
            ' 2522 stays off here, though the 0.700, 0.794 and 0.952 handlers all enable it.
            rb2522Dim.Enabled = False
            ' 2525, like 2512, is enabled only by the 0.952 handlers.
            rb2525Dim.Enabled = False
            ' 3026 is the geometry shared by the 0.952 and 1.200 tubes, so it is off for 0.500.
            rb3026Dim.Enabled = False
            ' 4035 is enabled only by the 1.200 handlers. With it off, rb2017Dim is the single
            ' geometry button left on, and no other tube handler in this file enables 2017.
            rb4035Dim.Enabled = False
            ' Fin types follow the geometry, which was just cleared, so all of them are disabled.
            rbADim.Enabled = False
            ' The eight fin type buttons are A, C, G, I, K, P, S and T. Every handler in this file
            ' sets all eight to False, and none of them enables any.
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
            ' Dimensioning spacing uses check boxes, so several can be ticked at once, while the
            ' main form uses radio buttons. Setting Enabled to False leaves a box's Checked state
            ' unchanged.
            cb50Dim.Enabled = False
            ' There are twenty spacing boxes, running from 50 down to 14. They carry the same
            ' values as the main-form radio buttons rb50 to rb14, and every tube handler disables
            ' the whole set.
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
            ' cb14Dim is the smallest value in the range and the last box switched off before the
            ' pictures change.
            cb14Dim.Enabled = False

            ' Image.FromFile throws if this file is not in the main.Path folder. The picture boxes
            ' and tooltips below then stay as they were, although the variables above are already
            ' cleared and the calculate button is off.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_0500R.jpg")
            ' The pattern, fin type and spacing pictures are emptied to match the cleared
            ' selections.
            picGeomPatternDim.Image = Nothing
            ' The fin type and spacing boxes are set to Nothing even when they already show no
            ' image. Assigning Nothing to an empty picture box is allowed and just leaves it
            ' blank.
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ' Runs only after every control and picture above has its new state.
            ToolTipDim_Reset()
        End If

    End Sub

    ''' <summary>
    ''' Main-form version of the 0.500 choice. It writes Tube, Geometry, Fins and FinSpa instead of
    ''' the Dim variables and touches only main-form controls.
    ''' </summary>
    Private Sub rb0500R_Click(sender As Object, e As EventArgs) Handles rb0500R.Click
        ' RadioButton sets Checked before it raises Click, so this test is True both for a new
        ' choice and for a repeated click on the selected button.
        If rb0500R.Checked Then
            ' Tube gets the same code as TubeDim in the dimensioning handler. These handlers never
            ' write the other side's variables, so a tube picked on one side does not change the
            ' other.
            Tube = "05R"

            ' Geometry, Fins and FinSpa are reset in the same order and to the same values as
            ' GeometryDim, FinsDim and FinSpaDim.
            Geometry = ""
            Fins = ""
            FinSpa = 0.0
            ' cmdCalc is switched off on every main-form tube change, just as cmdCalcDim is on the
            ' dimensioning side.
            cmdCalc.Enabled = False

            ' Same geometry set as the dimensioning handler: 2017 only.
            rb2017.Enabled = True
            ' The other five main-form geometry buttons are turned off, mirroring rb2512Dim
            ' through rb4035Dim exactly.
            rb2512.Enabled = False
            rb2522.Enabled = False
            rb2525.Enabled = False
            rb3026.Enabled = False
            rb4035.Enabled = False
            ' The main-form fin type buttons have no Dim suffix. All eight are disabled, as on the
            ' dimensioning side.
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            ' These are radio buttons, so only one of them in a shared container can be checked.
            ' Setting Enabled to False does not clear that one's Checked state.
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False

            ' Same picture file as the dimensioning handler, read from disk again on each click.
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_0500R.jpg")
            ' The pattern, fin and spacing pictures are emptied so they match the cleared
            ' Geometry, Fins and FinSpa.
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            ' ToolTip_Reset is the main-form counterpart of ToolTipDim_Reset. Each handler calls
            ' only the one for its own side, and always as its last step.
            ToolTip_Reset()
        End If
    End Sub
#End Region

#Region "0.700"
    ''' <summary>
    ''' Dimensioning 0.700 L stores "07" with no suffix and enables only 2522, the same set as
    ''' rb0700L_Click. Change both together.
    ''' </summary>
    Private Sub rb0700LDim_Click(sender As Object, e As EventArgs) Handles rb0700LDim.Click
        If rb0700LDim.Checked Then
            ' Codes are two digits plus an optional R: 0.500 R gives "05R", 0.700 L "07", 0.952 L
            ' "10" and 1.200 L "12".
            TubeDim = "07"

            ' The old geometry is never compared with the new tube's set. It is dropped outright,
            ' and one of the buttons enabled below has to be picked again.
            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0.0
            cmdCalcDim.Enabled = False

            ' 2017 belongs only to the 0.500 tube and is switched off here.
            rb2017Dim.Enabled = False
            rb2512Dim.Enabled = False
            ' rb2522Dim is the only geometry button left enabled for 0.700 L.
            rb2522Dim.Enabled = True
            rb2525Dim.Enabled = False
            rb3026Dim.Enabled = False
            rb4035Dim.Enabled = False
            ' The fin types are disabled again here even if the previous tube had already disabled
            ' them, so the result does not depend on which tube came before.
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
            ' All twenty spacing boxes are disabled. Any that are ticked keep their tick.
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

            ' This loads tube_0700L.jpg from main.Path. Apart from the stored code and this file
            ' name, the L and R handlers of one size do the same work.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_0700L.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ' ToolTipDim_Reset is called last, after the tube picture has loaded and the other
            ' three pictures are cleared.
            ToolTipDim_Reset()
        End If
    End Sub
    ''' <summary>
    ''' 0.700 L tube on the main form stores the code "07" with no suffix.
    ''' </summary>
    Private Sub rb0700L_Click(sender As Object, e As EventArgs) Handles rb0700L.Click
        ' The block runs only while rb0700L is checked, which is always true once its Click has
        ' been raised.
        If rb0700L.Checked Then
            ' Same code as the dimensioning L handler. The missing R suffix is what marks the L
            ' variant.
            Tube = "07"

            Geometry = ""
            Fins = ""
            FinSpa = 0.0
            cmdCalc.Enabled = False

            ' Switching from 0.952 L to this tube traces as follows: rb2512, rb2525 and rb3026 go
            ' from True to False, rb2522 stays True, and rb2017 and rb4035 stay False.
            rb2017.Enabled = False
            rb2512.Enabled = False
            ' The 0.700 tubes offer only the 2522 geometry, and so do the 0.794 tubes.
            rb2522.Enabled = True
            rb2525.Enabled = False
            rb3026.Enabled = False
            rb4035.Enabled = False
            ' The fin type buttons go off because Geometry was just emptied.
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            ' The twenty main-form spacing buttons match the twenty dimensioning check boxes value
            ' for value, and all are disabled.
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False

            ' The main form loads the same tube_0700L.jpg as the dimensioning handler, into
            ' picGeomTube instead of picGeomTubeDim.
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_0700L.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            ' ToolTip_Reset runs after the pictures are updated, as in every main-form handler
            ' here.
            ToolTip_Reset()
        End If
    End Sub

    ''' <summary>
    ''' Dimensioning 0.700 R stores "07R" and offers the same single geometry as the L variant. Only
    ''' the code and the picture file differ.
    ''' </summary>
    Private Sub rb0700RDim_Click(sender As Object, e As EventArgs) Handles rb0700RDim.Click
        If rb0700RDim.Checked Then
            ' The R suffix is appended to the same "07" digits that the L handler stores.
            TubeDim = "07R"

            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0.0
            cmdCalcDim.Enabled = False

            rb2017Dim.Enabled = False
            rb2512Dim.Enabled = False
            ' As with 0.700 L, 2522 is the only geometry enabled.
            rb2522Dim.Enabled = True
            rb2525Dim.Enabled = False
            rb3026Dim.Enabled = False
            rb4035Dim.Enabled = False
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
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

            ' The R variant loads tube_0700R.jpg; every other step matches rb0700LDim_Click.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_0700R.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ToolTipDim_Reset()
        End If
    End Sub
    ''' <summary>
    ''' The R variant stores "07R". Its geometry set matches the L button, and only the code and the
    ''' picture differ.
    ''' </summary>
    Private Sub rb0700R_Click(sender As Object, e As EventArgs) Handles rb0700R.Click
        ' Main-form 0.700 R. It writes only main-form variables and controls.
        If rb0700R.Checked Then
            ' "07R" matches TubeDim in rb0700RDim_Click.
            Tube = "07R"

            Geometry = ""
            Fins = ""
            FinSpa = 0.0
            cmdCalc.Enabled = False

            rb2017.Enabled = False
            rb2512.Enabled = False
            ' A single enabled geometry, 2522, is the same set as rb0700RDim_Click.
            rb2522.Enabled = True
            rb2525.Enabled = False
            rb3026.Enabled = False
            rb4035.Enabled = False
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False

            ' Only this file name and the Tube code set this handler apart from rb0700L_Click.
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_0700R.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            ToolTip_Reset()
        End If
    End Sub
#End Region

#Region "0.794"
    ''' <summary>
    ''' 0.794 L for dimensioning stores "08". Its geometry set, 2522 only, must match the main-form
    ''' button.
    ''' </summary>
    Private Sub rb0794LDim_Click(sender As Object, e As EventArgs) Handles rb0794LDim.Click
        ' Like every handler here, the reset runs only while this button reports Checked.
        If rb0794LDim.Checked Then
            ' The code digits are not the first two digits of the size: 0.794 gives "08" and 0.952
            ' gives "10".
            TubeDim = "08"

            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0.0
            cmdCalcDim.Enabled = False

            rb2017Dim.Enabled = False
            rb2512Dim.Enabled = False
            ' 2522 is the only geometry enabled. The 0.700 and 0.794 tubes therefore give the same
            ' geometry choice and differ only in code and picture.
            rb2522Dim.Enabled = True
            rb2525Dim.Enabled = False
            rb3026Dim.Enabled = False
            rb4035Dim.Enabled = False
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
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

            ' Loads tube_0794L.jpg. Image.FromFile reads the file from disk on every click.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_0794L.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ' Called after all Dim controls are set, matching the order in the other dimensioning
            ' handlers.
            ToolTipDim_Reset()
        End If
    End Sub

    ''' <summary>
    ''' Main-form 0.794 L, code "08", with the same single geometry as its dimensioning counterpart.
    ''' </summary>
    Private Sub rb0794L_Click(sender As Object, e As EventArgs) Handles rb0794L.Click
        ' Main-form 0.794 L writes Tube, Geometry, Fins and FinSpa, never the Dim variables.
        If rb0794L.Checked Then
            ' The main-form code "08" is identical to TubeDim in rb0794LDim_Click.
            Tube = "08"

            Geometry = ""
            Fins = ""
            FinSpa = 0.0
            cmdCalc.Enabled = False

            rb2017.Enabled = False
            rb2512.Enabled = False
            ' This leaves rb2522 as the only enabled main-form geometry.
            rb2522.Enabled = True
            rb2525.Enabled = False
            rb3026.Enabled = False
            rb4035.Enabled = False
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False

            ' Same picture file as the dimensioning L handler, shown in the main-form picture box.
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_0794L.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            ' ToolTip_Reset runs after all main-form controls have their new state.
            ToolTip_Reset()
        End If
    End Sub
    ''' <summary>
    ''' 0.794 R stores "08R" and offers the same geometry set as the L variant.
    ''' </summary>
    Private Sub rb0794RDim_Click(sender As Object, e As EventArgs) Handles rb0794RDim.Click
        ' Dimensioning 0.794 R differs from rb0794LDim_Click only in the "08R" code and the
        ' tube_0794R.jpg picture.
        If rb0794RDim.Checked Then
            ' R suffix on the same "08" digits that the L variant stores.
            TubeDim = "08R"

            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0.0
            cmdCalcDim.Enabled = False

            rb2017Dim.Enabled = False
            rb2512Dim.Enabled = False
            ' A single geometry, 2522, as for the L variant.
            rb2522Dim.Enabled = True
            rb2525Dim.Enabled = False
            rb3026Dim.Enabled = False
            rb4035Dim.Enabled = False
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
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

            ' Picture for the R variant of the 0.794 tube.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_0794R.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ' Last step, as in every dimensioning handler in this file.
            ToolTipDim_Reset()
        End If

    End Sub

    ''' <summary>
    ''' Main-form 0.794 R, code "08R". Keep its enabled geometries identical to the dimensioning
    ''' handler.
    ''' </summary>
    Private Sub rb0794R_Click(sender As Object, e As EventArgs) Handles rb0794R.Click
        ' Main-form 0.794 R. Its steps run in the same order as rb0794RDim_Click.
        If rb0794R.Checked Then
            ' Same "08R" code as the dimensioning R handler.
            Tube = "08R"

            Geometry = ""
            Fins = ""
            FinSpa = 0.0
            cmdCalc.Enabled = False

            rb2017.Enabled = False
            rb2512.Enabled = False
            ' Only 2522 stays enabled here, matching rb0794RDim_Click.
            rb2522.Enabled = True
            rb2525.Enabled = False
            rb3026.Enabled = False
            rb4035.Enabled = False
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False

            ' Loads tube_0794R.jpg into the main-form tube picture.
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_0794R.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            ' The main-form tooltip reset comes after the pictures.
            ToolTip_Reset()
        End If

    End Sub
#End Region

#Region "0.952"
    ''' <summary>
    ''' The 0.952 tubes offer four geometries, 2512, 2522, 2525 and 3026, while 2017 and 4035 stay
    ''' off.
    ''' </summary>
    Private Sub rb0952LDim_Click(sender As Object, e As EventArgs) Handles rb0952LDim.Click
        ' The 0.952 handlers run the same reset as the smaller tubes, but they leave four geometry
        ' buttons enabled instead of one.
        If rb0952LDim.Checked Then
            ' 0.952 L stores "10", so the code digits rise past the "08" used for 0.794.
            TubeDim = "10"

            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0.0
            cmdCalcDim.Enabled = False

            ' 2017 stays reserved for the 0.500 tube.
            rb2017Dim.Enabled = False
            ' Taken over all tubes, 2522 is enabled for 0.700, 0.794 and 0.952. 3026 is enabled
            ' for 0.952 and 1.200. 2017, 4035, 2512 and 2525 are each enabled for one size only:
            ' 0.500, 1.200, 0.952 and 0.952.
            rb2512Dim.Enabled = True
            rb2522Dim.Enabled = True
            rb2525Dim.Enabled = True
            rb3026Dim.Enabled = True
            ' 4035 is enabled only for the 1.200 tubes.
            rb4035Dim.Enabled = False
            ' Even with four geometries available, all fin types stay off until GeometryDim is set
            ' again.
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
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

            ' Loads tube_0952L.jpg from main.Path.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_0952L.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ' Runs once all four enabled geometry buttons and the cleared pictures are in place.
            ToolTipDim_Reset()
        End If
    End Sub

    ''' <summary>
    ''' Main-form 0.952 L, code "10". Keep its four enabled geometries identical to the dimensioning
    ''' handler.
    ''' </summary>
    Private Sub rb0952L_Click(sender As Object, e As EventArgs) Handles rb0952L.Click
        ' Main-form counterpart of rb0952LDim_Click, working on Tube and the main-form controls.
        If rb0952L.Checked Then
            ' "10" matches TubeDim in the dimensioning L handler.
            Tube = "10"

            Geometry = ""
            Fins = ""
            FinSpa = 0.0
            cmdCalc.Enabled = False

            rb2017.Enabled = False
            ' 2512, 2522, 2525 and 3026 are enabled, the same four as the dimensioning side.
            rb2512.Enabled = True
            rb2522.Enabled = True
            rb2525.Enabled = True
            rb3026.Enabled = True
            rb4035.Enabled = False
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False

            ' Same picture as the dimensioning 0.952 L handler.
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_0952L.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            ToolTip_Reset()
        End If
    End Sub

    ''' <summary>
    ''' 0.952 R stores "10R" and offers the same four geometries as the L variant.
    ''' </summary>
    Private Sub rb0952RDim_Click(sender As Object, e As EventArgs) Handles rb0952RDim.Click
        ' Dimensioning 0.952 R, code "10R".
        If rb0952RDim.Checked Then
            ' R suffix on the "10" digits.
            TubeDim = "10R"

            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0.0
            cmdCalcDim.Enabled = False

            rb2017Dim.Enabled = False
            ' Same four geometries as rb0952LDim_Click.
            rb2512Dim.Enabled = True
            rb2522Dim.Enabled = True
            rb2525Dim.Enabled = True
            rb3026Dim.Enabled = True
            rb4035Dim.Enabled = False
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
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

            ' The R picture differs from the L one only by the letter in the file name.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_0952R.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ToolTipDim_Reset()
        End If
    End Sub
    ''' <summary>
    ''' Main-form 0.952 R, code "10R", with the same geometry set as its dimensioning counterpart.
    ''' </summary>
    Private Sub rb0952R_Click(sender As Object, e As EventArgs) Handles rb0952R.Click
        ' Main-form 0.952 R.
        If rb0952R.Checked Then
            ' "10R" matches TubeDim in rb0952RDim_Click.
            Tube = "10R"

            Geometry = ""
            Fins = ""
            FinSpa = 0.0
            cmdCalc.Enabled = False

            rb2017.Enabled = False
            ' Four geometries, identical to the dimensioning R handler.
            rb2512.Enabled = True
            rb2522.Enabled = True
            rb2525.Enabled = True
            rb3026.Enabled = True
            rb4035.Enabled = False
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False

            ' Loads tube_0952R.jpg into picGeomTube.
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_0952R.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            ' Main-form tooltip reset, called last.
            ToolTip_Reset()
        End If

    End Sub
#End Region

#Region "1.200"
    ''' <summary>
    ''' The 1.200 tubes offer only 3026 and 4035, with code "12" for L. 3026 is the only geometry
    ''' they share with the 0.952 tubes.
    ''' </summary>
    Private Sub rb1200Ldim_Click(sender As Object, e As EventArgs) Handles rb1200LDim.Click
        ' Same reset as the other dimensioning handlers, with 3026 and 4035 as the enabled
        ' geometries.
        If rb1200LDim.Checked Then
            ' 1.200 L stores "12" with no suffix.
            TubeDim = "12"

            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0.0
            cmdCalcDim.Enabled = False

            ' The four smaller-tube geometries are switched off. Coming from 0.952 L, this turns
            ' rb2512Dim, rb2522Dim and rb2525Dim from True to False, and rb3026Dim stays True.
            rb2017Dim.Enabled = False
            rb2512Dim.Enabled = False
            rb2522Dim.Enabled = False
            rb2525Dim.Enabled = False
            rb3026Dim.Enabled = True
            ' 4035 is enabled by no other tube handler in this file.
            rb4035Dim.Enabled = True
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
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

            ' Loads tube_1200L.jpg.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_1200L.jpg")
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ' Called after the pictures, as in the other dimensioning handlers.
            ToolTipDim_Reset()
        End If
    End Sub

    ''' <summary>
    ''' Main-form 1.200 L, code "12". Keep its two enabled geometries identical to the dimensioning
    ''' handler.
    ''' </summary>
    Private Sub rb1200L_Click(sender As Object, e As EventArgs) Handles rb1200L.Click
        ' Main-form 1.200 L. It writes only Tube, Geometry, Fins, FinSpa and main-form controls.
        If rb1200L.Checked Then
            ' "12" matches TubeDim in rb1200Ldim_Click.
            Tube = "12"

            Geometry = ""
            Fins = ""
            FinSpa = 0.0
            cmdCalc.Enabled = False

            rb2017.Enabled = False
            rb2512.Enabled = False
            rb2522.Enabled = False
            rb2525.Enabled = False
            ' With 3026 and 4035 enabled, the main form offers the same two geometries as the
            ' dimensioning side.
            rb3026.Enabled = True
            rb4035.Enabled = True
            rbA.Enabled = False
            rbC.Enabled = False
            rbG.Enabled = False
            rbI.Enabled = False
            rbK.Enabled = False
            rbP.Enabled = False
            rbS.Enabled = False
            rbT.Enabled = False
            rb50.Enabled = False
            rb48.Enabled = False
            rb45.Enabled = False
            rb42.Enabled = False
            rb40.Enabled = False
            rb38.Enabled = False
            rb36.Enabled = False
            rb32.Enabled = False
            rb30.Enabled = False
            rb28.Enabled = False
            rb25.Enabled = False
            rb23.Enabled = False
            rb21.Enabled = False
            rb20.Enabled = False
            rb19.Enabled = False
            rb18.Enabled = False
            rb17.Enabled = False
            rb16.Enabled = False
            rb15.Enabled = False
            rb14.Enabled = False

            ' Same picture file as the dimensioning 1.200 L handler.
            picGeomTube.Image = Image.FromFile(main.Path & "/tube_1200L.jpg")
            picGeomPattern.Image = Nothing
            picFinsType.Image = Nothing
            picFinsSpacing.Image = Nothing

            ' ToolTip_Reset runs last, as in every main-form handler here.
            ToolTip_Reset()
        End If
    End Sub

    ''' <summary>
    ''' 1.200 R for dimensioning stores "12R" and offers the same two geometries as the L variant.
    ''' </summary>
    Private Sub rb1200Rdim_Click(sender As Object, e As EventArgs) Handles rb1200RDim.Click
        ' Like every handler here, the guard reads Checked, which the click has already set.
        If rb1200RDim.Checked Then
            ' R suffix on the "12" digits used by the L variant.
            TubeDim = "12R"

            GeometryDim = ""
            FinsDim = ""
            FinSpaDim = 0.0
            cmdCalcDim.Enabled = False

            rb2017Dim.Enabled = False
            rb2512Dim.Enabled = False
            rb2522Dim.Enabled = False
            rb2525Dim.Enabled = False
            ' 3026 and 4035 stay enabled, as in rb1200Ldim_Click.
            rb3026Dim.Enabled = True
            rb4035Dim.Enabled = True
            rbADim.Enabled = False
            rbCDim.Enabled = False
            rbGDim.Enabled = False
            rbIDim.Enabled = False
            rbKDim.Enabled = False
            rbPDim.Enabled = False
            rbSDim.Enabled = False
            rbTDim.Enabled = False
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

            ' Picture names follow "tube_" plus the four-digit size, the L or R letter and ".jpg",
            ' so this one is tube_1200R.jpg.
            picGeomTubeDim.Image = Image.FromFile(main.Path & "/tube_1200R.jpg")
            ' The other three dimensioning pictures are emptied after the tube picture loads.
            picGeomPatternDim.Image = Nothing
            picFinsTypeDim.Image = Nothing
            picFinsSpacingDim.Image = Nothing

            ' Final step of the last tube handler in this file, after all controls and pictures
            ' are set.
            ToolTipDim_Reset()
        End If
    End Sub
#End Region
#End Region


End Class
