' Evaluates per-refrigerant curve fits: REntalpVapSat and RConGas take a temperature t, and
' REntalpVap takes t and a pressure P. Each picks its coefficients by matching Refri against the
' same twenty refrigerant names. The three private functions share no state and call nothing else,
' so they can be called in any order. Option Compare Text makes those Select Case string matches
' case-insensitive, so "r134a" selects the R134a branch. No function has a Case Else, so a name
' outside the list leaves the Single result at its default of 0, and RConGas then returns 0 /
' 1000, still 0.
Option Compare Text

Imports System.Math

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Returns a sixth-degree polynomial in t, with coefficients chosen by Refri. At t = 0 every
    ''' branch reduces to its constant term, for example 363.35 for 1234yf. t is neither checked nor
    ''' clamped, so any value is evaluated as given, and the t ^ 6 and t ^ 5 terms grow quickly as t
    ''' moves away from zero.
    ''' </summary>
    Private Function REntalpVapSat(t As Single, Refri As String) As Single
        Select Case Refri
            Case "1234yf"
                ' VB's ^ operator yields Double, so scale factors such as 10 ^ -11 and every power
                ' of t are computed in Double, and the sum is narrowed to Single only on
                ' assignment. Worked example at t = 10: 363.35 + 6.595 - 0.11 - 0.03 + 0.002 +
                ' 0.0004 - 0.00008 gives about 369.807.
                REntalpVapSat = -8 * 10 ^ -11 * t ^ 6 + 4 * 10 ^ -9 * t ^ 5 + 2 * 10 ^ -7 * t ^ 4 - 3 * 10 ^ -5 * t ^ 3 - 0.0011 * t ^ 2 + 0.6595 * t + 363.35
            Case "1234ze"
                REntalpVapSat = -7.9999999999778E-12 * t ^ 6 + 2.99999999996368E-10 * t ^ 5 - 3.99999999998165E-08 * t ^ 4 - 7.00000000000074E-06 * t ^ 3 - 0.000800000000000172 * t ^ 2 + 0.686200000000003 * t + 384.18
            Case "R134a"
                REntalpVapSat = -2.99999999999457E-11 * t ^ 6 + 3.99999999998937E-09 * t ^ 5 - 1.99999999999279E-07 * t ^ 4 - 5.00000000001888E-06 * t ^ 3 - 0.00109999999999988 * t ^ 2 + 0.583500000000001 * t + 398.6
            Case "R152a"
                REntalpVapSat = -1 * 10 ^ -11 * t ^ 6 - 1 * 10 ^ -9 * t ^ 5 + 6 * 10 ^ -8 * t ^ 4 - 9 * 10 ^ -7 * t ^ 3 - 0.0017 * t ^ 2 + 0.6676 * t + 507.2
            Case "R22"
                REntalpVapSat = -4.99999999999801E-11 * t ^ 6 + 5.99999999999686E-09 * t ^ 5 - 3.99999999999814E-07 * t ^ 4 - 2.00000000000533E-06 * t ^ 3 - 0.00179999999999995 * t ^ 2 + 0.368900000000001 * t + 405.05
            Case "R290"
                REntalpVapSat = -9.99999999999238E-11 * t ^ 6 + 9.99999999998632E-09 * t ^ 5 - 8.99999999999067E-07 * t ^ 4 - 1.00000000003144E-06 * t ^ 3 - 0.00209999999999945 * t ^ 2 + 1.1024 * t + 574.87
            Case "R32"
                REntalpVapSat = -1.00000000000014E-09 * t ^ 6 + 2.00000000000025E-07 * t ^ 5 - 1.00000000000016E-05 * t ^ 4 + 0.000200000000000041 * t ^ 3 - 0.00620000000000023 * t ^ 2 + 0.180399999999996 * t + 515.34
            Case "R404A"
                REntalpVapSat = -4 * 10 ^ -11 * t ^ 6 - 8 * 10 ^ -9 * t ^ 5 - 3 * 10 ^ -7 * t ^ 4 + 2 * 10 ^ -6 * t ^ 3 - 0.0016 * t ^ 2 + 0.482 * t + 365.62
            Case "R407C"
                REntalpVapSat = -1.99999999999992E-10 * t ^ 6 + 2.99999999999988E-08 * t ^ 5 - 1.99999999999995E-06 * t ^ 4 + 1.99999999999999E-05 * t ^ 3 - 0.00220000000000002 * t ^ 2 + 0.483300000000001 * t + 409.51
            Case "R410A"
                REntalpVapSat = -2.13292999999426E-11 * t ^ 6 - 4.0621200000118E-09 * t ^ 5 - 2.12466999999189E-07 * t ^ 4 - 1.14375000000198E-05 * t ^ 3 - 0.00294357999999993 * t ^ 2 + 0.279161000000001 * t + 422.476
            Case "R448A"
                REntalpVapSat = -3.0000000000009E-10 * t ^ 6 + 5.00000000000181E-08 * t ^ 5 - 3.00000000000132E-06 * t ^ 4 + 4.00000000000399E-05 * t ^ 3 - 0.00240000000000038 * t ^ 2 + 0.483699999999999 * t + 400.72
            Case "R449A"
                REntalpVapSat = -3.52605528517917E-10 * t ^ 6 + 4.94611612533623E-08 * t ^ 5 - 2.82359401525156E-06 * t ^ 4 + 4.48803427133872E-05 * t ^ 3 - 0.00242015609317943 * t ^ 2 + 0.484533562742779 * t + 398.689910082387
            Case "R450A"
                REntalpVapSat = -1 * 10 ^ -11 * t ^ 6 - 1 * 10 ^ -9 * t ^ 5 + 3 * 10 ^ -8 * t ^ 4 - 3 * 10 ^ -6 * t ^ 3 - 0.0011 * t ^ 2 + 0.6338 * t + 390.2
            Case "R452B"
                REntalpVapSat = -1.00000000000005E-09 * t ^ 6 + 2.00000000000008E-07 * t ^ 5 - 1.00000000000004E-05 * t ^ 4 + 0.000200000000000004 * t ^ 3 - 0.00529999999999985 * t ^ 2 + 0.307999999999997 * t + 456.65
            Case "R454B"
                REntalpVapSat = -9.99999999999976E-10 * t ^ 6 + 1.99999999999995E-07 * t ^ 5 - 8.99999999999966E-06 * t ^ 4 + 0.00019999999999999 * t ^ 3 - 0.00489999999999992 * t ^ 2 + 0.3146 * t + 460.95
            Case "R454C"
                REntalpVapSat = -2 * 10 ^ -10 * t ^ 6 + 3 * 10 ^ -9 * t ^ 5 + 9 * 10 ^ -7 * t ^ 4 - 3 * 10 ^ -5 * t ^ 3 - 0.003 * t ^ 2 + 0.5682 * t + 389.45
            Case "R507"
                REntalpVapSat = -6 * 10 ^ -11 * t ^ 6 - 8 * 10 ^ -9 * t ^ 5 - 2 * 10 ^ -7 * t ^ 4 + 2 * 10 ^ -6 * t ^ 3 - 0.0018 * t ^ 2 + 0.4747 * t + 360.32
            Case "R513A"
                REntalpVapSat = -1.00000000000005E-09 * t ^ 6 + 2.00000000000008E-07 * t ^ 5 - 1.00000000000004E-05 * t ^ 4 + 0.000200000000000004 * t ^ 3 - 0.00529999999999985 * t ^ 2 + 0.307999999999997 * t + 456.65
            Case "R515B"
                REntalpVapSat = -6 * 10 ^ -12 * t ^ 6 - 8 * 10 ^ -10 * t ^ 5 + 7 * 10 ^ -9 * t ^ 4 - 4 * 10 ^ -6 * t ^ 3 - 0.0008 * t ^ 2 + 0.6776 * t + 378.84
            Case "R744"
                ' This is the only branch in this function with a negative coefficient on t
                ' (-0.6424), so near t = 0 its result falls as t rises while the other branches
                ' rise.
                REntalpVapSat = -3.00000000000019E-07 * t ^ 6 + 2.00000000000014E-05 * t ^ 5 - 0.00030000000000004 * t ^ 4 + 0.00150000000000046 * t ^ 3 - 0.0109000000000014 * t ^ 2 - 0.642400000000013 * t + 430.91
        End Select
    End Function

    ''' <summary>
    ''' Returns a second-order surface in t and P made of six terms: a constant, a linear term in
    ''' each of t and P, the square of each, and a P * t cross term. Every branch has all six terms,
    ''' although the order they are written in varies. Because the cross term couples the two
    ''' inputs, the effect of raising P at a fixed t depends on t, and the reverse holds too.
    ''' </summary>
    Private Function REntalpVap(t As Single, P As Single, Refri As String) As Single
        Select Case Refri
            Case "1234yf"
                REntalpVap = 370.588702 + 0.846506164 * t - 2.12861552 * P + 0.000745531948 * t ^ 2 + 0.0190418962 * P * t - 0.0406899495 * P ^ 2
            Case "1234ze"
                REntalpVap = 390.0406 - 1.814937 * P - 0.02697 * P ^ 2 + 0.727805 * t + 0.002804 * t ^ 2 + 0.0077312 * P * t
            Case "R134a"
                ' Worked example at t = 10 and P = 3: 406.2887 - 5.65902 - 0.243 + 7.0938 + 0.254
                ' + 0.284946 gives about 408.019.
                REntalpVap = 406.2887 - 1.88634 * P - 0.027 * P ^ 2 + 0.70938 * t + 0.00254 * t ^ 2 + 0.0094982 * P * t
            Case "R152a"
                REntalpVap = 517.595779 + 0.981806525 * t - 3.73408285 * P + 0.000751305994 * t ^ 2 + 0.0314960797 * P * t - 0.0499855967 * P ^ 2
            Case "R22"
                REntalpVap = 414.91 - 1.82 * P - 0.02275 * P ^ 2 + 0.63295 * t + 0.0002574 * t ^ 2 + 0.015445 * P * t
            Case "R290"
                REntalpVap = 594.68 - 3.3658 * P - 0.0271344 * P ^ 2 + 1.392165 * t + 0.005197 * t ^ 2 + 0.0159856 * P * t
            Case "R32"
                REntalpVap = 541.66 - 2.93 * P - 0.0267 * P ^ 2 + 0.8693 * t - 0.0009922 * t ^ 2 + 0.02957 * P * t
            Case "R404A"
                REntalpVap = 415.964 - 2.31983 * P + 0.00419221 * P ^ 2 + 0.725845 * t + 0.0112122 * P * t - 0.000279924 * t ^ 2
            Case "R407C"
                REntalpVap = 420.88 - 2.2499 * P - 0.0265 * P ^ 2 + 0.80237 * t + 0.00030264 * t ^ 2 + 0.020765 * P * t
            Case "R410A"
                REntalpVap = 442.12 - 2.2144 * P - 0.0267 * P ^ 2 + 0.7707 * t + 0.0001633 * t ^ 2 + 0.0243123 * P * t
            Case "R448A"
                REntalpVap = 412.79447 - 1.7897257 * P - 0.027225 * P ^ 2 + 0.729919 * t + 0.001991918 * t ^ 2 + 0.0138378 * P * t
            Case "R449A"
                REntalpVap = 410.76587 - 1.8010817 * P - 0.0272256 * P ^ 2 + 0.7316897 * t + 0.001993689 * t ^ 2 + 0.013828 * P * t
            Case "R450A"
                REntalpVap = 392.409651 + 0.842859797 * t - 2.22000288 * P + 0.000540570148 * t ^ 2 + 0.0133133738 * P * t - 0.0144606173 * P ^ 2
            Case "R452B"
                REntalpVap = 476.95336 - 2.17845 * P - 0.02737 * P ^ 2 + 0.7766 * t + 0.00134856 * t ^ 2 + 0.01888099 * P * t
            Case "R454B"
                REntalpVap = 481.1236 - 2.168 * P - 0.02735 * P ^ 2 + 0.7746 * t + 0.0015855 * t ^ 2 + 0.017834 * P * t
            Case "R454C"
                REntalpVap = 399.815802 + 0.861347355 * t - 2.15926598 * P + 0.000577292673 * t ^ 2 + 0.0128417238 * P * t - 0.00709869677 * P ^ 2
            Case "R507"
                ' Uses the same six coefficients as the R404A branch, so both names return
                ' identical values for equal t and P.
                REntalpVap = 415.964 - 2.31983 * P + 0.00419221 * P ^ 2 + 0.725845 * t + 0.0112122 * P * t - 0.000279924 * t ^ 2
            Case "R513A"
                REntalpVap = 383.63593 - 1.7908894 * P - 0.027056 * P ^ 2 + 0.7330132 * t + 0.00260539 * t ^ 2 + 0.0094662 * P * t
            Case "R515B"
                REntalpVap = 383.214684 + 0.85019897 * t - 2.14119877 * P + 0.000553005805 * t ^ 2 + 0.0124322569 * P * t - 0.0173171644 * P ^ 2
            Case "R744"
                REntalpVap = 487.75002 - 1.1395463 * P - 0.0124823 * P ^ 2 + 0.88050177 * t + 0.001814504 * t ^ 2 + 0.01537063 * P * t
        End Select
    End Function

    ''' <summary>
    ''' Fits a polynomial in t whose degree depends on the refrigerant: cubic for R404A and R507,
    ''' linear for R450A and R515B, quartic for R454C, and sixth degree for the rest. At t = 0 the
    ''' unscaled values lie between about 9.1 and 15.7. They are divided by 1000 only after the
    ''' Select Case.
    ''' </summary>
    Private Function RConGas(t As Single, Refri As String) As Single
        Select Case Refri
            Case "1234yf"
                RConGas = 0.0000000000000003 * t ^ 6 - 0.0000000000005 * t ^ 5 + 0.00000000008 * t ^ 4 + 0.000000009 * t ^ 3 + 0.000001 * t ^ 2 + 0.084 * t + 11.74
            Case "1234ze"
                RConGas = 1.05290789498765E-23 * t ^ 6 - 2.69291712279695E-21 * t ^ 5 - 2.99999997320616E-11 * t ^ 4 + 1.99999999868708E-08 * t ^ 3 - 3.99999999967137E-06 * t ^ 2 + 0.0831999999999962 * t + 11.702
            Case "R134a"
                RConGas = 3.27006556347293E-15 * t ^ 6 - 1.22127448138674E-12 * t ^ 5 + 2.11549755055302E-10 * t ^ 4 - 2.42033793371746E-08 * t ^ 3 + 2.31357439657108E-06 * t ^ 2 + 0.0798549807836618 * t + 11.3924317242767
            Case "R152a"
                RConGas = 0.000000000000002 * t ^ 6 - 0.000000000001 * t ^ 5 + 0.0000000003 * t ^ 4 - 0.00000004 * t ^ 3 + 0.000004 * t ^ 2 + 0.0969 * t + 11.732
            Case "R22"
                RConGas = 9.50559314606135E-16 * t ^ 6 + 1.17077604081285E-13 * t ^ 5 - 1.19975982779314E-10 * t ^ 4 - 5.71812558714534E-08 * t ^ 3 + 8.61321430743075E-05 * t ^ 2 + 0.0551222211329999 * t + 9.14916808633579
            Case "R290"
                RConGas = -1.2555160544922E-24 * t ^ 6 + 5.67079902049304E-22 * t ^ 5 - 3.00000000842188E-11 * t ^ 4 + 1.00000000055016E-08 * t ^ 3 + 9.99999999998353E-05 * t ^ 2 + 0.102800000000002 * t + 15.65
            Case "R32"
                RConGas = 1.01689675174907E-15 * t ^ 6 - 4.17033528573353E-13 * t ^ 5 + 8.64026269330447E-11 * t ^ 4 - 1.4098578070669E-08 * t ^ 3 + 0.00020857646587292 * t ^ 2 + 0.056793578162313 * t + 10.9680604599999
            Case "R404A"
                RConGas = 9.37025 + 0.0601652 * t - 0.00000119312 * t ^ 2 + 0.00000000409697 * t ^ 3
            Case "R407C"
                RConGas = -5.08751766156792E-24 * t ^ 6 + 1.40772598800179E-21 * t ^ 5 - 1.50260652155194E-19 * t ^ 4 + 7.70087767188059E-18 * t ^ 3 - 1.91477828669333E-16 * t ^ 2 + 0.0774000000000021 * t + 11.09
            Case "R410A"
                RConGas = -8.09837606712741E-24 * t ^ 6 + 2.0403477882779E-21 * t ^ 5 - 1.9673301880113E-19 * t ^ 4 + 9.04405400999929E-18 * t ^ 3 - 2.0059582051073E-16 * t ^ 2 + 0.0741000000000019 * t + 11.54
            Case "R448A"
                RConGas = -1.05915572369484E-24 * t ^ 6 + 2.17998052797848E-22 * t ^ 5 + 3.99999999984001E-10 * t ^ 4 - 3.99999999995306E-08 * t ^ 3 + 9.99999999999964E-05 * t ^ 2 + 0.071 * t + 11.731
            Case "R449A"
                RConGas = -7.10867921025152E-13 * t ^ 6 + 1.69931421739846E-10 * t ^ 5 - 1.49225533314399E-08 * t ^ 4 + 6.06236684776292E-07 * t ^ 3 + 8.50833122969568E-05 * t ^ 2 + 0.071821784397572 * t + 11.7491032605932
            Case "R450A"
                ' Worked example at t = 20: 0.0817 * 20 + 11.573 = 13.207, which the final
                ' division turns into 0.013207.
                RConGas = 0.0817 * t + 11.573
            Case "R452B"
                RConGas = 2.90970308363358E-24 * t ^ 6 - 7.28084999867323E-22 * t ^ 5 + 3.0000000006894E-10 * t ^ 4 - 1.00000000031063E-08 * t ^ 3 + 0.00020000000000007 * t ^ 2 + 0.0619999999999992 * t + 11.254
            Case "R454B"
                RConGas = 2.26409411722409E-24 * t ^ 6 - 5.62805430425817E-22 * t ^ 5 + 4.00000000053193E-10 * t ^ 4 - 3.00000000024015E-08 * t ^ 3 + 0.000200000000000054 * t ^ 2 + 0.0620999999999995 * t + 11.233
            Case "R454C"
                RConGas = 2.0E-11 * t ^ 4 - 2.0E-08 * t ^ 3 + 7.0E-05 * t ^ 2 + 0.0758 * t + 11.684
            Case "R507"
                RConGas = 9.37025 + 0.0601652 * t - 0.00000119312 * t ^ 2 + 0.00000000409697 * t ^ 3
            Case "R513A"
                RConGas = -4.48653604306691E-24 * t ^ 6 + 1.12988533247512E-21 * t ^ 5 + 9.99999999890551E-10 * t ^ 4 - 1.99999999994967E-07 * t ^ 3 + 9.99999999989114E-06 * t ^ 2 + 0.081200000000001 * t + 11.631
            Case "R515B"
                RConGas = 0.0823 * t + 11.686
            Case "R744"
                RConGas = -3.61481518058773E-24 * t ^ 6 + 9.00488688681308E-22 * t ^ 5 + 9.99999999913787E-10 * t ^ 4 - 4.99999999996013E-07 * t ^ 3 + 8.99999999999087E-05 * t ^ 2 + 0.0768000000000009 * t + 14.674
        End Select
        ' Runs after the Select Case for every branch, so each coefficient set above is written in
        ' unscaled units, and a new case must follow the same convention rather than being
        ' pre-divided. Single divided by the Integer 1000 stays Single; for example, the R404A
        ' value at t = 0, 9.37025, becomes 0.00937025.
        RConGas = RConGas / 1000
    End Function

End Class
