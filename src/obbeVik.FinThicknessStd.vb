Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Windows.Forms.Integration
Imports System.Drawing.Drawing2D
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Partial Public Class obbeVik
    Inherits Form

    ''' <summary>
    ''' Returns a fin thickness picked from the catalogue for Geom and Fins. A zero
    ''' request gives the standard thickness for FinSpa. A request below that standard is raised to
    ''' it. A catalogued request is returned unchanged. Any other request drops to the nearest
    ''' smaller catalogued value. Example for "0722"/"A" with FinSpa 4.0 (standard 0.12): 0 or 0.1
    ''' gives 0.12, 0.15 gives 0.15, 0.16 gives 0.15, and 0.25 gives 0.18.
    ''' </summary>
    Public Function SetFinThicknessStd(ByVal Geom As String, ByVal Fins As String, ByVal FinSpa As Single, ByVal FinThickness As Single) As Single
        ' Slot 0 is never filled. Slots 1 to 5 hold the catalogue in ascending order, and trailing
        ' zeros mark unused slots. The fallback search below depends on that ascending order, so
        ' new values must keep it.
        Dim FinThicknessVett(5) As Single
        ' Set only by the exact-match loop. While it stays False, the nearest-smaller search runs.
        ' Once it is True, that search is skipped and the exact value stands.
        Dim found As Boolean = False
        ' Stays 0 when Geom or Fins matches no case, or when FinSpa is above the last band. A zero
        ' here means there is no standard thickness for that spacing.
        Dim SpaStd As Single
        ' Under Option Compare Text these string cases ignore case, so "0517r" and "a" match
        ' "0517R" and "A".
        Select Case Geom
            ' A Geom outside every case here leaves the table all zero and SpaStd at 0, so the
            ' function returns 0 for any request. Each geometry shares its table with its "R"
            ' variant.
            Case "0517", "0517R"
                ' A Fins value outside the listed cases, including an empty string, matches
                ' nothing and behaves like an empty branch: zero table, zero standard, result 0.
                Select Case Fins
                    Case "A"
                        ' Entries 1 and 2 form the whole catalogue for this pair. Entries 3 to 5
                        ' are padding that the searches skip.
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.15
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        ' Band limits are inclusive upper bounds on FinSpa: up to 2.5 gives 0.1,
                        ' above 2.5 up to 3.6 gives 0.15, and above 3.6 gives no standard.
                        If FinSpa <= 2.5 Then
                            ' Example with FinSpa 3.0: the second band applies and the standard is
                            ' 0.15, so a request of 0.12 is raised to 0.15.
                            SpaStd = 0.1
                        ElseIf FinSpa <= 3.6 Then
                            ' Example with FinSpa 4.0: no band applies and SpaStd stays 0. A
                            ' request of 0.12 is not catalogued, so the fallback drops it to 0.1.
                            ' A request of 0.05 is below every entry and returns 0.
                            SpaStd = 0.15
                        End If
                    ' These fin types have no catalogue. The table stays all zero and SpaStd stays
                    ' 0, so the function returns 0 for any request.
                    Case "C", "G"
                    ' Tops out at 0.14, and its second band ends at 3.2, not 3.6 as for "A". So
                    ' FinSpa 3.4 gives no standard, and a request of 0.2 there falls back to 0.14.
                    Case "I"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.14
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 2.5 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 3.2 Then
                            SpaStd = 0.14
                        End If
                    ' Same catalogue and bands as "I" for this geometry.
                    Case "K"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.14
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 2.5 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 3.2 Then
                            SpaStd = 0.14
                        End If
                    ' Only one catalogued value, so any request of 0.11 or more returns 0.11.
                    ' Above 2.5, a request below 0.11, such as 0.1, finds nothing and returns 0.
                    Case "P"
                        FinThicknessVett(1) = 0.11
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 2.5 Then
                            SpaStd = 0.11
                        End If
                    ' Empty branch: like "C" and "G", this fin type leaves table and standard at
                    ' zero and returns 0.
                    Case "S"
                    Case "T"
                        ' Same catalogue and bands as "A" for this geometry.
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.15
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 2.5 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 3.6 Then
                            SpaStd = 0.15
                        End If
                End Select
            ' A larger catalogue of four values. 0.18 is catalogued but no band yields it, so it
            ' is reached only by a request of 0.18 or more. FinSpa above 5 leaves no standard.
            Case "0722", "0722R"
                Select Case Fins
                    Case "A"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0.18
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                    ' Two values. The 0.12 band reaches 4.5, further than the 4.2 used by "A".
                    Case "C"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.12
                        End If
                    ' A single value with one band. With FinSpa 2.0, a request of 0.1 is raised to
                    ' 0.12. With FinSpa 4.0 there is no standard, and the same request returns 0.
                    Case "G"
                        FinThicknessVett(1) = 0.12
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.6 Then
                            SpaStd = 0.12
                        End If
                    ' The third band yields 0.14 only for FinSpa above 4.2 and up to 4.5. With
                    ' FinSpa 4.4, a request of 0.15 falls back to 0.14.
                    Case "I"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.14
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.14
                        End If
                    ' 0.12 is not in this catalogue, and the first band reaches 3.6. With FinSpa
                    ' 3.0, a request of 0.12 is not below the 0.1 standard and is not found, so
                    ' the fallback returns 0.1.
                    Case "K"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.14
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.6 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.14
                        End If
                    ' The catalogue jumps from 0.11 to 0.18. With FinSpa 4.0, a request of 0.2 is
                    ' above the 0.18 standard and falls back to 0.18.
                    Case "P"
                        FinThicknessVett(1) = 0.11
                        FinThicknessVett(2) = 0.18
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.11
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.18
                        End If
                    ' Same values and bands as "C" for this geometry.
                    Case "S"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.12
                        End If
                    ' Same values and bands as "A" for this geometry.
                    Case "T"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0.18
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                End Select
            ' Same catalogue and spacing bands as "0722" for every fin type.
            Case "0822", "0822R"
                Select Case Fins
                    Case "A"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0.18
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                    Case "C"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.12
                        End If
                    Case "G"
                        FinThicknessVett(1) = 0.12
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.6 Then
                            SpaStd = 0.12
                        End If
                    Case "I"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.14
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.14
                        End If
                    Case "K"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.14
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.6 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.14
                        End If
                    Case "P"
                        FinThicknessVett(1) = 0.11
                        FinThicknessVett(2) = 0.18
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.11
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.18
                        End If
                    Case "S"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.12
                        End If
                    Case "T"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0.18
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                End Select
            ' Differs from "0722" in three fin types: "A" and "P" add 0.3, and "K" uses 0.1/0.12
            ' with bands ending at 3.2 and 4.2.
            Case "2522", "2522R"
                Select Case Fins
                    Case "A"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0.18
                        ' 0.3 is never a standard here, because no band yields it. It is returned
                        ' only for a request of 0.3 or more.
                        FinThicknessVett(5) = 0.3
                        ' Example with FinSpa 4.0: the standard is 0.12. A request of 0.5 falls
                        ' back to 0.3, and a request of 0.2 skips 0.3 and returns 0.18.
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                    Case "C"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.12
                        End If
                    Case "G"
                        FinThicknessVett(1) = 0.12
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.6 Then
                            SpaStd = 0.12
                        End If
                    Case "I"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.14
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.14
                        End If
                    ' Unlike "K" under "0722", this table has 0.12, not 0.14. FinSpa 3.8 gives a
                    ' 0.12 standard here, where "0722" gives 0.1.
                    Case "K"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        End If
                    Case "P"
                        FinThicknessVett(1) = 0.11
                        FinThicknessVett(2) = 0.18
                        ' As with fin type "A" above, 0.3 is reached only by a request of 0.3 or
                        ' more, never as the standard.
                        FinThicknessVett(3) = 0.3
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        ' Example with FinSpa 4.0: the standard is 0.18. A request of 0.25 falls
                        ' back to 0.18, and a request of 0.3 matches exactly.
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.11
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.18
                        End If
                    Case "S"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.5 Then
                            SpaStd = 0.12
                        End If
                    Case "T"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0.18
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                End Select
            ' This geometry uses narrower bands than the others: 1.8 and 2 instead of 3.2 and 4.2.
            Case "2512", "2512R"
                Select Case Fins
                    Case "A"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        ' Example: FinSpa 1.9 gives 0.12, FinSpa 2.5 gives 0.15, and FinSpa 3.5
                        ' gives no standard.
                        If FinSpa <= 1.8 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 3.2 Then
                            SpaStd = 0.15
                        End If
                    ' One value, with a single band up to 1.8. At FinSpa 2.5 there is no standard,
                    ' and a request of 0.12 falls back to 0.1.
                    Case "C"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 1.8 Then
                            SpaStd = 0.1
                        End If
                    Case "G"
                    ' A single 0.14 entry with a wide band up to 4.2. A request of 0.1 at FinSpa
                    ' 3.0 is raised to 0.14.
                    Case "I"
                        FinThicknessVett(1) = 0.14
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 4.2 Then
                            SpaStd = 0.14
                        End If
                    ' "K", "P", "S" and "T", like "G" above, have empty branches for this
                    ' geometry, so each returns 0 for any request.
                    Case "K"
                    Case "P"
                    Case "S"
                    Case "T"
                End Select
            ' The "A" bands match "0722", but the catalogue stops at 0.15. A request of 0.2 at
            ' FinSpa 4.0 therefore gives 0.15, not 0.18.
            Case "2525", "2525R"
                Select Case Fins
                    Case "A"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4.2 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                    Case "C"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        End If
                    ' Empty branch, like "K", "P" and "T" below: zero table and standard, so the
                    ' result is 0.
                    Case "G"
                    Case "I"
                        FinThicknessVett(1) = 0.14
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        ' The band reaches 4.5 here, wider than the 4.2 used by "I" under "2512".
                        If FinSpa <= 4.5 Then
                            SpaStd = 0.14
                        End If
                    Case "K"
                    Case "P"
                    Case "S"
                        ' One value, up to FinSpa 3.2. Any request of 0.1 or more returns 0.1.
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        End If
                    Case "T"
                End Select
            ' The band limits here are whole numbers. FinSpa 4.0 gives 0.12, since the limit is
            ' inclusive, and FinSpa 4.5 gives 0.15.
            Case "1026", "1026R"
                Select Case Fins
                    Case "A"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 4 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                    ' "C", "G", "K", "S" and "T" have empty branches for this geometry and return
                    ' 0.
                    Case "C"
                    Case "G"
                    Case "I"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3 Then
                            SpaStd = 0.1
                        End If
                    Case "K"
                    Case "P"
                        ' The band reaches 3.2, slightly wider than the 3.0 used by "I" just
                        ' above.
                        FinThicknessVett(1) = 0.11
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.11
                        End If
                    Case "S"
                    Case "T"
                End Select
            Case "1226", "1226R"
                Select Case Fins
                    Case "A"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        ' The middle band ends at 3.8, not 4 as in "1026". So FinSpa 4.0 gives
                        ' 0.15 here but 0.12 there.
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 3.8 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                    ' "C", "G", "K", "S" and "T" return 0 for this geometry, because their
                    ' branches are empty.
                    Case "C"
                    Case "G"
                    Case "I"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        End If
                    Case "K"
                    Case "P"
                        FinThicknessVett(1) = 0.11
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.11
                        End If
                    Case "S"
                    Case "T"
                End Select
            ' Three geometry codes share this table, including the "S" suffix, which the other
            ' geometries lack.
            Case "1235", "1235R", "1235S"
                Select Case Fins
                    Case "A"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0.12
                        FinThicknessVett(3) = 0.15
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        ' Same "A" values and bands as "1226".
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        ElseIf FinSpa <= 3.8 Then
                            SpaStd = 0.12
                        ElseIf FinSpa <= 5 Then
                            SpaStd = 0.15
                        End If
                    ' As in "1226", only "A", "I" and "P" have tables. The other fin types return
                    ' 0.
                    Case "C"
                    Case "G"
                    Case "I"
                        FinThicknessVett(1) = 0.1
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.1
                        End If
                    Case "K"
                    Case "P"
                        FinThicknessVett(1) = 0.11
                        FinThicknessVett(2) = 0
                        FinThicknessVett(3) = 0
                        FinThicknessVett(4) = 0
                        FinThicknessVett(5) = 0
                        If FinSpa <= 3.2 Then
                            SpaStd = 0.11
                        End If
                    Case "S"
                    Case "T"
                End Select
        End Select
        ' A zero request means "use the standard". It is handled before the catalogue search,
        ' where it would otherwise equal the zero padding slots.
        If FinThickness = 0 Then
            ' The standard may itself be 0, so a zero request yields 0 for an unknown pair and for
            ' a spacing beyond the last band alike.
            SetFinThicknessStd = SpaStd
            Exit Function
        End If
        ' Thinner than standard is raised to the standard. When SpaStd is 0, only a negative
        ' request gets here, and it returns 0.
        If FinThickness < SpaStd Then
            ' The result can exceed the request. For "0722"/"P" with FinSpa 4.0, a request of 0.15
            ' returns 0.18.
            SetFinThicknessStd = SpaStd
            Exit Function
        End If
        ' Starts at slot 1 because slot 0 is always empty. The match is an exact Single
        ' comparison, so a request matches only when it rounds to the same Single as the
        ' catalogued literal.
        For i = LBound(FinThicknessVett) + 1 To UBound(FinThicknessVett)
            If FinThickness = FinThicknessVett(i) Then
                ' A catalogued value is accepted even when it is thicker than the standard for
                ' this FinSpa, e.g. 0.18 with a 0.1 standard.
                SetFinThicknessStd = FinThickness
                ' Marks the exact match so the fallback below does not replace it with a smaller
                ' entry.
                found = True
                Exit For
            End If
        Next i
        ' When SpaStd is nonzero, the request is at least the standard. The standard is a
        ' catalogue entry and at least slot 1, so this search always finds a value. It finds none
        ' only when SpaStd is 0 and the request is below every entry, or the table is empty. The
        ' function then returns the default 0.
        If Not found Then
            ' Scanning from the top of an ascending table, the first nonzero entry strictly below
            ' the request is the nearest smaller one. A request above the largest entry returns
            ' that entry, e.g. 0.25 gives 0.18.
            For i = UBound(FinThicknessVett) To LBound(FinThicknessVett) Step -1
                ' The zero test skips the padding slots and slot 0, so an unused slot is never
                ' returned as a thickness.
                If FinThickness > FinThicknessVett(i) And Not FinThicknessVett(i) = 0 Then
                    ' Trace for "0722"/"A" with a request of 0.16: slot 5 is zero and skipped,
                    ' 0.18 is not below 0.16, and 0.15 is below it, so 0.15 is returned.
                    SetFinThicknessStd = FinThicknessVett(i)
                    ' Leaving at the first hit keeps the largest entry below the request rather
                    ' than a smaller one further down.
                    Exit For
                End If
            Next i
        End If
    End Function
End Class
