' Provides air-side calculation helpers. The first group is power-law correlations in air
' velocity, chosen by a geometry code and a type letter, plus a fin-thickness variant and a
' variant that first rescales the pitch input. The rest are temperature polynomials with a
' bisection that inverts one of them, a ratio built from external helpers, an exponential bypass
' factor and three log-mean differences. Option Compare Text makes every string Select Case here
' match without regard to case, so "0722r" takes the "0722R" branch. Apart from UrDatbu, which
' reads Bar and calls Pvgt0, F, Eq21a and Eq88, and EntaBu, which calls BuEnta, each function
' works only from its arguments.
Option Compare Text

Partial Public Class obbeVikDLL


#Region "calc function"
    ''' <summary>
    ''' Returns a power law in VelA whose coefficient and exponent are picked by TipoAl and Geom. In
    ''' the first type group most geometries use C30 and X31 when NumR is at most 1, and C31 and X32
    ''' above that: NumR 1 gives C30·VelA^X31, and NumR 2 gives C31·VelA^X32. 2525 also multiplies
    ''' by NumR^X34 and scales the exponent by NumR^X35. Any geometry that is not listed, including
    ''' 0517 here, and every empty K/T branch leave the Single result at its default of 0.
    ''' </summary>
    Private Function AlfaE(Geom As String, NumR As Single, VelA As Single, TipoAl As String, PassoAl As Single, C30 As Single, C31 As Single, X30 As Single, X31 As Single, X32 As Single, X33 As Single, X34 As Single, X35 As Single) As Single
        Select Case TipoAl
            Case "A", "C", "G", "I", "P", "S"
                Select Case Geom
                    Case "0722", "0722R"
                        If NumR <= 1 Then
                            AlfaE = C30 * VelA ^ X31
                        Else
                            AlfaE = C31 * VelA ^ X32
                        End If
                    Case "0822", "0822R"
                        If NumR <= 1 Then
                            AlfaE = C30 * VelA ^ X31
                        Else
                            AlfaE = C31 * VelA ^ X32
                        End If
                    Case "2512", "2512R"
                        AlfaE = C30 * VelA ^ X31
                    Case "2525", "2525R"
                        AlfaE = C30 * NumR ^ X34 * VelA ^ (X31 * NumR ^ X35)

                    Case "2522", "2522R", "1026", "1026R", "1226", "1226R"
                        If NumR <= 1 Then
                            AlfaE = C30 * VelA ^ X31
                        Else
                            AlfaE = C31 * VelA ^ X32
                        End If
                    Case "1235", "1235R"
                        If NumR <= 1 Then
                            AlfaE = C30 * VelA ^ X31
                        Else
                            AlfaE = C31 * VelA ^ X32
                        End If
                    Case "1235S"
                        If NumR <= 1 Then
                            AlfaE = C30 * VelA ^ X31
                        Else
                            AlfaE = C31 * VelA ^ X32
                        End If
                End Select
            Case "K", "T"
                Select Case Geom
                    Case "0722", "0722R"
                        ' K and T round 25.5/PassoAl with CInt, which rounds halves to even:
                        ' PassoAl 2.1 gives 12.14, so 12 feeds both the X30 power and the X33
                        ' exponent term. A PassoAl of 0 makes the quotient infinite, and CInt then
                        ' throws an OverflowException.
                        AlfaE = C30 * CInt(25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * CInt(25.5 / PassoAl)) * NumR ^ X35)
                    Case "0822", "0822R"
                        AlfaE = C30 * CInt(25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * CInt(25.5 / PassoAl)) * NumR ^ X35)
                    ' 2512, 2525, 1026, 1226, 1235 and 1235S have no K/T formula, so these codes
                    ' return 0.
                    Case "2512", "2512R"
                    Case "2525", "2525R"
                    Case "2522", "2522R"
                        AlfaE = C30 * CInt(25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * CInt(25.5 / PassoAl)) * NumR ^ X35)
                    Case "1026", "1026R"
                    Case "1226", "1226R"
                    Case "1235", "1235R"
                    Case "1235S"
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Uses the same selection as AlfaE with 0517 added. Every first-group branch except 0517
    ''' scales the coefficient by (25·Finthickness+44)/46.5 and the exponent by
    ''' (0.35·Finthickness+0.385)/0.42. Both factors equal 1 at Finthickness 0.1 (46.5/46.5 and
    ''' 0.42/0.42), so that thickness reproduces AlfaE; at 0.12 they become about 1.011 and 1.017.
    ''' </summary>
    Private Function AlfaE_FinThickness(Geom As String, NumR As Single, VelA As Single, TipoAl As String, PassoAl As Single, C30 As Single, C31 As Single, X30 As Single, X31 As Single, X32 As Single, X33 As Single, X34 As Single, X35 As Single, Finthickness As Single) As Single
        Select Case TipoAl
            Case "A", "C", "G", "I", "P", "S"
                Select Case Geom
                    ' 0517 ignores Finthickness and uses the plain NumR split.
                    Case "0517", "0517R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness = C30 * VelA ^ X31
                        Else
                            AlfaE_FinThickness = C31 * VelA ^ X32
                        End If
                    Case "0722", "0722R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness = (C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42)))
                        Else
                            AlfaE_FinThickness = (C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42)))
                        End If
                    Case "0822", "0822R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                        Else
                            AlfaE_FinThickness = C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42))
                        End If
                    Case "2512", "2512R"
                        AlfaE_FinThickness = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                    Case "2525", "2525R"
                        AlfaE_FinThickness = C30 * ((25 * Finthickness + 44) / 46.5) * NumR ^ X34 * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42) * NumR ^ X35)
                    Case "2522", "2522R", "1026", "1026R", "1226", "1226R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                        Else
                            AlfaE_FinThickness = C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42))
                        End If
                    Case "1235", "1235R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                        Else
                            AlfaE_FinThickness = C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42))
                        End If
                    Case "1235S"
                        If NumR <= 1 Then
                            AlfaE_FinThickness = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                        Else
                            AlfaE_FinThickness = C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42))
                        End If
                End Select
            ' The K/T branches ignore Finthickness and repeat AlfaE's rounded-pitch formula, now
            ' also covering 0517.
            Case "K", "T"
                Select Case Geom
                    Case "0517", "0517R"
                        AlfaE_FinThickness = C30 * CInt(25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * CInt(25.5 / PassoAl)) * NumR ^ X35)
                    Case "0722", "0722R"
                        AlfaE_FinThickness = C30 * CInt(25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * CInt(25.5 / PassoAl)) * NumR ^ X35)
                    Case "0822", "0822R"
                        AlfaE_FinThickness = C30 * CInt(25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * CInt(25.5 / PassoAl)) * NumR ^ X35)
                    Case "2512", "2512R"
                    Case "2525", "2525R"
                    Case "2522", "2522R"
                        AlfaE_FinThickness = C30 * CInt(25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * CInt(25.5 / PassoAl)) * NumR ^ X35)
                    Case "1026", "1026R"
                    Case "1226", "1226R"
                    Case "1235", "1235R"
                    Case "1235S"
                End Select
        End Select

    End Function


    ''' <summary>
    ''' Matches AlfaE_FinThickness except that PassoAl is divided by 1.12 first; only the K/T
    ''' branches read PassoAl, so only they change.
    ''' </summary>
    Private Function AlfaE_FinThickness_euVent(Geom As String, NumR As Single, VelA As Single, TipoAl As String, PassoAl As Single, C30 As Single, C31 As Single, X30 As Single, X31 As Single, X32 As Single, X33 As Single, X34 As Single, X35 As Single, Finthickness As Single) As Single
        ' PassoAl is passed ByVal, so this rescaling stays local. Example: 2.1 becomes 1.875, and
        ' 25.5/1.875 = 13.6.
        PassoAl = PassoAl / 1.12
        Select Case TipoAl
            Case "A", "C", "G", "I", "P", "S"
                Select Case Geom
                    Case "0517", "0517R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness_euVent = C30 * VelA ^ X31
                        Else
                            AlfaE_FinThickness_euVent = C31 * VelA ^ X32
                        End If
                    Case "0722", "0722R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness_euVent = (C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42)))
                        Else
                            AlfaE_FinThickness_euVent = (C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42)))
                        End If
                    Case "0822", "0822R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness_euVent = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                        Else
                            AlfaE_FinThickness_euVent = C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42))
                        End If
                    Case "2512", "2512R"
                        AlfaE_FinThickness_euVent = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                    Case "2525", "2525R"
                        AlfaE_FinThickness_euVent = C30 * ((25 * Finthickness + 44) / 46.5) * NumR ^ X34 * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42) * NumR ^ X35)
                    Case "2522", "2522R", "1026", "1026R", "1226", "1226R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness_euVent = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                        Else
                            AlfaE_FinThickness_euVent = C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42))
                        End If
                    Case "1235", "1235R"
                        If NumR <= 1 Then
                            AlfaE_FinThickness_euVent = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                        Else
                            AlfaE_FinThickness_euVent = C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42))
                        End If
                    Case "1235S"
                        If NumR <= 1 Then
                            AlfaE_FinThickness_euVent = C30 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X31 * ((0.35 * Finthickness + 0.385) / 0.42))
                        Else
                            AlfaE_FinThickness_euVent = C31 * ((25 * Finthickness + 44) / 46.5) * VelA ^ (X32 * ((0.35 * Finthickness + 0.385) / 0.42))
                        End If
                End Select
            Case "K", "T"
                Select Case Geom
                    Case "0517", "0517R"
                        ' Only 0517 still rounds with CInt, turning 13.6 into 14; the 0722, 0822
                        ' and 2522 branches below use the unrounded 13.6.
                        AlfaE_FinThickness_euVent = C30 * CInt(25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * CInt(25.5 / PassoAl)) * NumR ^ X35)
                    Case "0722", "0722R"
                        AlfaE_FinThickness_euVent = C30 * (25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * (25.5 / PassoAl)) * NumR ^ X35)
                    Case "0822", "0822R"
                        AlfaE_FinThickness_euVent = C30 * (25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * (25.5 / PassoAl)) * NumR ^ X35)
                    Case "2512", "2512R"
                    Case "2525", "2525R"
                    Case "2522", "2522R"
                        AlfaE_FinThickness_euVent = C30 * (25.5 / PassoAl) ^ X30 * VelA ^ ((X31 + X33 * (25.5 / PassoAl)) * NumR ^ X35)
                    Case "1026", "1026R"
                    Case "1226", "1226R"
                    Case "1235", "1235R"
                    Case "1235S"
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Computes a quadratic in Temp, then scales it by 4.1868: Temp 0 gives 0.445·4.1868 ≈ 1.863,
    ''' and Temp 10 gives (0.445+0.138+0.02844)·4.1868 ≈ 2.56.
    ''' </summary>
    Private Function CalcMM(Temp As Single) As Single
        CalcMM = 0.445 + 0.0138 * Temp + 0.0002844 * Temp ^ 2

        CalcMM = CalcMM * 4.1868 '[Kj/kgK]
    End Function
    ''' <summary>
    ''' Inverts BuEnta by bisection over [-20, 70], starting at 25. Each pass keeps the half whose
    ''' bounds bracket Entanoto, which relies on BuEnta rising with temperature across that range.
    ''' The search stops once the relative error against Entanoto falls below 0.1%.
    ''' </summary>
    Private Function EntaBu(Entanoto As Single) As Single
        'entanoto: kj/kg
        Dim Alfa As Single, Beta As Single, Gamma As Single
        Dim TempCalc As Single, EntaCalc As Single
        Dim iteration As Integer
        Alfa = -20.0#
        Beta = 70.0#
        iteration = 0
        ' EntaCalc is the divisor of the relative error; if Entanoto is 0 it is replaced by the
        ' first BuEnta value, and if that is also 0 the current midpoint is returned at once.
        EntaCalc = Entanoto
        While True
            iteration = iteration + 1
            ' After 20 halvings the interval is 90/2^20 ≈ 0.00009 wide; if the tolerance is still
            ' unmet, the loop exits without assigning a result, and the function returns 0.
            If iteration > 20 Then Exit While
            Gamma = (Alfa + Beta) / 2.0!
            TempCalc = BuEnta(Gamma)
            If (EntaCalc = 0.0#) Then EntaCalc = TempCalc
            If (EntaCalc = 0.0#) Then
                EntaBu = Gamma
                Exit While
            End If
            If (Math.Abs((Entanoto - TempCalc) / EntaCalc) < 0.001) Then
                EntaBu = Gamma
                Exit While
            Else
                ' A BuEnta value above the target puts the answer below Gamma, so the upper bound
                ' moves down; otherwise the lower bound moves up.
                If (TempCalc > Entanoto) Then
                    Beta = Gamma
                Else
                    Alfa = Gamma
                End If
            End If
        End While
    End Function

    ''' <summary>
    ''' Evaluates a fifth-degree polynomial in Temp: Temp 0 returns 9.47131, and Temp 10 returns
    ''' about 9.47+17.09+2.20+0.57+0.0008+0.016 ≈ 29.35.
    ''' </summary>
    Private Function BuEnta(Temp As Single) As Single

        BuEnta = 9.47131 + 1.70935 * Temp + 0.0219908 * Temp ^ 2 + 0.000570304 * Temp ^ 3 + 0.0000000789992 * Temp ^ 4 + 0.000000164604 * Temp ^ 5

    End Function

    ''' <summary>
    ''' Computes the ratio Rap of two Eq21a results, one from tbu and one from tbs, after Eq88
    ''' adjusts the tbu side using both temperatures. It then divides Rap by 1 − (1 −
    ''' Rap)·u·Pws/(Bar·1000). When Rap is 1 the correction term vanishes and the result is exactly
    ''' 1.
    ''' </summary>
    Private Function UrDatbu(tbs As Single, tbu As Single) As Single
        Dim Pws As Single, Psd As Double, Transf As Single, Ppd As Single, u As Double, Rap As Single
        Pws = Pvgt0(tbs)
        Ppd = Pvgt0(tbu)
        Psd = F(tbu, Bar)
        ' Ppd is overwritten in place, so Eq21a works on the Pvgt0 value, Eq88 on the Eq21a value,
        ' and the ratio sees only the last.
        Ppd = Eq21a(Bar, Ppd, Psd)
        'ASSUME tbs = tsa        PS(tbs) = pws
        'ASSUME p/ps(tsa) = p/psd
        u = F(tbs, Bar)
        ' Applies the same Eq21a step to the tbs side, giving the divisor of the ratio; u is kept
        ' because the final correction reuses it.
        Transf = Eq21a(Bar, Pws, u)
        Ppd = Eq88(tbu, tbs, Ppd)
        Rap = Ppd / Transf
        UrDatbu = Rap / (1 - (1 - Rap) * (u * Pws / (Bar * 1000)))
    End Function

    ''' <summary>
    ''' 2.718 approximates e, so the result is C100·exp(−SeSf·Ae·NR/(PA·Cpa·Va·1000)), shrinking as
    ''' NR grows. If that fraction equals 1, the result is about 0.368·C100; a fraction of 0 returns
    ''' C100 itself.
    ''' </summary>
    Private Function Bypass(NR As Single, PA As Single, Ae As Single, SeSf As Single, Cpa As Single, Va As Single, C100 As Single) As Single
        Bypass = (2.718) ^ (-(SeSf * Ae * NR / (PA * Cpa * Va * 1000))) * C100
    End Function

    ''' <summary>
    ''' Returns the log-mean of TW2−TSA1 and TW1−Tsa2: with 10 and 5 it gives (10−5)/ln 2 ≈ 7.21.
    ''' </summary>
    Private Function DTMLOG(TW1 As Single, TW2 As Single, TSA1 As Single, Tsa2 As Single) As Single
        On Error Resume Next
        ' Keeps TW1−Tsa2 at least 0.01 so that difference never reaches zero or turns negative.
        ' Tsa2 is ByVal, so the caller's value is untouched.
        If Tsa2 > TW1 Then Tsa2 = TW1 - 0.01

        With Me
            Dim DT1 As Single
            DT1 = Math.Log((TW2 - TSA1) / (TW1 - Tsa2))
            ' Equal differences make the log 0 and the formula 0/0, so the common difference,
            ' which is the limit of the log-mean, is returned.
            If (DT1 = 0.0#) Then
                DTMLOG = TW2 - TSA1
            Else
                DTMLOG = (TW2 - TSA1 - TW1 + Tsa2) / DT1
            End If

        End With
    End Function

    ''' <summary>
    ''' Returns the log-mean of HTSA1−HW2 and HTSA2−HW1 with no clamping: 20 and 10 give 10/ln 2 ≈
    ''' 14.43. If the differences have opposite signs, Math.Log returns NaN, and so does the result.
    ''' </summary>
    Private Function DTMLOGH(HW1 As Single, HW2 As Single, HTSA1 As Single, HTSA2 As Single) As Single
        On Error Resume Next

        With Me
            Dim DT1 As Single
            DT1 = Math.Log((HTSA1 - HW2) / (HTSA2 - HW1))
            ' Equal differences give a zero log, so one difference is returned instead of 0/0.
            If (DT1 = 0.0#) Then
                DTMLOGH = HTSA1 - HW2
            Else
                DTMLOGH = (HTSA1 - HW2 - HTSA2 + HW1) / DT1
            End If

        End With
    End Function

    ''' <summary>
    ''' Performs the same calculation as DTMLOGH, with Hr1 and Hr2 in place of HW1 and HW2.
    ''' </summary>
    Private Function DTMLOGHR(Hr1 As Single, Hr2 As Single, HTSA1 As Single, HTSA2 As Single) As Single
        On Error Resume Next

        With Me
            Dim DT1 As Single
            DT1 = Math.Log((HTSA1 - Hr2) / (HTSA2 - Hr1))
            If (DT1 = 0.0#) Then
                DTMLOGHR = HTSA1 - Hr2
            Else
                DTMLOGHR = (HTSA1 - Hr2 - HTSA2 + Hr1) / DT1
            End If

        End With
    End Function
#End Region

End Class
