' Turns a refrigerant name plus a temperature, and for the second function also a pressure, into a
' density by evaluating a curve-fit polynomial chosen for that refrigerant. RDenLS uses
' temperature alone, while RDenVapSur combines temperature and pressure. Both are private, keep no
' shared state and need no call order. Option Compare Text makes the Select Case name matches
' case-insensitive, so "r134a" and "R134A" both reach the R134a branch.
Option Compare Text

Imports System.Resources
Imports obbeVik.My.Resources
Imports Spire.Doc
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Threading.Thread
Imports System.Math

Partial Public Class obbeVikDLL

#Region "Computation of density"
    ''' <summary>
    ''' Returns a polynomial in t: sixth order for most refrigerants, fifth order for R404A and
    ''' R507. The constant term is the value at t = 0. Every branch has a negative linear
    ''' coefficient, so near t = 0 the result falls as t rises. The ^ operator works in Double, so
    ''' each sum is computed in Double and narrowed to Single on assignment.
    ''' </summary>
    Private Function RDenLS(ByVal t As Single, ByVal Refri As String) As Single
        ' There is no Case Else, so a name outside this list leaves the return value at its Single
        ' default and the function returns 0.
        Select Case Refri
            Case "1234yf"
                RDenLS = -0.0000000005 * t ^ 6 + 0.00000003 * t ^ 5 + 0.000002 * t ^ 4 - 0.0001 * t ^ 3 - 0.01 * t ^ 2 - 3.0824 * t + 1176.7
            Case "1234ze"
                RDenLS = -0.0000000000869462087921206 * t ^ 6 + 0.0000000086289631151548 * t ^ 5 - 0.000000772781442416801 * t ^ 4 - 0.0000215764551751264 * t ^ 3 - 0.00575878116614793 * t ^ 2 - 2.91430876331641 * t + 1240.12503749653
            Case "R134a"
                ' Example: at t = 10 the terms are 1294.7814 - 33.0416 - 0.7512 - 0.0208 - 0.0157
                ' + 0.0023 - 0.0002, which gives about 1260.95.
                RDenLS = -0.000000000200490524469066 * t ^ 6 + 0.0000000226339768349717 * t ^ 5 - 0.00000157207508241078 * t ^ 4 - 0.0000208094543365907 * t ^ 3 - 0.00751224975370578 * t ^ 2 - 3.30415983781469 * t + 1294.78141484813
            Case "R152a"
                RDenLS = -0.00000000004 * t ^ 6 - 0.000000004 * t ^ 5 + 0.0000002 * t ^ 4 + 0.000003 * t ^ 3 - 0.0051 * t ^ 2 - 2.3059 * t + 959.37
            Case "R22"
                RDenLS = -0.000000000347644876015113 * t ^ 6 + 0.0000000400876941174885 * t ^ 5 - 0.00000248128615579191 * t ^ 4 + 0.00000165981667908086 * t ^ 3 - 0.00844963659658434 * t ^ 2 - 3.39782187200326 * t + 1281.52347087201
            Case "R290"
                RDenLS = -0.000000000135005946051875 * t ^ 6 + 0.0000000161706841637272 * t ^ 5 - 0.00000101884402910505 * t ^ 4 - 0.00000104286826045838 * t ^ 3 - 0.00343141286443209 * t ^ 2 - 1.35190649845448 * t + 528.596906593632
            Case "R32"
                RDenLS = -0.00000000390192521983859 * t ^ 6 + 0.000000569054751559558 * t ^ 5 - 0.0000323322090157597 * t ^ 4 + 0.000654989090119521 * t ^ 3 - 0.0158529742479225 * t ^ 2 - 3.4630073824927 * t + 1055.38165741702
            Case "R404A"
                ' Written in ascending powers with no sixth-order term. The R507 branch uses
                ' exactly the same coefficients, so both names return identical values for any t,
                ' and editing one fit leaves the other unchanged.
                RDenLS = 1284.63 - 3.61841 * t - 0.00858063 * t ^ 2 + 0.000143071 * t ^ 3 - 0.000000248374 * t ^ 4 - 0.0000000349242 * t ^ 5
            Case "R407C"
                RDenLS = -0.00000000143165804901899 * t ^ 6 + 0.000000198178803506674 * t ^ 5 - 0.0000114111326690467 * t ^ 4 + 0.000169818062720565 * t ^ 3 - 0.0118164444752053 * t ^ 2 - 3.64512886338226 * t + 1236.25996759326
            Case "R410A"
                RDenLS = -0.0000000436703770657313 * t ^ 6 + 0.00000705539267221076 * t ^ 5 - 0.000412104085685277 * t ^ 4 + 0.00982478743590046 * t ^ 3 - 0.0922170399146524 * t ^ 2 - 4.19395685327023 * t + 1171.76286827041
            Case "R448A"
                RDenLS = -0.00000000232535341176548 * t ^ 6 + 0.000000324927249226271 * t ^ 5 - 0.0000183200686621889 * t ^ 4 + 0.00031976107203742 * t ^ 3 - 0.0139558572365515 * t ^ 2 - 3.68540050830286 * t + 1197.72384617856
            Case "R449A"
                RDenLS = -0.00000000241767545451046 * t ^ 6 + 0.000000338129390133929 * t ^ 5 - 0.0000190305179049794 * t ^ 4 + 0.00033685840235175 * t ^ 3 - 0.0141186189917338 * t ^ 2 - 3.68396155720361 * t + 1197.66668002689
            Case "R450A"
                RDenLS = -0.00000000007 * t ^ 6 - 0.000000008 * t ^ 5 + 0.0000002 * t ^ 4 - 0.000002 * t ^ 3 - 0.0074 * t ^ 2 - 3.1539 * t + 1259.9
            Case "R452B"
                RDenLS = -0.00000000536056466162510 * t ^ 6 + 0.000000792352795730947 * t ^ 5 - 0.0000449711450534021 * t ^ 4 + 0.000942733596288575 * t ^ 3 - 0.0191615357945993 * t ^ 2 - 3.6065115460321 * t + 1092.16173345723
            Case "R454B"
                RDenLS = -0.00000000414970924390492 * t ^ 6 + 0.000000602462645473338 * t ^ 5 - 0.0000341492566979718 * t ^ 4 + 0.000693312238074751 * t ^ 3 - 0.0168876986194257 * t ^ 2 - 3.5470321677233 * t + 1081.597434704
            Case "R454C"
                RDenLS = -0.000000001 * t ^ 6 + 0.00000002 * t ^ 5 + 0.000006 * t ^ 4 - 0.0002 * t ^ 3 - 0.0201 * t ^ 2 - 3.3807 * t + 1138.4
            Case "R507"
                RDenLS = 1284.63 - 3.61841 * t - 0.00858063 * t ^ 2 + 0.000143071 * t ^ 3 - 0.000000248374 * t ^ 4 - 0.0000000349242 * t ^ 5
            Case "R513A"
                RDenLS = -0.000000000380173041368410 * t ^ 6 + 0.0000000445524595154416 * t ^ 5 - 0.00000255711298076977 * t ^ 4 - 0.00000463626603080517 * t ^ 3 - 0.00835447050039396 * t ^ 2 - 3.24683587451027 * t + 1222.09452604696
            Case "R515B"
                RDenLS = -0.00000000004 * t ^ 6 - 0.000000005 * t ^ 5 + 0.00000001 * t ^ 4 - 0.00001 * t ^ 3 - 0.0063 * t ^ 2 - 3.0048 * t + 1258.1
            Case "R744"
                ' The t^6 and t^5 coefficients are of order 1e-20 and 1e-18, so even at t = 100
                ' they add well under 0.001 and the curve behaves as a quartic. Its linear
                ' coefficient, -6.41, is the steepest of all branches.
                RDenLS = 0.0000000000000000000346215414157457 * t ^ 6 - 0.00000000000000000256184262260651 * t ^ 5 - 0.000499999999999941 * t ^ 4 + 0.0140999999999996 * t ^ 3 - 0.154800000000002 * t ^ 2 - 6.40999999999999 * t + 929.44
        End Select
    End Function
    ''' <summary>
    ''' Most branches use the six-term surface a + b·P + c·P² + d·t + e·t² + f·P·t, with the terms
    ''' written in varying order. R404A and R507 instead use a cubic in t whose four coefficients
    ''' are each polynomials in P. Nothing converts units, so t and P must already be in the units
    ''' the coefficients were fitted to.
    ''' </summary>
    Private Function RDenVapSur(ByVal t As Single, ByVal P As Single, ByVal Refri As String) As Single
        ' As in RDenLS, there is no Case Else, so an unmatched name returns 0.
        Select Case Refri
            Case "1234yf"
                RDenVapSur = -0.465793944 + 0.00789855007 * t + 5.33961475 * P + 0.000280343437 * t ^ 2 - 0.0309700973 * P * t + 0.140876362 * P ^ 2
            Case "1234ze"
                RDenVapSur = -0.19333 + 5.24556 * P + 0.1255248 * P ^ 2 + 0.0032438 * t + 0.000101368 * t ^ 2 - 0.024635 * P * t
            Case "R134a"
                ' Example: at t = 0 only the P terms remain, so P = 3 gives -0.36038 + 14.3052 +
                ' 0.9576 = 14.90242.
                RDenVapSur = -0.36038 + 4.7684 * P + 0.1064 * P ^ 2 + 0.005904 * t + 0.00020357 * t ^ 2 - 0.0257189 * P * t
            Case "R152a"
                RDenVapSur = -0.230304612 + 0.00256965557 * t + 3.09335649 * P + 0.000138120413 * t ^ 2 - 0.0163594873 * P * t + 0.0695220562 * P ^ 2
            Case "R22"
                RDenVapSur = -0.49649 + 4.018085 * P + 0.0730893 * P ^ 2 + 0.0120681 * t + 0.00029246 * t ^ 2 - 0.0234974 * P * t
            Case "R290"
                RDenVapSur = -0.1682665 + 2.023089 * P + 0.0421477 * P ^ 2 + 0.0049195 * t + 0.000108038 * t ^ 2 - 0.0113997 * P * t
            Case "R32"
                RDenVapSur = -0.8798353 + 2.4804877 * P + 0.0469 * P ^ 2 + 0.02794 * t + 0.0006742 * t ^ 2 - 0.0213662 * P * t
            Case "R404A"
                ' A Dim inside a Case block is scoped to that block, which is why the R507 branch
                ' can declare the same four names again without a conflict.
                Dim RDenVapSur1, RDenVapSur2, RDenVapSur3, RDenVapSur4 As Single
                RDenVapSur1 = 0.047427 + 3.65761 * P + 0.192886 * P ^ 2 - 0.0312148 * P ^ 3 + 0.00418561 * P ^ 4 - 0.000254056 * P ^ 5 + 0.00000746187 * P ^ 6 - 0.0000000828075 * P ^ 7 'Kg/m3
                RDenVapSur2 = -0.000800693 - 0.0129191 * P - 0.00136784 * P ^ 2 + 0.0000124472 * P ^ 3 - 0.00000235274 * P ^ 4 + 0.00000000467476 * P ^ 5
                RDenVapSur3 = 0.0000102547 + 0.0000161074 * P + 0.0000287496 * P ^ 2 - 0.00000642424 * P ^ 3 + 0.000000836111 * P ^ 4 - 0.0000000510243 * P ^ 5 + 0.00000000149140 * P ^ 6 - 0.0000000000165160 * P ^ 7
                RDenVapSur4 = -0.0000000264083 - 0.00000000845951 * P - 0.0000000679345 * P ^ 2 + 0.0000000159733 * P ^ 3 - 0.00000000207211 * P ^ 4 + 0.000000000126707 * P ^ 5 - 0.00000000000370055 * P ^ 6 + 0.0000000000000409628 * P ^ 7
                ' Combines the four pressure-dependent coefficients as a cubic in t. At t = 0 the
                ' result reduces to RDenVapSur1, the pure pressure polynomial, and its constant
                ' 0.047427 means P = 0 and t = 0 give a small positive value rather than zero.
                RDenVapSur = RDenVapSur1 + RDenVapSur2 * t + RDenVapSur3 * t ^ 2 + RDenVapSur4 * t ^ 3
            Case "R407C"
                RDenVapSur = -0.53109 + 4.05364 * P + 0.07825 * P ^ 2 + 0.01366 * t + 0.000219769 * t ^ 2 - 0.0244477 * P * t
            Case "R410A"
                RDenVapSur = -1.95456 + 3.4794 * P + 0.075398 * P ^ 2 + 0.07185 * t + 0.000722644 * t ^ 2 - 0.03284 * P * t
            Case "R448A"
                RDenVapSur = -0.7154778 + 4.0702491 * P + 0.0827706 * P ^ 2 + 0.0205552 * t + 0.000344601 * t ^ 2 - 0.0270886 * P * t
            Case "R449A"
                RDenVapSur = -0.7435648 + 4.1215522 * P + 0.086224 * P ^ 2 + 0.0196037 * t + 0.000427739 * t ^ 2 - 0.0281649 * P * t
            Case "R450A"
                RDenVapSur = -0.551780743 - 0.0153314448 * t + 5.32150143 * P + 0.000279981206 * t ^ 2 - 0.0219655769 * P * t + 0.073989588 * P ^ 2
            Case "R452B"
                RDenVapSur = -1.0167969 + 3.0189435 * P + 0.0606063 * P ^ 2 + 0.0362363 * t + 0.000473097 * t ^ 2 - 0.0245614 * P * t
            Case "R454B"
                RDenVapSur = -0.923447 + 2.9799 * P + 0.057462 * P ^ 2 + 0.0294844 * t + 0.000354479 * t ^ 2 - 0.0227235 * P * t
            Case "R454C"
                RDenVapSur = -0.461868389 - 0.0127285657 * t + 4.36738813 * P + 0.00024950785 * t ^ 2 - 0.0175909755 * P * t + 0.0513313662 * P ^ 2
            Case "R507"
                ' Repeats the R404A branch term for term, so R507 and R404A return the same value
                ' for every pair of t and P.
                Dim RDenVapSur1, RDenVapSur2, RDenVapSur3, RDenVapSur4 As Single
                RDenVapSur1 = 0.047427 + 3.65761 * P + 0.192886 * P ^ 2 - 0.0312148 * P ^ 3 + 0.00418561 * P ^ 4 - 0.000254056 * P ^ 5 + 0.00000746187 * P ^ 6 - 0.0000000828075 * P ^ 7 'Kg/m3
                RDenVapSur2 = -0.000800693 - 0.0129191 * P - 0.00136784 * P ^ 2 + 0.0000124472 * P ^ 3 - 0.00000235274 * P ^ 4 + 0.00000000467476 * P ^ 5
                RDenVapSur3 = 0.0000102547 + 0.0000161074 * P + 0.0000287496 * P ^ 2 - 0.00000642424 * P ^ 3 + 0.000000836111 * P ^ 4 - 0.0000000510243 * P ^ 5 + 0.00000000149140 * P ^ 6 - 0.0000000000165160 * P ^ 7
                RDenVapSur4 = -0.0000000264083 - 0.00000000845951 * P - 0.0000000679345 * P ^ 2 + 0.0000000159733 * P ^ 3 - 0.00000000207211 * P ^ 4 + 0.000000000126707 * P ^ 5 - 0.00000000000370055 * P ^ 6 + 0.0000000000000409628 * P ^ 7
                RDenVapSur = RDenVapSur1 + RDenVapSur2 * t + RDenVapSur3 * t ^ 2 + RDenVapSur4 * t ^ 3
            Case "R513A"
                RDenVapSur = -0.4642775 + 5.0701498 * P + 0.1242176 * P ^ 2 + 0.0090532 * t + 0.000253216 * t ^ 2 - 0.0291 * P * t
            Case "R515B"
                RDenVapSur = -0.539382954 - 0.0150223867 * t + 5.75207726 * P + 0.00027295834 * t ^ 2 - 0.0235351998 * P * t + 0.0857184667 * P ^ 2
            Case "R744"
                ' Unlike every other branch, the constant 26.28 and the t coefficient 1.66 are
                ' large and the P coefficient is negative. At P = 0 and t = 0 it returns
                ' 26.2813295, and near that point the value drops slightly as P rises.
                RDenVapSur = 26.2813295 - 0.4196217 * P + 0.07128004 * P ^ 2 + 1.66494148 * t + 0.020942468 * t ^ 2 - 0.0853422 * P * t
        End Select
    End Function

#End Region


End Class
