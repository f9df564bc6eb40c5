' Refrigerant and moist-air property routines used by the rest of the class. For refrigerants,
' DeltaT1 maps pressure in bar to saturation temperature in K. RPVapSat inverts it or uses its own
' fit, PresTemp and DeltaT build on RPVapSat, and REntLiq integrates the RCslq polynomial into a
' liquid enthalpy. For air, Pvgt0, F and the Eq helpers feed EntalpA, PSpecA and
' PSpecA_Altitudine, which all read the atmospheric pressure in bar from the class field Bar, so
' Bar must be set before they run. The temperature searches in EntaMic, PresTemp and TbuDaUr
' bisect on a helper they assume is monotonic, and they return 0 if their tolerance is never met.
' Option Compare Text makes every refrigerant Select Case ignore letter case, so "r134a" selects
' "R134a".
Option Compare Text

Partial Public Class obbeVikDLL



    'funzione che trova la costante Rc per i vari refrigeranti


    Private Function RCslq(t As Single, Refri As String) As Single


        ' Returns a polynomial in t (°C) for each refrigerant, and REntLiq integrates it as a
        ' specific heat in kJ/kg K. A name with no Case returns 0. Example: R410A at 10 °C gives
        ' 1.603 + 0.0573 + 0.0099 + 0.0019 ≈ 1.672.
        Select Case Refri
            Case "1234yf"
                ' Reciprocal form: the fit is on the denominator, so at 0 °C the result is
                ' 1/0.7768 ≈ 1.287. R152a, R450A, R454C and R515B use the same shape.
                RCslq = 1 / (-0.000000000002 * (t ^ 6) + 0.00000000009 * (t ^ 5) +
                             0.000000005 * (t ^ 4) - 0.0000004 * (t ^ 3) - 0.000008 * (t ^ 2) - 0.002 * t + 0.7768)
            Case "1234ze"
                RCslq = 0.00000000000157650488806828 * (t ^ 6) - 0.000000000187352565815184 * (t ^ 5) +
                        0.00000000993325879971069 * (t ^ 4) - 0.0000000445767811556572 * (t ^ 3) +
                        0.000017129785813172 * (t ^ 2) + 0.00218664334402991 * t + 1.31844564014139
            Case "R134a"
                RCslq = 0.00000000000419618947195522 * (t ^ 6) - 0.000000000552508728268263 * (t ^ 5) +
                        0.0000000315777565196166 * (t ^ 4) - 0.000000491440642636841 * (t ^ 3) +
                        0.0000237995085745328 * (t ^ 2) + 0.00273727648745122 * t + 1.34093347079099
            Case "R152a"
                RCslq = 1 / (-0.00000000000009 * (t ^ 6) - 0.00000000001 * (t ^ 5) +
                             0.0000000003 * (t ^ 4) + 0.00000007 * (t ^ 3) - 0.000007 * (t ^ 2) - 0.0014 * t + 0.5897)
            Case "R22"
                RCslq = 0.00000000000902551329445758 * (t ^ 6) - 0.00000000122048637462373 * (t ^ 5) +
                        0.0000000688457549237867 * (t ^ 4) - 0.00000132023753902907 * (t ^ 3) +
                        0.0000344288046200109 * (t ^ 2) + 0.00278325742916325 * t + 1.1689903304365
            Case "R290"
                RCslq = 0.0000000000163921917864238 * (t ^ 6) - 0.00000000223354147117783 * (t ^ 5) +
                        0.000000125203498503992 * (t ^ 4) - 0.00000233970334779148 * (t ^ 3) +
                        0.0000686462805104752 * (t ^ 2) + 0.00753419330157493 * t + 2.49271422902244
            Case "R32"
                RCslq = 0.000000000465068337382576 * (t ^ 6) - 0.0000000733147681710867 * (t ^ 5) +
                        0.00000420817215161482 * (t ^ 4) - 0.0000991065592674195 * (t ^ 3) +
                        0.000831771854457513 * (t ^ 2) + 0.00729371619254179 * t + 1.72751568643219
            ' R404A and R507 share exactly the same coefficients, so they give identical results.
            Case "R404A"
                RCslq = 1.1694 + 0.00249832 * t + 0.000024315 * (t ^ 2) + 0.000000206939 * (t ^ 3) +
                        0.00000000203837 * (t ^ 4) + 0.0000000000131019 * (t ^ 5) + 0.0000000000000317318 * (t ^ 6)
            Case "R407C"
                RCslq = 0.0000000000551870591334652 * (t ^ 6) - 0.00000000823360066034361 * (t ^ 5) +
                        0.000000461568029640900 * (t ^ 4) - 0.0000102212358737576 * (t ^ 3) +
                        0.00011482747375922 * (t ^ 2) + 0.00374682735236053 * t + 1.41449078447831
            Case "R410A"
                RCslq = 1.603 + 0.005727 * t + 0.00009903 * (t ^ 2) + 0.000001855 * (t ^ 3)
            Case "R448A"
                RCslq = 0.000000000118574607472005 * (t ^ 6) - 0.0000000181580536350251 * (t ^ 5) +
                        0.00000102882435350833 * (t ^ 4) - 0.0000236228442950596 * (t ^ 3) +
                        0.000220703312871812 * (t ^ 2) + 0.00445492178755809 * t + 1.41676376292965
            Case "R449A"
                RCslq = 0.000000000124198973132111 * (t ^ 6) - 0.0000000190834651793436 * (t ^ 5) +
                        0.00000108347259436947 * (t ^ 4) - 0.0000249618832156599 * (t ^ 3) +
                        0.000230126239012834 * (t ^ 2) + 0.00450505137366257 * t + 1.41105458283965
            Case "R450A"
                RCslq = 1 / (-0.0000000000002 * (t ^ 6) - 0.00000000002 * (t ^ 5) + 0.0000000009 * (t ^ 4) +
                             0.00000008 * (t ^ 3) - 0.00001 * (t ^ 2) - 0.0016 * t + 0.7538)
            Case "R452B"
                RCslq = 0.000000000603805613359761 * (t ^ 6) - 0.0000000962619094649753 * (t ^ 5) +
                        0.00000555976279743212 * (t ^ 4) - 0.000132237086220421 * (t ^ 3) +
                        0.00108597727832461 * (t ^ 2) + 0.00765217323850872 * t + 1.58776391174587
            Case "R454B"
                RCslq = 0.000000000445966320115161 * (t ^ 6) - 0.0000000704816573613174 * (t ^ 5) +
                        0.00000405291521073949 * (t ^ 4) - 0.0000957361978049548 * (t ^ 3) +
                        0.000797444446892920 * (t ^ 2) + 0.00692766615288104 * t + 1.60591613739486
            Case "R454C"
                RCslq = 1 / (-0.0000000000005 * (t ^ 6) - 0.00000000005 * (t ^ 5) + 0.0000000003 * (t ^ 4) +
                             0.00000006 * (t ^ 3) - 0.00001 * (t ^ 2) - 0.0022 * t + 0.7094)
            Case "R507"
                RCslq = 1.1694 + 0.00249832 * t + 0.000024315 * (t ^ 2) + 0.000000206939 * (t ^ 3) +
                        0.00000000203837 * (t ^ 4) + 0.0000000000131019 * (t ^ 5) + 0.0000000000000317318 * (t ^ 6)
            Case "R513A"
                RCslq = 0.00000000000676980916918119 * (t ^ 6) - 0.000000000886624510360647 * (t ^ 5) +
                        0.0000000495978793740459 * (t ^ 4) - 0.000000908490081231323 * (t ^ 3) +
                        0.0000225602208863349 * (t ^ 2) + 0.00352322546468223 * t + 1.30309743016865
            Case "R515B"
                RCslq = 1 / (-0.0000000000001 * (t ^ 6) - 0.00000000001 * (t ^ 5) + 0.0000000004 * (t ^ 4) +
                             0.00000004 * (t ^ 3) - 0.000009 * (t ^ 2) - 0.0014 * t + 0.7694)
            Case "R744"
                ' The fifth- and sixth-power coefficients are vanishingly small, so this fit acts
                ' as a quartic. REntLiq only samples it between -5 and 25 °C.
                RCslq = 0.000000000000000000000200309944981372 * (t ^ 6) -
                        0.0000000000000000000145801077966948 * (t ^ 5) + 0.0000200000000000004 * (t ^ 4) -
                        0.000400000000000005 * (t ^ 3) + 0.00260000000000003 * (t ^ 2) + 0.0444000000000001 * t + 2.5115
        End Select


    End Function


    'funzione che restituisce il DeltaT procedura automatica

    Private Function DeltaT1(Pressione As Single, Refr As String) As Single

        'il delta T ha bisogno della Pressione e del refrigerante


        Select Case Refr
            ' Saturation temperature in K from pressure in bar, written either as a power law or
            ' as a sixth-degree polynomial. Example: 1234yf at 1 bar gives 237.815 K. R22, R448A,
            ' R452B and R744 return 0, as does an unknown name. For these DeltaT returns 0, and
            ' RPVapSat gives them their own fits instead of calling this function.
            Case "1234yf"
                DeltaT1 = 237.815 * (Pressione ^ 0.121573)
            Case "1234ze"
                DeltaT1 = -0.000000802629 * (Pressione ^ 6) + 0.00010202 * (Pressione ^ 5) -
                          0.005186827 * (Pressione ^ 4) + 0.135653785 * (Pressione ^ 3) -
                          1.990929827 * (Pressione ^ 2) + 18.99669905 * Pressione + 239.2101609
            Case "R134a"
                DeltaT1 = -0.000000460647 * (Pressione ^ 6) + 0.000064428 * (Pressione ^ 5) -
                          0.003597384 * (Pressione ^ 4) + 0.103066059 * (Pressione ^ 3) -
                          1.65069218 * (Pressione ^ 2) + 17.0671113 * Pressione + 234.0400134
            Case "R152a"
                DeltaT1 = 241.7157 * (Pressione ^ 0.120971)
            Case "R22"
                DeltaT1 = 0
            Case "R290"
                DeltaT1 = -0.000000371539 * (Pressione ^ 6) + 0.0000527497 * (Pressione ^ 5) -
                          0.003004759 * (Pressione ^ 4) + 0.088529588 * (Pressione ^ 3) -
                          1.478887654 * (Pressione ^ 2) + 16.47550706 * Pressione + 220.0205549
            Case "R32"
                DeltaT1 = -0.000000157078 * (Pressione ^ 6) + 0.0000263911 * (Pressione ^ 5) -
                          0.001763184 * (Pressione ^ 4) + 0.06014525 * (Pressione ^ 3) -
                          1.138480393 * (Pressione ^ 2) + 13.71857735 * Pressione + 211.9061369
            Case "R404A"
                DeltaT1 = -0.00000105851 * (Pressione ^ 6) + 0.000125298 * (Pressione ^ 5) -
                          0.005938004 * (Pressione ^ 4) + 0.14498699 * (Pressione ^ 3) -
                          1.991969081 * (Pressione ^ 2) + 17.89334884 * Pressione + 213.3247109
            Case "R407C"
                DeltaT1 = -0.00000033803 * (Pressione ^ 6) + 0.0000479653 * (Pressione ^ 5) -
                          0.002730439 * (Pressione ^ 4) + 0.080360512 * (Pressione ^ 3) -
                          1.339331117 * (Pressione ^ 2) + 14.72673677 * Pressione + 226.7813886
            Case "R410A"
                DeltaT1 = -0.0000002403251814793300 * (Pressione ^ 6) + 0.0000372148888235877 * (Pressione ^ 5) -
                          0.00229660257226547 * (Pressione ^ 4) + 0.072572412642034 * (Pressione ^ 3) -
                          1.27763154665298 * (Pressione ^ 2) + 14.4181402696062 * Pressione + 211.258296169107
            Case "R448A"
                DeltaT1 = 0
            Case "R449A"
                DeltaT1 = -0.000000727496 * (Pressione ^ 6) + 0.0000924831 * (Pressione ^ 5) -
                          0.004702109 * (Pressione ^ 4) + 0.122960387 * (Pressione ^ 3) -
                          1.803789341 * (Pressione ^ 2) + 17.14296294 * Pressione + 221.6088717
            Case "R450A"
                DeltaT1 = 243.5359 * (Pressione ^ 0.118329)
            Case "R452B"
                DeltaT1 = 0
            Case "R454B"
                DeltaT1 = -0.000000163902 * (Pressione ^ 6) + 0.0000275223 * (Pressione ^ 5) -
                          0.001838167 * (Pressione ^ 4) + 0.062692455 * (Pressione ^ 3) -
                          1.187204434 * (Pressione ^ 2) + 14.29269516 * Pressione + 218.5118658
            Case "R454C"
                DeltaT1 = 233.9049 * (Pressione ^ 0.11063)
            Case "R507"
                DeltaT1 = -0.000000724468 * (Pressione ^ 6) + 0.000092086 * (Pressione ^ 5) -
                          0.00468212 * (Pressione ^ 4) + 0.122476176 * (Pressione ^ 3) -
                          1.798350726 * (Pressione ^ 2) + 17.18654825 * Pressione + 212.8591117
            Case "R513A"
                DeltaT1 = -0.000000778991 * (Pressione ^ 6) + 0.0000990021 * (Pressione ^ 5) -
                          0.005032782 * (Pressione ^ 4) + 0.131611425 * (Pressione ^ 3) -
                          1.931632081 * (Pressione ^ 2) + 18.44677771 * Pressione + 230.7415282
            Case "R515B"
                DeltaT1 = 247.3984 * (Pressione ^ 0.118911)
            Case "R744"
                DeltaT1 = 0
        End Select


    End Function

    'funzione che trova la pressione di saturazione (bar assoluti) partendo dalla temperatura

    Private Function RPVapSat(t As Single, Refri As String) As Single

        ' Pressure search limits in bar. The bisection narrows both in place, so they hold the fit
        ' limits only until the loop starts.
        Dim PressMin As Single = 1.7
        Dim PressMax As Single = 45
        ' DeltaT1 works in kelvin, so the target is converted once here.
        Dim TempK As Single = t + 273.15
        Dim TempMin As Single
        Dim PressInte As Single
        Dim i As Integer

        ' As in the siblings, a name with no matching Case leaves the result at 0.
        Select Case Refri
            ' DeltaT1 holds no data for these four. They use ln p = A - B / (t + C) fitted to
            ' published saturation tables; for R448A and R452B the line runs through the dew point
            ' at 1.01325 bar and the critical point (R448A -39.8 °C and 83.7 °C, 46.6 bar; R452B
            ' -50.3 °C and 77.1 °C, 52.2 bar).
            Case "R22"
                ' Uses t in °C with its own offset. At 0 °C: 2047.17/250.3 ≈ 8.179, and exp(9.7838
                ' - 8.179) ≈ 4.98 bar.
                RPVapSat = System.Math.Exp(9.7838 - 2047.17 / (t + 250.3))
            Case "R448A"
                RPVapSat = System.Math.Exp(11.0753 - 2581.4 / (t + 273.15))
            Case "R452B"
                RPVapSat = System.Math.Exp(10.8503 - 2415.1 / (t + 273.15))
            Case "R744"
                ' Above the critical point (31 °C) the fit goes on rising.
                RPVapSat = System.Math.Exp(10.8846 - 2015.71 / (t + 274.95))
            Case "1234yf", "1234ze", "R134a", "R152a", "R290", "R32", "R404A", "R407C", "R410A",
                 "R449A", "R450A", "R454B", "R454C", "R507", "R513A", "R515B"
                ' DeltaT1 gives the saturation temperature in K at a pressure in bar; it is inverted
                ' here. Its fits hold from about PressMin up. Below that the curve goes on with ln p
                ' linear in 1/T (Clausius-Clapeyron), with the slope DeltaT1 has between PressMin
                ' and twice PressMin, so evaporating temperatures down to -45 °C stay sensible.
                TempMin = DeltaT1(PressMin, Refri)
                If TempK <= TempMin Then
                    ' At TempK = TempMin the exponent is 0 and the result is PressMin. At TempK =
                    ' DeltaT1(2*PressMin) the fraction would be 1 and the result 2*PressMin, so
                    ' the extension joins the fit with the same slope.
                    RPVapSat = PressMin * System.Math.Exp(System.Math.Log(2) * (1 / TempMin - 1 / TempK) / (1 / TempMin - 1 / DeltaT1(2 * PressMin, Refri)))
                    Exit Function
                End If
                ' Bisection between PressMin and PressMax. Past the top of a fit that bends back below
                ' PressMax (R404A near 67 °C) the result goes to PressMax, so it never falls.
                For i = 1 To 30
                    PressInte = (PressMin + PressMax) / 2
                    ' Relies on DeltaT1 rising with pressure: a saturation temperature below the
                    ' target means the pressure sought is higher. Thirty halvings of the 43.3 bar
                    ' span leave about 4e-8 bar.
                    If DeltaT1(PressInte, Refri) < TempK Then
                        PressMin = PressInte
                    Else
                        PressMax = PressInte
                    End If
                Next i
                RPVapSat = (PressMin + PressMax) / 2
        End Select


    End Function

    'funzione che trova l'entalpia del liquido saturo integrando RCslq da 0 °C (200 kJ/kg a 0 °C)

    Private Function REntLiq(t As Single, Refri As String) As Single

        ' RCslq follows the data between TempMin and TempMax; outside that range the specific
        ' heat is held at its value at the edge, so the enthalpy goes on in a straight line.
        Dim TempMin As Single = -50
        Dim TempMax As Single = 65
        ' For t below 0 the step is negative, so the sum runs downward and the result falls below
        ' 200. For t = 0 the step is 0 and the result is exactly 200.
        Dim Passo As Single = t / 20
        Dim Somma As Single = 0
        Dim Peso As Single
        Dim i As Integer

        ' The cases only set the range over which RCslq is sampled. The first group keeps the
        ' -50..65 °C defaults.
        Select Case Refri
            Case "1234yf", "R152a", "R404A", "R410A", "R450A", "R454C", "R507", "R515B"
            Case "1234ze", "R134a", "R22", "R290", "R513A"
                TempMin = -20
            Case "R32", "R407C", "R448A", "R449A", "R452B", "R454B"
                TempMin = -5
            Case "R744"
                ' No liquid above the critical point (31 °C).
                TempMin = -5
                TempMax = 25
            Case Else
                ' An unknown name returns 0, as in the siblings.
                Exit Function
        End Select

        ' Simpson's rule over 20 steps from 0 °C to t. R134a at 40 °C gives about 256.4.
        For i = 0 To 20
            If i = 0 Or i = 20 Then
                Peso = 1
            ElseIf i Mod 2 = 1 Then
                Peso = 4
            Else
                Peso = 2
            End If
            ' The clamp acts on each sample temperature, not on t, so the span of the integral
            ' stays 0 to t.
            Somma += Peso * RCslq(System.Math.Min(TempMax, System.Math.Max(TempMin, i * Passo)), Refri)
        Next i

        ' Simpson's rule: step/3 times the weighted sum of 21 samples, with weights 1, 4, 2, …, 2,
        ' 4, 1.
        REntLiq = 200 + Somma * Passo / 3


    End Function

    'funzione che trova la temperatura partendo dall'entalpia del vapore
    Private Function EntaMic(Enta As Single, Pres As Single, Refri As String, Te2 As Single) As Single


        ' Searches 50..200 °C for the vapour temperature at pressure Pres. Because REntalpVap is
        ' taken to rise with temperature, a value above Enta lowers the upper bound.
        Dim TempMin As Single = 50
        Dim TempMax As Single = 200
        Dim TempInte As Single
        Dim EntaInte As Single
        Dim i As Single


        ' Twenty halvings shrink the 150 K span to about 0.00014 K. If the 0.1 % relative
        ' tolerance on enthalpy is still unmet, the function ends without an assignment and
        ' returns 0.
        For i = 1 To 20
            TempInte = (TempMin + TempMax) / 2
            EntaInte = REntalpVap(TempInte, Pres, Refri)
            If System.Math.Abs((EntaInte - Enta) / Enta) < 0.001 Then
                EntaMic = TempInte
                Exit Function
            Else


                If EntaInte > Enta Then
                    TempMax = TempInte
                Else
                    TempMin = TempInte
                End If


            End If


        Next i


    End Function

    'funzione che trova la temperatura di saturazione partendo dalla pressione
    Private Function PresTemp(Pres As Single, Refri As String) As Single


        ' Only saturation temperatures between 5 and 90 °C can be found. For example, R22 at 4.98
        ' bar saturates near 0 °C, below the floor, so the search never meets the tolerance and
        ' returns 0.
        Dim TempMin As Single = 5
        Dim TempMax As Single = 90
        Dim TempInte As Single
        Dim PrecInte As Single
        Dim i As Single


        For i = 1 To 200
            TempInte = (TempMin + TempMax) / 2
            PrecInte = RPVapSat(TempInte, Refri)
            ' The tolerance is relative, 0.1 % of Pres. RPVapSat is taken to rise with
            ' temperature, so an overshoot lowers the upper bound.
            If System.Math.Abs((PrecInte - Pres) / Pres) < 0.001 Then
                PresTemp = TempInte
                Exit Function
            Else


                If PrecInte > Pres Then
                    TempMax = TempInte
                Else
                    TempMin = TempInte
                End If


            End If


        Next i


    End Function

    'calcolo della temperatura corretta tramite l'utilizzo del DeltaT
    Private Function DeltaT(T As Single, Refr As String, PerditeCaricoFreon As Single) As Single


        'calcolo della Pressione di Saturazione
        Dim Psatu As Single = RPVapSat(T, Refr)
        'calcolo del delta T
        Dim DeltaT11 = DeltaT1(Psatu, Refr)


        'calcolo della pressione di saturazione con le perdite di carico applicate
        Dim Ppera = Psatu + PerditeCaricoFreon / 100
        'calcolo della nuova temperatura di evaporazione 
        Dim DeltaT22 = DeltaT1(Ppera, Refr)
        'calcolo del delta T da sommare agli altri scambi termici
        Return (DeltaT22 - DeltaT11)


    End Function

    ''' <summary>
    ''' A polynomial correction in t (°C) and Ptot = Pres * 100, which is kPa when Pres is in bar.
    ''' EntalpA passes it to Eq21a as fCorr. At t = 0 and Ptot = 0 it equals 1.00243.
    ''' </summary>
    Private Function F(t As Single, Pres As Single) As Double

        Dim Ptot As Single = Pres * 100

        F = 1.00243 - 0.000112815 * Ptot + 0.00000390957 * Ptot ^ 2 - 0.0000000406844 * Ptot ^ 3
        F = F + 0.000000000147933 * Ptot ^ 4 + 0.0000284994 * t - 0.000000700526 * Ptot * t
        F = F + 0.00000000571617 * Ptot ^ 2 * t - 0.0000000000249966 * Ptot ^ 3 * t + 0.000000250524 * t ^ 2
        F = F + 0.00000000358789 * Ptot * t ^ 2 - 0.00000000000438071 * Ptot ^ 2 * t ^ 2 + 0.00000000431254 * t ^ 3 + 0.0000000000217987 * Ptot * t ^ 3
        F = F - 0.000000000101246 * t ^ 4

    End Function


    Private Function Eq20(ptot As Single, Pw As Single) As Single

        ' Humidity ratio from partial vapour pressure. Multiplying ptot by 1000 puts bar on the
        ' same hPa scale as Pvgt0's result. Example: Pw 23.4 with ptot 1.01325 gives
        ' 0.62198*23.4/989.85 ≈ 0.0147 kg/kg.
        Eq20 = 0.62198 * Pw / (ptot * 1000 - Pw)


    End Function


    Private Function Eq21a(P As Single, Pw As Single, fCorr As Double) As Single

        ' Same ratio as Eq20, with the vapour pressure scaled by fCorr in both numerator and
        ' denominator. EntalpA uses it for saturation at the wet-bulb temperature.
        Eq21a = 0.62198 * fCorr * Pw / (P * 1000 - fCorr * Pw)


    End Function

    Private Function Eq26(Temp As Single, Pres As Single, w As Single) As Single

        ' Ideal-gas specific volume in m³ per kg of dry air, with Pres converted from bar to Pa.
        ' At 20 °C, 1.01325 bar and w = 0: 287.055*293.15/101325 ≈ 0.8305, whose inverse 1.204 is
        ' what PSpecA returns.
        Eq26 = 287.055 * (Temp + 273.15) * (1 + 1.6078 * w) / (Pres * 100000)


    End Function


    Private Function Eq80(t As Single, w As Single) As Single

        ' Moist-air enthalpy in kJ/kg dry air: the dry part t plus the vapour part w*(2501 + 1.805
        ' t). At 20 °C with w = 0.0147 this gives 20 + 0.0147*2537.1 ≈ 57.3.
        Eq80 = (t + w * (2501 + 1.805 * t))


    End Function


    Private Function Eq88(tbu As Single, tbs As Single, ws As Single) As Single

        ' Actual humidity ratio from dry bulb tbs, wet bulb tbu and the saturated ratio ws at tbu.
        ' When tbs equals tbu, numerator and denominator share the factor 2501 - 2.381 t, so the
        ' result is ws.
        Eq88 = ((2501 - 2.381 * tbu) * ws - (tbs - tbu)) / (2501 + 1.805 * tbs - 4.186 * tbu)


    End Function

    Private Function Pvgt0(Temp As Single) As Single

        'conversione in Kelvin
        Dim TempK As Single = Temp + 273.15

        ' The log of the saturation pressure over liquid water in Pa, as a function of kelvin.
        Dim lnpvgt0 As Single = -5800.2206 / TempK + 1.3914993 - 0.048640239 * TempK
        lnpvgt0 = lnpvgt0 + 0.000041764768 * TempK ^ 2 - 0.000000014452093 * TempK ^ 3 + 6.5459673 * System.Math.Log(TempK)

        ' Dividing by 100 gives hPa, about 23.4 at 20 °C, the scale Eq20 and Eq21a expect.
        Pvgt0 = (System.Math.Exp(lnpvgt0)) / 100


    End Function


    'funzione che trova la temperatura bulbo umido partendo dall'umidita realtiva

    Private Function TbuDaUr(tbs As Single, UR As Single) As Single


        ' At 100 % the wet bulb equals the dry bulb, so no search is needed.
        If UR = 100 Then
            TbuDaUr = tbs
            Exit Function
        End If

        Dim TempMin As Single = -20
        Dim TempMax As Single = 90
        Dim TempInte As Single
        Dim PrecInte As Single
        Dim i As Integer


        ' Bisects the wet bulb between -20 and 90 °C, taking UrDatbu(tbs, tbu) to rise with tbu.
        ' The tolerance is 0.001 percentage points absolute. If 101 passes do not reach it, the
        ' result is 0.
        For i = 0 To 100

            TempInte = (TempMin + TempMax) / 2
            PrecInte = UrDatbu(tbs, TempInte) * 100

            If System.Math.Abs(PrecInte - UR) > 0.001 Then
                If PrecInte > UR Then
                    TempMax = TempInte
                Else
                    TempMin = TempInte
                End If
            Else
                TbuDaUr = TempInte
                Exit Function
            End If

        Next i


    End Function


    Private Function EntalpA(tbu As Single, tbs As Single) As Single

        ' Saturation pressure and the fCorr correction at the wet bulb give the saturated ratio.
        ' Eq88 turns that into the actual ratio, and Eq80 turns it into kJ/kg dry air. The
        ' pressure comes from Bar.
        Dim pvstbu As Single = Pvgt0(tbu)
        Dim fCorr As Double = F(tbu, Bar)
        Dim w1s As Single = Eq21a(Bar, pvstbu, fCorr)
        Dim w As Single = Eq88(tbu, tbs, w1s)
        EntalpA = Eq80(tbs, w)

    End Function

    Private Function CalSpecA(Temp As Single) As Single

        Dim TempK As Single = Temp + 273.15


        ' A cubic in kelvin. At 300 K (26.85 °C) it gives 1.0507 - 0.1094 + 0.0755 - 0.0104 ≈
        ' 1.0065.
        CalSpecA = (1.0507 - 0.0003645 * TempK + 0.0000008388 * TempK ^ 2 - 0.0000000003848 * TempK ^ 3)

    End Function

    'calcolo peso specifico dell'aria
    Private Function PSpecA(Temp As Single, Umid As Single) As Single

        Dim h As Single
        Dim P As Single
        ' Umid is a percentage. At exactly 0 a dry-air fit in P is used; otherwise the density is
        ' 1 over Eq26's specific volume, which is per kg of dry air.
        If Umid = 0 Then
            P = Bar
            Dim a1 As Single = (-0.000442721 + 0.784104 / P + 0.00000542087 / P ^ 2)
            Dim a2 As Single = (0.00000855954 + 0.00287057 / P - 0.0000000061922 / P ^ 2)
            Dim a3 As Single = (-0.0000000388048 - 0.000000000106273 * P + 0.000000000000746392 * P ^ 2)
            Dim a4 As Single = (0.000000000115882 + 0.000000000000692933 * P - 0.00000000000000252655 * P ^ 2)
            ' The reciprocal of a cubic in Temp whose four coefficients each depend on the
            ' pressure P.
            PSpecA = (1 / (a1 + a2 * Temp + a3 * Temp ^ 2 + a4 * Temp ^ 3))
        Else

            Dim pvstbu As Single = Pvgt0(Temp)
            ' Partial pressure is the saturation pressure times relative humidity. At 20 °C and 50
            ' % it is about 11.7 hPa.
            Dim Pwf As Single = pvstbu * Umid / 100

            Dim Wfr As Single = Eq20(Bar, Pwf)


            h = Eq26(Temp, Bar, Wfr)
            PSpecA = 1 / h
        End If


    End Function


    'calcolo peso specifico dell'aria corretto per l'altitudine
    Private Function PSpecA_Altitudine(Temp As Single, Umid As Single, Altitude As Single) As Single

        Dim h As Single
        Dim P As Single
        ' Same two branches as PSpecA, still at pressure Bar. Altitude enters only through the
        ' linear factor 1 - 0.00008*Altitude, which is 0.92 at 1000 and reaches 0 at 12500.
        If Umid = 0 Then
            P = Bar
            Dim a1 As Single = (-0.000442721 + 0.784104 / P + 0.00000542087 / P ^ 2)
            Dim a2 As Single = (0.00000855954 + 0.00287057 / P - 0.0000000061922 / P ^ 2)
            Dim a3 As Single = (-0.0000000388048 - 0.000000000106273 * P + 0.000000000000746392 * P ^ 2)
            Dim a4 As Single = (0.000000000115882 + 0.000000000000692933 * P - 0.00000000000000252655 * P ^ 2)
            PSpecA_Altitudine = (1 / (a1 + a2 * Temp + a3 * Temp ^ 2 + a4 * Temp ^ 3)) * (-0.00008 * Altitude + 1)
        Else

            Dim pvstbu As Single = Pvgt0(Temp)
            Dim Pwf As Single = pvstbu * Umid / 100

            Dim Wfr As Single = Eq20(Bar, Pwf)
            h = Eq26(Temp, Bar, Wfr)

            ' Division binds first, so this is the density 1/h scaled by the altitude factor, as
            ' in the dry branch.
            PSpecA_Altitudine = 1 / h * (-0.00008 * Altitude + 1)

        End If

    End Function

End Class
