Imports System.Reflection
Imports obbeVik

' Refrigerant properties RPVapSat (saturation pressure) and REntLiq (saturated liquid enthalpy).
' The property functions are Private with no public caller that returns them, so they are
' reached by reflection.
Public Class RefrigerantTests
    Private Shared ReadOnly Engine As New obbeVikDLL()

    Private Shared Function Prop(name As String, ParamArray args() As Object) As Single
        Return CSng(GetType(obbeVikDLL).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Engine, args))
    End Function

    ' Published saturation tables; R134a at -40 °C lies below the range DeltaT1 was fitted over.
    <Theory>
    <InlineData("R134a", 0, 2.928)>
    <InlineData("R134a", -40, 0.512)>
    <InlineData("R22", 40, 15.34)>
    <InlineData("R744", -30, 14.28)>
    Sub SaturationPressureMatchesPublishedTables(refr As String, t As Single, bar As Single)
        Assert.InRange(Prop("RPVapSat", t, refr), bar * 0.95, bar * 1.05)
    End Sub

    <Theory>
    <InlineData("R134a", 40)>
    <InlineData("R22", 40)>
    Sub PresTempReturnsTheTemperatureOfTheSaturationPressure(refr As String, t As Single)
        Assert.InRange(Prop("PresTemp", Prop("RPVapSat", t, refr), refr), t - 0.1, t + 0.1)
    End Sub

    ' R22 below -20 °C and R32 below -5 °C are outside their RCslq fits.
    <Theory>
    <InlineData("R134a", 40, 256.4, 2)>
    <InlineData("R22", -40, 155.4, 3)>
    <InlineData("R32", -40, 134, 6)>
    Sub LiquidEnthalpyMatchesPublishedTables(refr As String, t As Single, h As Single, tol As Single)
        Assert.InRange(Prop("REntLiq", t, refr), h - tol, h + tol)
    End Sub

    ' Every refrigerant the engine knows, from the lowest evaporating to the highest condensing
    ' temperature: both properties rise with t (PresTemp bisects on the pressure).
    <Fact>
    Sub EveryRefrigerantRisesOverTheWorkingRange()
        For Each refr In {"1234yf", "1234ze", "R134a", "R152a", "R22", "R290", "R32", "R404A", "R407C", "R410A",
                          "R448A", "R449A", "R450A", "R452B", "R454B", "R454C", "R507", "R513A", "R515B", "R744"}
            Dim p As Single = 0, h As Single = 0
            For t = -45 To 60
                Dim p1 = Prop("RPVapSat", CSng(t), refr), h1 = Prop("REntLiq", CSng(t), refr)
                Assert.True(p1 > p AndAlso h1 > h AndAlso p1 < 200 AndAlso h1 < 800, $"{refr} at {t}: {p1} bar, {h1} kJ/kg")
                p = p1 : h = h1
            Next
        Next
    End Sub
End Class
