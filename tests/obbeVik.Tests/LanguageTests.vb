' Interface languages: the language menu loads UK.LNG / IT.LNG / DE.LNG / FR.LNG through SetLanguageText.
Public Class LanguageTests
    Private Shared ReadOnly Refrigerants As String() = {"1234yf", "1234ze", "R134a", "R152a", "R22", "R290", "R32", "R404A",
        "R407C", "R410A", "R448A", "R449A", "R450A", "R452B", "R454B", "R454C", "R507", "R513A", "R515B"}

    ''' <summary>
    ''' Keep this order: the counts checked in ALanguageShowsItsCaptionsAndFullLists and the picks
    ''' in SwitchingLanguageKeepsEachListsChoice pair with these fourteen lists by position, so
    ''' moving one list breaks both tests.
    ''' </summary>
    Private Shared Function Lists(f As Global.obbeVik.obbeVik) As ComboBox()
        Return {f.cboMatDim, f.cboMat, f.cboTuaQrDim, f.cboAirFlowVelDim, f.cboAirFlowVel, f.cboRefrDim, f.cboRefr,
                f.cboRefrCondDim, f.cboRefrCond, f.cboTwuFlowVelDim, f.cboTuwFlowVel, f.cboTwuFlowVelCoolDim,
                f.cboTuwFlowVelCool, f.cboPrintLanguage}
    End Function

    <Fact>
    Sub ALanguageShowsItsCaptionsAndFullLists()
        Dim f = NewForm()
        f.tsmLanguageFR.PerformClick()

        Assert.Equal("FR", f.tsddbLanguage.Tag)
        Assert.Equal("Vérification", f.tabDimVer.TabPages(1).Text)
        Assert.Equal("Temp. d'entrée (°C)", f.lblTiaEvap.Text)
        Assert.Equal("Évaporateur", f.tabEvapCondHeatCoolVer.TabPages(0).Text)
        ' The last line of the file lands on the last control read.
        Assert.NotEqual("", f.cmdEnd.Text)
        ' Each count belongs to the list at the same position in Lists; the four refrigerant lists
        ' hold the 19 names of Refrigerants.
        Assert.Equal({3, 3, 2, 3, 3, 19, 19, 19, 19, 4, 4, 4, 4, 4}, Lists(f).Select(Function(c) c.Items.Count).ToArray())
        ' Entries the code compares stay the same in every language.
        Assert.Equal({"Fe", "Al", "Cu"}, f.cboMat.Items.Cast(Of String)().ToArray())
        For Each c In {f.cboRefrDim, f.cboRefr, f.cboRefrCondDim, f.cboRefrCond}
            Assert.Equal(Refrigerants, c.Items.Cast(Of String)().ToArray())
        Next
        Assert.Contains("kg/h", CStr(f.cboAirFlowVel.Items(2)))
    End Sub

    <Fact>
    Sub SwitchingLanguageKeepsEachListsChoice()
        Dim f = NewForm()
        f.tsmLanguageUK.PerformClick()
        ' Each pick fits its list's count, e.g. 18 is the last of 19 refrigerants and 3 the last
        ' of 4 water velocity entries.
        Dim picks = {2, 1, 1, 2, 2, 7, 9, 6, 18, 3, 3, 1, 2, 2}
        For i = 0 To picks.Length - 1
            Lists(f)(i).SelectedIndex = picks(i)
        Next

        ' The language change reloads the lists, so the indices chosen above must come through
        ' unchanged.
        f.tsmLanguageIT.PerformClick()
        Assert.Equal("Verifica", f.tabDimVer.TabPages(1).Text)
        Assert.Equal(picks, Lists(f).Select(Function(c) c.SelectedIndex).ToArray())
        ' Index 2 of the print-language list reads Tedesco in Italian, and its Tag stays DE after
        ' returning to English.
        Assert.Equal("Tedesco", f.cboPrintLanguage.Text)

        f.tsmLanguageUK.PerformClick()
        Assert.Equal("Verification", f.tabDimVer.TabPages(1).Text)
        Assert.Equal(picks, Lists(f).Select(Function(c) c.SelectedIndex).ToArray())
        Assert.Equal("R515B", f.cboRefrCond.Text)
        Assert.Equal("DE", f.cboPrintLanguage.Tag)
    End Sub
End Class
