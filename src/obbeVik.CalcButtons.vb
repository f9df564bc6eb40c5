' Handles the buttons that start coil calculations on the form. Each of the five fin-size buttons
' shows the fin-spacing picture and enables the dimensioning Calculate button. Each Calculate
' button first saves the last calculation's data. It then picks a case from the calculation type
' (EVAP, COND, HEAT or COOL), moves the shared print-language combo box onto that type's tab and
' runs that type's routine. Option Compare Text makes these Select Case string tests
' case-insensitive, so "evap" also matches "EVAP".
Option Compare Text

Imports System.Environment
Imports System.Drawing.Printing

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

#Region " Eurovent Functions "
#Region "Event Proc"



#Region "40 mm"

    Private Sub cb40Dim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb40Dim.Click

        ' The image is reloaded from the folder in Path on every click. If Image.FromFile throws,
        ' for example on a missing file, the next line is skipped and cmdCalcDim keeps its
        ' previous state.
        Me.picFinsSpacingDim.Image = Image.FromFile(Path & "/finspacing.jpg")
        Me.cmdCalcDim.Enabled = True

    End Sub

#End Region

#Region "42 mm"

    ''' <summary>
    ''' Same steps as cb40Dim_Click; the five fin-size handlers differ only in which button raises
    ''' them.
    ''' </summary>
    Private Sub cb42Dim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb42Dim.Click

        Me.picFinsSpacingDim.Image = Image.FromFile(Path & "/finspacing.jpg")
        Me.cmdCalcDim.Enabled = True

    End Sub

#End Region

#Region "45 mm"

    Private Sub cb45Dim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb45Dim.Click

        Me.picFinsSpacingDim.Image = Image.FromFile(Path & "/finspacing.jpg")
        Me.cmdCalcDim.Enabled = True

    End Sub

#End Region

#Region "48 mm"

    Private Sub cb48Dim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb48Dim.Click

        Me.picFinsSpacingDim.Image = Image.FromFile(Path & "/finspacing.jpg")

        Me.cmdCalcDim.Enabled = True

    End Sub

#End Region

#Region "50 mm"

    Private Sub cb50Dim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb50Dim.Click

        Me.picFinsSpacingDim.Image = Image.FromFile(Path & "/finspacing.jpg")
        Me.cmdCalcDim.Enabled = True

    End Sub

#End Region

#Region "Dimensions Calcul tab selected"

    Private Sub cmdCalcDim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalcDim.Click

        ' Saving runs before the type is tested, so it happens even when CalcTypeDim matches no
        ' case and no calculation follows.
        Call SaveDataOfLastCalc()

        Select Case CalcTypeDim

            Case "EVAP"

                ' A control has only one parent, so adding cboPrintLanguage here takes it off
                ' whichever tab held it before.
                tabEvapDim.Controls.Add(Me.cboPrintLanguage)
                tabEvapDim.Refresh()
                Call CalcEVAP_DIM_Vallevan()

            Case "COND"

                tabCondDim.Controls.Add(Me.cboPrintLanguage)
                tabCondDim.Refresh()
                Call CalcCOND_DIM_Vallevan()

            Case "HEAT"

                tabHeatDim.Controls.Add(Me.cboPrintLanguage)
                tabHeatDim.Refresh()
                Call CalcHEAT_DIM_Vallevan()

            Case "COOL"

                tabCoolDim.Controls.Add(Me.cboPrintLanguage)
                tabCoolDim.Refresh()
                Call CalcCOOL_DIM_Vallevan()

        End Select

    End Sub

#End Region

#Region "Calc Tab Selected"

    Private Sub cmdCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc.Click

        ' Same order as cmdCalcDim_Click, but keyed on CalcType and using the Ver tabs and
        ' routines.
        Call SaveDataOfLastCalc()

        Select Case CalcType

            Case "EVAP"

                tabEvapVer.Controls.Add(Me.cboPrintLanguage)
                tabEvapVer.Refresh()
                Call CalcEVAP_Vallevan()

            Case "COND"

                tabCondVer.Controls.Add(Me.cboPrintLanguage)
                tabCondVer.Refresh()
                Call CalcCOND_Vallevan()

            Case "HEAT"

                tabHeatVer.Controls.Add(Me.cboPrintLanguage)
                tabHeatVer.Refresh()
                Call CalcHEAT_Vallevan()

            Case "COOL"

                tabCoolVer.Controls.Add(Me.cboPrintLanguage)
                tabCoolVer.Refresh()
                Call CalcCOOL_Vallevan()

        End Select

    End Sub

#End Region
#End Region
#End Region
End Class
