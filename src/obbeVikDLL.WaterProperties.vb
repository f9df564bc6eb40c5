' Computes fluid properties for heat-transfer calculations: viscosity, thermal conductivity,
' density and specific heat. The "W" functions use polynomials in temperature alone, and the "Ag"
' functions also take a composition percentage `per`. Each "Ag" function builds its temperature
' coefficients from Fourier series over coefficient arrays held as class fields, then evaluates a
' polynomial in `t`. AlfaIW turns Reynolds and Prandtl numbers into a film coefficient, and
' StepStop tests an iteration for convergence. Option Compare Text makes the CalcType comparisons
' case-insensitive.
Option Compare Text

Imports Spire.Doc
Imports Spire.Doc.Documents
Imports System.Windows.Forms.Integration
Imports System.Windows
Imports System.Math



Partial Public Class obbeVikDLL


    Private Function Visc(ByVal t As Single) As Single
        ' Fifth-degree polynomial in t, scaled down by 1e6; at t = 0 only the constant term
        ' remains, giving 0.00168326.
        Visc = (1683.26 - 44.4511 * t + 0.635178 * (t ^ 2) - 0.00495205 * (t ^ 3) + 0.0000195084 * (t ^ 4) - 0.0000000302098 * (t ^ 5)) / 1000000
    End Function

    Private Function Cond(ByVal Temp As Single) As Single
        Dim T As Single
        ' Adding 273.15 turns the argument into an absolute temperature, and the correlation is
        ' quadratic in it; for Temp = 20 this gives T = 293.15 and Cond ≈ 0.603.
        T = Temp + 273.15
        Cond = -0.4806 + 0.00584704 * T - 0.00000733188 * (T ^ 2)
    End Function

    Private Function DensW(ByVal Temp As Single) As Single
        Dim T As Single
        T = Temp + 273.15
        ' Same absolute-temperature quadratic form as Cond; Temp = 20 gives about 997.75.
        DensW = 766.17 + 1.80396 * T - 0.0034589 * (T ^ 2)
    End Function

    Private Function CalSpecW(ByVal Temp As Single) As Single
        ' Temp = 20 gives about 4.188, the same scale that AgCalSpecW reaches after its division
        ' by 1000.
        CalSpecW = 5.6158 - 0.0090277 * (Temp + 273.15) + 0.000014177 * (Temp + 273.15) ^ 2
    End Function

    Private Function Agvisc(ByVal t As Single, ByVal per As Single)
        Dim den As Single
        ' den is the constant term of a base-10 exponent polynomial, and depends only on per.
        den = 0.248297 + 0.0114403 * per + 0.0000668495 * per ^ 2 - 0.000000420271 * per ^ 3 - 0.00000000611731 * per ^ 4 + 0.0000000000742797 * per ^ 5
        Dim C1, C2, C3, C4, C5, C6 As Single
        Dim acc1, acc2, acc3, acc4, acc5, acc6 As Single
        acc1 = 0
        For n = 1 To 20
            ' Each coefficient is a Fourier series in per with half-period 70, using harmonics 1
            ' to 20 plus a(0)/2, so the arrays need indices 0 to 20.
            acc1 = acc1 + acoef2visc(n) * Cos(n * PI * per / 70) + bcoef2visc(n) * Sin(n * PI * per / 70)
        Next
        C1 = acc1 + acoef2visc(0) / 2
        acc2 = 0
        For n = 1 To 20
            acc2 = acc2 + acoef3visc(n) * Cos(n * PI * per / 70) + bcoef3visc(n) * Sin(n * PI * per / 70)
        Next
        C2 = acc2 + acoef3visc(0) / 2
        acc3 = 0
        For n = 1 To 20
            acc3 = acc3 + acoef4visc(n) * Cos(n * PI * per / 70) + bcoef4visc(n) * Sin(n * PI * per / 70)
        Next
        C3 = acc3 + acoef4visc(0) / 2
        acc4 = 0
        For n = 1 To 20
            acc4 = acc4 + acoef5visc(n) * Cos(n * PI * per / 70) + bcoef5visc(n) * Sin(n * PI * per / 70)
        Next
        C4 = acc4 + acoef5visc(0) / 2
        acc5 = 0
        For n = 1 To 20
            acc5 = acc5 + acoef6visc(n) * Cos(n * PI * per / 70) + bcoef6visc(n) * Sin(n * PI * per / 70)
        Next
        C5 = acc5 + acoef6visc(0) / 2
        ' The polynomial is an exponent: the result is 10 raised to it, divided by 1000.
        Agvisc = 10 ^ (den + C1 * t + C2 * t ^ 2 + C3 * t ^ 3 + C4 * t ^ 4 + C5 * t ^ 5) / 1000
    End Function

    Private Function Agcond(ByVal t As Single, ByVal per As Single)
        Dim den As Single
        ' Agcond uses the same scheme as Agvisc, but its series use half-period 65 and the result
        ' is the cubic itself, not a power of 10.
        den = 0.574176 - 0.00386928 * per + 0.0000874643 * per ^ 2 - 0.00000273712 * per ^ 3 + 0.0000000335989 * per ^ 4 - 0.000000000137783 * per ^ 5
        Dim C1, C2, C3, C4 As Single
        Dim acc1, acc2, acc3, acc4 As Single
        acc1 = 0
        For n = 1 To 20
            acc1 = acc1 + acoef2cond(n) * Cos(n * PI * per / 65) + bcoef2cond(n) * Sin(n * PI * per / 65)
        Next
        C1 = acc1 + acoef2cond(0) / 2
        acc2 = 0
        For n = 1 To 20
            acc2 = acc2 + acoef3cond(n) * Cos(n * PI * per / 65) + bcoef3cond(n) * Sin(n * PI * per / 65)
        Next
        C2 = acc2 + acoef3cond(0) / 2
        acc3 = 0
        ' Only 15 harmonics here, so acoef4cond and bcoef4cond are read up to index 15.
        For n = 1 To 15
            acc3 = acc3 + acoef4cond(n) * Cos(n * PI * per / 65) + bcoef4cond(n) * Sin(n * PI * per / 65)
        Next
        C3 = acc3 + acoef4cond(0) / 2
        Agcond = den + C1 * t + C2 * t ^ 2 + C3 * t ^ 3
    End Function

    Private Function AgDensW(ByVal t As Single, ByVal per As Single)
        Dim den As Single
        den = 1001.86 + 2.12132 * per - 0.0423041 * per ^ 2 + 0.00105156 * per ^ 3 - 0.0000114852 * per ^ 4 + 0.0000000433288 * per ^ 5
        Dim C1, C2, C3 As Single
        Dim acc1, acc2, acc3 As Single
        acc1 = 0
        For n = 1 To 20
            acc1 = acc1 + acoef2den(n) * Cos(n * PI * per / 65) + bcoef2den(n) * Sin(n * PI * per / 65)
        Next
        C1 = acc1 + acoef2den(0) / 2
        acc2 = 0
        For n = 1 To 20
            acc2 = acc2 + acoef3den(n) * Cos(n * PI * per / 65) + bcoef3den(n) * Sin(n * PI * per / 65)
        Next
        C2 = acc2 + acoef3den(0) / 2
        acc3 = 0
        ' Thirty harmonics, so acoef4den and bcoef4den must reach index 30.
        For n = 1 To 30
            acc3 = acc3 + acoef4den(n) * Cos(n * PI * per / 65) + bcoef4den(n) * Sin(n * PI * per / 65)
        Next
        C3 = acc3 + acoef4den(0) / 2
        AgDensW = den + C1 * t + C2 * t ^ 2 + C3 * t ^ 3
    End Function

    Private Function AgCalSpecW(ByVal t As Single, ByVal per As Single)
        Dim den As Single
        den = 4221.24 - 8.81552 * per - 0.434489 * per ^ 2 + 0.00310911 * per ^ 3 + 0.0000278747 * per ^ 4 - 0.00000026371 * per ^ 5
        Dim C1, C2, C3 As Single
        Dim acc1, acc2, acc3 As Single
        acc1 = 0
        For n = 1 To 20
            acc1 = acc1 + acoef2cal(n) * Cos(n * PI * per / 65) + bcoef2cal(n) * Sin(n * PI * per / 65)
        Next
        C1 = acc1 + acoef2cal(0) / 2
        acc2 = 0
        For n = 1 To 20
            acc2 = acc2 + acoef3cal(n) * Cos(n * PI * per / 65) + bcoef3cal(n) * Sin(n * PI * per / 65)
        Next
        C2 = acc2 + acoef3cal(0) / 2
        acc3 = 0
        For n = 1 To 15
            acc3 = acc3 + acoef4cal(n) * Cos(n * PI * per / 65) + bcoef4cal(n) * Sin(n * PI * per / 65)
        Next
        C3 = acc3 + acoef4cal(0) / 2
        ' Dividing by 1000 puts the result on the same scale as CalSpecW.
        AgCalSpecW = (den + C1 * t + C2 * t ^ 2 + C3 * t ^ 3) / 1000
    End Function

    Private Function AlfaIW(ByVal Turbol As Single, ByVal Re As Single, ByVal Nu As Single, ByVal PR As Single, ByVal C90 As Single, ByVal L As Single, ByVal Coter As Single, ByVal Regime As Single) As Single
        ' A zero Turbol falls back to 10000 as the upper limit of the transition range.
        If Turbol = 0 Then Turbol = 10000
        Dim f1, f2, f3, a, b, c, d As Single
        ' Select Case takes the first matching branch, so Re = 2300 is treated as laminar and Re =
        ' Turbol uses the middle branch.
        Select Case Re
            Case Is <= 2300
                Nu = 1.86 * (Re * PR * C90 / L) ^ 0.33
                AlfaIW = Nu * Coter / C90
            Case 2300 To Turbol
                ' Only Regime 0 and 2 set a result here; any other value returns the default 0.
                Select Case Regime
                    Case 0
                        ' If CalcType is neither HEAT nor COOL, Nu keeps the value passed in. Nu
                        ' is ByVal, so the caller never sees it change.
                        If CalcType = "HEAT" Then Nu = 0.023 * Re ^ 0.8 * PR ^ 0.3
                        If CalcType = "COOL" Then Nu = 0.023 * Re ^ 0.8 * PR ^ 0.33
                        AlfaIW = Nu * Coter / C90
                    Case 2
                        Nu = 1.86 * (2300 * PR * C90 / L) ^ 0.33
                        a = Nu * Coter / C90
                        If CalcType = "HEAT" Then Nu = 0.023 * Turbol ^ 0.8 * PR ^ 0.3
                        If CalcType = "COOL" Then Nu = 0.023 * Turbol ^ 0.8 * PR ^ 0.33
                        b = Nu * Coter / C90
                        'incognite della retta
                        c = (a - b) / (2300 - Turbol)
                        ' d completes the line through (2300, a) and (Turbol, b). With a = 400, b
                        ' = 2400 and Turbol = 10000, c ≈ 0.2597 and d ≈ -197.4, so Re = 6150 gives
                        ' 1400, halfway between.
                        d = a - c * 2300
                        AlfaIW = c * Re + d
                End Select
            ' Above Turbol the turbulent correlation applies whatever Regime is.
            Case Is >= Turbol
                If CalcType = "HEAT" Then Nu = 0.023 * Re ^ 0.8 * PR ^ 0.3
                If CalcType = "COOL" Then Nu = 0.023 * Re ^ 0.8 * PR ^ 0.33
                AlfaIW = Nu * Coter / C90
        End Select
    End Function

    Private Function StepStop(ByVal ErrPrec As Single, ByVal Errore As Single) As Integer
        StepStop = 0
        ' An Errore of -999 means there is no current error to compare, and a zero ErrPrec would
        ' divide by zero, so both cases keep returning 0.
        If Errore <> -999 And ErrPrec <> 0 Then
            ' Convergence is a relative change under 0.1%: ErrPrec = 2.000 and Errore = 1.999 give
            ' 0.0005, so the function returns -1, which VB treats as True.
            If Abs((ErrPrec - Errore) / ErrPrec) < 0.001 Then
                StepStop = -1
            End If
        End If
    End Function


End Class
