' Geometry and fin choices on both tabs: a tube opens its patterns, a pattern its fin types, a fin
' type its spacings, each showing its picture; a spacing opens the calculation.
Imports System.Reflection
Imports Form1 = obbeVik.obbeVik

Public Class ChoiceTests

    ' The control's own OnClick, as the user's click gives it (the form is never shown).
    Private Shared Sub Klick(c As Control)
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Opened() As Form1
        Dim f = NewForm()
        f.GetType().GetField("WithDimension", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, True)
        f.tsmLanguageUK.PerformClick()
        Return f
    End Function

    Private Shared Function Enabled(ParamArray cs As Control()) As Boolean()
        Return cs.Select(Function(c) c.Enabled).ToArray()
    End Function

    <Fact>
    Sub DimensioningTubePatternFinSpacing()
        Dim f = Opened()
        Klick(f.rb0952LDim)
        Assert.NotNull(f.picGeomTubeDim.Image)
        Assert.Equal({False, True, True, True, True, False}, Enabled(f.rb2017Dim, f.rb2512Dim, f.rb2522Dim, f.rb2525Dim, f.rb3026Dim, f.rb4035Dim))
        Klick(f.rb3026Dim)
        Assert.NotNull(f.picGeomPatternDim.Image)
        Assert.False(f.cmdCalcDim.Enabled)
        Assert.Equal({True, False, False, True, False, True, False, False}, Enabled(f.rbADim, f.rbCDim, f.rbGDim, f.rbIDim, f.rbKDim, f.rbPDim, f.rbSDim, f.rbTDim))
        ' Fin I on pattern 30x26 with the 9.52 tube: 1.6 to 3.0 mm.
        Klick(f.rbIDim)
        Assert.NotNull(f.picFinsTypeDim.Image)
        Assert.Equal({False, True, True, False}, Enabled(f.cb15Dim, f.cb16Dim, f.cb30Dim, f.cb32Dim))
        Klick(f.cb25Dim)
        Assert.NotNull(f.picFinsSpacingDim.Image)
        Assert.True(f.cmdCalcDim.Enabled)

        ' Fin I with the 12 mm tubes (L or R, one at a time) on 30x26 and 40x35: 1.6 to 3.2 mm.
        For Each choice In {({f.rb1200LDim, f.rb3026Dim}), ({f.rb1200RDim, f.rb4035Dim})}
            Klick(choice(0)) : Klick(choice(1)) : Klick(f.rbIDim)
            Assert.NotNull(f.picFinsTypeDim.Image)
            Assert.Equal({False, True, True, False}, Enabled(f.cb15Dim, f.cb16Dim, f.cb32Dim, f.cb36Dim))
        Next

        ' Plain fins on 25x22 with the 7 mm tube, after fin A opened 1.4 mm: 1.6 to 3.6 mm.
        Klick(f.rb0700LDim) : Klick(f.rb2522Dim) : Klick(f.rbADim)
        Assert.True(f.cb14Dim.Enabled)
        Klick(f.rbGDim)
        Assert.Equal({False, False, True, True, False}, Enabled(f.cb14Dim, f.cb15Dim, f.cb16Dim, f.cb36Dim, f.cb38Dim))
    End Sub

    <Fact>
    Sub VerificationTubePatternFinSpacing()
        Dim f = Opened()
        Klick(f.rb0794R)
        Assert.NotNull(f.picGeomTube.Image)
        Assert.Equal({False, False, True, False, False, False}, Enabled(f.rb2017, f.rb2512, f.rb2522, f.rb2525, f.rb3026, f.rb4035))
        Klick(f.rb2522)
        Assert.NotNull(f.picGeomPattern.Image)
        Assert.True(Enabled(f.rbA, f.rbC, f.rbG, f.rbI, f.rbK, f.rbP, f.rbS, f.rbT).All(Function(b) b))
        ' Fin S on 25x22 with the 7.94 tube: 2.1 to 4.5 mm.
        Klick(f.rbS)
        Assert.NotNull(f.picFinsType.Image)
        Assert.Equal({False, True, True, False}, Enabled(f.rb20, f.rb21, f.rb45, f.rb48))
        Assert.False(f.cmdCalc.Enabled)
        Klick(f.rb45)
        Assert.NotNull(f.picFinsSpacing.Image)
        Assert.True(f.cmdCalc.Enabled)
    End Sub
End Class
