' The main form's layout: tabs and pages in the order the code indexes and names them, and the
' tab clicks moving the shared groups as the code says.
Public Class LayoutTests
    Private Shared Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Names(t As TabControl) As String()
        Return t.TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray()
    End Function

    <Fact>
    Sub TabsHoldTheirPagesInOrderAndAClickMovesTheSharedGroups()
        Dim f = NewForm()
        f.GetType().GetField("WithDimension", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, True)
        Assert.Equal({"tabDim", "tabVer"}, Names(f.tabDimVer))
        Assert.Equal({"tabEvapDim", "tabCondDim", "tabHeatDim", "tabCoolDim"}, Names(f.tabEvapCondHeatCoolDim))
        Assert.Equal({"tabEvapVer", "tabCondVer", "tabHeatVer", "tabCoolVer"}, Names(f.tabEvapCondHeatCoolVer))
        Assert.Same(f.tabEvapDim, f.grbGeomTubeDim.Parent)

        f.tabEvapCondHeatCoolDim.SelectedIndex = 1
        Click(f.tabEvapCondHeatCoolDim)
        Assert.Same(f.tabCondDim, f.grbGeomTubeDim.Parent)
        Assert.Same(f.tabCondDim, f.cboPrintLanguage.Parent)
        Assert.Same(f.tabCondDim, f.grbRefrCondDim.Parent)
        Assert.Same(f.tabEvapDim, f.grbRefrEvapDim.Parent)

        ' With prices shown, the evaporator page hides its coefficient columns as the others do.
        f.GetType().GetField("P_enabled", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, True)
        f.tabEvapCondHeatCoolVer.SelectedIndex = 0
        Click(f.tabEvapCondHeatCoolVer)
        Assert.Equal({59, 0, 0}, {f.lswVer.Columns(0).Width, f.lswVer.Columns(26).Width, f.lswVer.Columns(27).Width})

        ' The outer click moves the customer row to the page shown and runs the inner page's click.
        f.tabEvapCondHeatCoolVer.SelectedIndex = 3
        f.tabDimVer.SelectedIndex = 1
        Click(f.tabDimVer)
        Assert.Same(f.tabVer, f.txtCustomer.Parent)
        Assert.Same(f.tabCoolVer, f.grbFinsSpacing.Parent)
        Assert.Same(f.tabCoolVer, f.cboPrintLanguage.Parent)
        Assert.Equal(31, f.lswVer.Columns.Count)
        Assert.Equal(30, f.lswDim.Columns.Count)

        ' The 7 mm tube button on the Dimensioning tab reaches its handler.
        Click(f.rb0700LDim)
        Assert.Equal("07", f.GetType().GetField("TubeDim", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Sub
End Class
