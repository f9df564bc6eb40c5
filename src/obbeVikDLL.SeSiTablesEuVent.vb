Option Compare Text

Imports Spire.Doc

Partial Public Class obbeVikDLL



    ''' <summary>
    ''' Returns the fin surface for a geometry code and a fin pitch: the reference value from the
    ''' tables below times 1.12, or 0 when either input is not listed. In every table the value
    ''' falls as the pitch rises. The Object return wraps a Double, so callers must convert it or
    ''' use it late-bound before doing arithmetic on it.
    ''' </summary>
    Private Function Se_Si_euVent(ByVal Geom As String, ByVal PassoAl As Single) As Object
        ' Stays at its default of 0 when no Geom case or no pitch case matches. That 0 passes
        ' through the final multiplication, which is how unknown inputs return zero.
        Dim Se_Ref_Vent As Single
        ' Option Compare Text at the top of the file makes these string cases case-insensitive, so
        ' "0517r" matches the "0517R" case. Each plain code and its R-suffixed form share one
        ' table and give identical results.
        Select Case Geom

            ' This is the only geometry with rows at 1.4 and 1.5. Every other table starts at 1.6,
            ' so those two pitches return 0 there. All tables stop at 5, and any larger pitch
            ' returns 0.
            Case "0517", "0517R"
                ' PassoAl is matched by exact equality against Single literals, so a pitch must
                ' equal one of the listed 0.1 steps to the last bit. A pitch reached by arithmetic
                ' can differ from the literal in its final bit, match no case and give 0. Round a
                ' computed pitch to one decimal before passing it in.
                Select Case PassoAl
                    ' Rows are looked up, never interpolated at run time, so a pitch between two
                    ' rows, such as 1.45 or 2.05, matches no case and returns 0 rather than a
                    ' value between its neighbours. The same holds in every table below.
                    Case 1.4F
                        ' This is the largest reference value in the 0517 table. After the final
                        ' scaling it returns 31.43 × 1.12 ≈ 35.20, and any pitch of 1.3 or lower
                        ' returns 0 rather than something higher.
                        Se_Ref_Vent = 31.43
                    Case 1.5F
                        Se_Ref_Vent = 29.41
                    Case 1.6F
                        Se_Ref_Vent = 27.65
                    Case 1.7F
                        Se_Ref_Vent = 26.09
                    Case 1.8F
                        Se_Ref_Vent = 24.7
                    Case 1.9F
                        Se_Ref_Vent = 23.46
                    ' Case 2, 3, 4 and 5 are Integer literals widened to Single. Whole numbers
                    ' convert exactly, so they match 2.0F and the like in the same way as the
                    ' F-suffixed cases.
                    Case 2
                        ' Rows in this table are not evenly spaced. The drop from 1.9 to 2 is
                        ' 23.46 − 22.35 = 1.11, while the drop from 4.9 to 5 is only 9.8 − 9.63 =
                        ' 0.17. Values between rows therefore cannot be rebuilt from a fixed step.
                        Se_Ref_Vent = 22.35
                    Case 2.1F
                        Se_Ref_Vent = 21.34
                    Case 2.2F
                        Se_Ref_Vent = 20.42
                    Case 2.3F
                        Se_Ref_Vent = 19.58
                    Case 2.4F
                        Se_Ref_Vent = 18.81
                    Case 2.5F
                        Se_Ref_Vent = 18.11
                    Case 2.6F
                        Se_Ref_Vent = 17.45
                    Case 2.7F
                        Se_Ref_Vent = 16.85
                    Case 2.8F
                        Se_Ref_Vent = 16.29
                    Case 2.9F
                        Se_Ref_Vent = 15.77
                    ' At pitch 3 this geometry returns 15.28 × 1.12 ≈ 17.11.
                    Case 3
                        Se_Ref_Vent = 15.28
                    Case 3.1F
                        Se_Ref_Vent = 14.82
                    Case 3.2F
                        Se_Ref_Vent = 14.4
                    Case 3.3F
                        Se_Ref_Vent = 13.99
                    Case 3.4F
                        Se_Ref_Vent = 13.62
                    Case 3.5F
                        Se_Ref_Vent = 13.26
                    Case 3.6F
                        Se_Ref_Vent = 12.92
                    Case 3.7F
                        Se_Ref_Vent = 12.6
                    Case 3.8F
                        Se_Ref_Vent = 12.3
                    Case 3.9F
                        Se_Ref_Vent = 12.02
                    ' From pitch 2 to pitch 4 the value falls from 22.35 to 11.75, a ratio of
                    ' about 0.526. Doubling the pitch in this table does not exactly halve the
                    ' reference value.
                    Case 4
                        Se_Ref_Vent = 11.75
                    Case 4.1F
                        Se_Ref_Vent = 11.49
                    Case 4.2F
                        Se_Ref_Vent = 11.24
                    Case 4.3F
                        Se_Ref_Vent = 11.01
                    Case 4.4F
                        Se_Ref_Vent = 10.78
                    Case 4.5F
                        Se_Ref_Vent = 10.57
                    Case 4.6F
                        Se_Ref_Vent = 10.36
                    Case 4.7F
                        Se_Ref_Vent = 10.17
                    Case 4.8F
                        Se_Ref_Vent = 9.98
                    Case 4.9F
                        Se_Ref_Vent = 9.8
                    ' This is the last row. Pitch 5 returns 9.63 × 1.12 ≈ 10.79, and 5.1 or any
                    ' larger pitch falls through to 0.
                    Case 5
                        Se_Ref_Vent = 9.63
                End Select

            ' Up to 3.2 this table follows the same straight-line fill between anchors at 1.6,
            ' 1.8, 2.1, 2.5 and 3.2. For example, 2.6 = 7.37 − (7.37 − 6.12) / 7 ≈ 7.191.
            Case "2512", "2512R"
                ' The anchor lines also give the rows before 2.5. For example, 1.9 = 9.87 − (9.87
                ' − 8.61) / 3 = 9.45, and 2.2 = 8.61 − (8.61 − 7.37) / 4 = 8.3.
                Select Case PassoAl
                    Case 1.6F
                        Se_Ref_Vent = 11.13
                    Case 1.7F
                        Se_Ref_Vent = 10.5
                    Case 1.8F
                        Se_Ref_Vent = 9.87
                    Case 1.9F
                        Se_Ref_Vent = 9.45
                    Case 2
                        Se_Ref_Vent = 9.03
                    Case 2.1F
                        Se_Ref_Vent = 8.61
                    Case 2.2F
                        Se_Ref_Vent = 8.3
                    Case 2.3F
                        Se_Ref_Vent = 7.99
                    Case 2.4F
                        Se_Ref_Vent = 7.68
                    Case 2.5F
                        Se_Ref_Vent = 7.37
                    ' The line from 2.5 to 3.2 drops 1.25 / 7 ≈ 0.1786 per row. Because rows are
                    ' rounded to three decimals, successive differences alternate between 0.179
                    ' and 0.178. When editing, recompute a row from its anchors rather than
                    ' copying a neighbour's difference.
                    Case 2.6F
                        Se_Ref_Vent = 7.191
                    Case 2.7F
                        Se_Ref_Vent = 7.013
                    Case 2.8F
                        Se_Ref_Vent = 6.834
                    Case 2.9F
                        Se_Ref_Vent = 6.656
                    ' Pitch 3 here is 7.37 − 5 × (7.37 − 6.12) / 7 ≈ 6.477, which gives a result
                    ' of about 7.25 after scaling.
                    Case 3
                        Se_Ref_Vent = 6.477
                    Case 3.1F
                        Se_Ref_Vent = 6.299
                    Case 3.2F
                        ' This is the last nonzero row for this geometry. Pitch 3.2 returns 6.12 ×
                        ' 1.12 ≈ 6.85, the smallest nonzero result this table gives.
                        Se_Ref_Vent = 6.12
                    Case 3.3F
                        ' From 3.3 upward this geometry stores 0. The caller receives the same 0
                        ' it gets for an unlisted pitch, so the two cases cannot be told apart
                        ' from the return value.
                        Se_Ref_Vent = 0.0
                    ' Each zero row stays zero after scaling, since 0 × 1.12 = 0.
                    Case 3.4F
                        Se_Ref_Vent = 0.0
                    Case 3.5F
                        Se_Ref_Vent = 0.0
                    Case 3.6F
                        Se_Ref_Vent = 0.0
                    Case 3.7F
                        Se_Ref_Vent = 0.0
                    Case 3.8F
                        Se_Ref_Vent = 0.0
                    Case 3.9F
                        Se_Ref_Vent = 0.0
                    Case 4
                        Se_Ref_Vent = 0.0
                    Case 4.1F
                        Se_Ref_Vent = 0.0
                    Case 4.2F
                        Se_Ref_Vent = 0.0
                    Case 4.3F
                        Se_Ref_Vent = 0.0
                    Case 4.4F
                        Se_Ref_Vent = 0.0
                    Case 4.5F
                        Se_Ref_Vent = 0.0
                    Case 4.6F
                        Se_Ref_Vent = 0.0
                    Case 4.7F
                        Se_Ref_Vent = 0.0
                    Case 4.8F
                        Se_Ref_Vent = 0.0
                    Case 4.9F
                        Se_Ref_Vent = 0.0
                    ' Pitch 5 also stores 0 here. Unlike every other table, this one gives no
                    ' nonzero value at the top of the pitch range.
                    Case 5
                        Se_Ref_Vent = 0.0
                End Select

            ' In this table, and in those for 2525, 0822, 1026 and 1226, the values at pitches
            ' 1.6, 1.8, 2.1, 2.5, 3.2, 3.6, 4.2 and 5 are anchors. Every row between two anchors
            ' lies on the straight line joining them. For example, 1.9 = 18.44 − (18.44 − 15.93) /
            ' 3 ≈ 17.603. Changing an anchor means recomputing the rows on both sides of it.
            Case "2522", "2522R"
                ' The per-row drop shrinks from segment to segment: 1.08 between 1.6 and 1.8,
                ' about 0.837 up to 2.1, 0.585 up to 2.5, about 0.391 up to 3.2, 0.2725 up to 3.6,
                ' 0.21 up to 4.2 and 0.1475 up to 5. The curve therefore bends at each anchor.
                Select Case PassoAl
                    Case 1.6F
                        ' The first anchor. Pitch 1.7 is the midpoint (20.6 + 18.44) / 2 = 19.52.
                        Se_Ref_Vent = 20.6
                    Case 1.7F
                        Se_Ref_Vent = 19.52
                    Case 1.8F
                        Se_Ref_Vent = 18.44
                    Case 1.9F
                        ' Two thirds of the way from 1.8 to 2.1, pitch 2 is 18.44 − 2 × 2.51 / 3 ≈
                        ' 16.767.
                        Se_Ref_Vent = 17.603
                    Case 2
                        Se_Ref_Vent = 16.767
                    Case 2.1F
                        Se_Ref_Vent = 15.93
                    Case 2.2F
                        Se_Ref_Vent = 15.345
                    Case 2.3F
                        Se_Ref_Vent = 14.76
                    Case 2.4F
                        Se_Ref_Vent = 14.175
                    Case 2.5F
                        Se_Ref_Vent = 13.59
                    ' The 2.5 to 3.2 segment is divided into seven steps: 2.6 = 13.59 − (13.59 −
                    ' 10.85) / 7 ≈ 13.199.
                    Case 2.6F
                        Se_Ref_Vent = 13.199
                    Case 2.7F
                        Se_Ref_Vent = 12.807
                    Case 2.8F
                        Se_Ref_Vent = 12.416
                    Case 2.9F
                        Se_Ref_Vent = 12.024
                    Case 3
                        Se_Ref_Vent = 11.633
                    Case 3.1F
                        Se_Ref_Vent = 11.241
                    Case 3.2F
                        Se_Ref_Vent = 10.85
                    ' 3.3 = 10.85 − (10.85 − 9.76) / 4 = 10.5775, stored rounded to 10.578.
                    Case 3.3F
                        Se_Ref_Vent = 10.578
                    Case 3.4F
                        Se_Ref_Vent = 10.305
                    Case 3.5F
                        Se_Ref_Vent = 10.033
                    Case 3.6F
                        Se_Ref_Vent = 9.76
                    ' 3.7 = 9.76 − (9.76 − 8.5) / 6 = 9.55 exactly, so this segment needs no
                    ' rounding.
                    Case 3.7F
                        Se_Ref_Vent = 9.55
                    Case 3.8F
                        Se_Ref_Vent = 9.34
                    Case 3.9F
                        Se_Ref_Vent = 9.13
                    Case 4
                        Se_Ref_Vent = 8.92
                    Case 4.1F
                        Se_Ref_Vent = 8.71
                    Case 4.2F
                        Se_Ref_Vent = 8.5
                    ' 4.3 = 8.5 − (8.5 − 7.32) / 8 = 8.3525, stored as 8.353.
                    Case 4.3F
                        Se_Ref_Vent = 8.353
                    Case 4.4F
                        Se_Ref_Vent = 8.205
                    Case 4.5F
                        Se_Ref_Vent = 8.058
                    Case 4.6F
                        Se_Ref_Vent = 7.91
                    Case 4.7F
                        Se_Ref_Vent = 7.763
                    Case 4.8F
                        Se_Ref_Vent = 7.615
                    Case 4.9F
                        Se_Ref_Vent = 7.468
                    ' The last anchor. Pitch 5 returns 7.32 × 1.12 ≈ 8.20.
                    Case 5
                        Se_Ref_Vent = 7.32
                End Select

            ' This table keeps the same anchor pitches, with values 24.8, 21.85, 18.9, 15.95,
            ' 13.0, 11.53, 10.05 and 8.58. A code with any extra character, such as "2525X", is
            ' not equal to "2525" even under Option Compare Text, so it falls through to 0.
            Case "2525", "2525R"
                Select Case PassoAl
                    ' Pitch 1.6 returns 24.8 × 1.12 ≈ 27.78. Pitch 1.7 is the midpoint 23.325, and
                    ' 1.9 = 21.85 − 2.95 / 3 ≈ 20.867.
                    Case 1.6F
                        Se_Ref_Vent = 24.8
                    Case 1.7F
                        Se_Ref_Vent = 23.325
                    Case 1.8F
                        Se_Ref_Vent = 21.85
                    Case 1.9F
                        Se_Ref_Vent = 20.867
                    Case 2
                        Se_Ref_Vent = 19.883
                    Case 2.1F
                        Se_Ref_Vent = 18.9
                    Case 2.2F
                        Se_Ref_Vent = 18.163
                    Case 2.3F
                        Se_Ref_Vent = 17.425
                    Case 2.4F
                        Se_Ref_Vent = 16.688
                    Case 2.5F
                        Se_Ref_Vent = 15.95
                    ' 2.6 = 15.95 − (15.95 − 13.0) / 7 ≈ 15.529. The rows up to 3.2 keep stepping
                    ' by about 0.4214.
                    Case 2.6F
                        Se_Ref_Vent = 15.529
                    Case 2.7F
                        Se_Ref_Vent = 15.107
                    Case 2.8F
                        Se_Ref_Vent = 14.686
                    Case 2.9F
                        Se_Ref_Vent = 14.264
                    Case 3
                        Se_Ref_Vent = 13.843
                    Case 3.1F
                        Se_Ref_Vent = 13.421
                    Case 3.2F
                        Se_Ref_Vent = 13.0
                    Case 3.3F
                        Se_Ref_Vent = 12.633
                    Case 3.4F
                        Se_Ref_Vent = 12.265
                    Case 3.5F
                        Se_Ref_Vent = 11.898
                    ' This is the 3.6 anchor. Between 3.2 and 3.6, 3.3 = 13.0 − 1.47 / 4 =
                    ' 12.6325, stored as 12.633.
                    Case 3.6F
                        Se_Ref_Vent = 11.53
                    Case 3.7F
                        Se_Ref_Vent = 11.283
                    Case 3.8F
                        Se_Ref_Vent = 11.037
                    Case 3.9F
                        Se_Ref_Vent = 10.79
                    Case 4
                        Se_Ref_Vent = 10.543
                    Case 4.1F
                        Se_Ref_Vent = 10.297
                    Case 4.2F
                        Se_Ref_Vent = 10.05
                    Case 4.3F
                        Se_Ref_Vent = 9.866
                    Case 4.4F
                        Se_Ref_Vent = 9.683
                    Case 4.5F
                        Se_Ref_Vent = 9.499
                    Case 4.6F
                        Se_Ref_Vent = 9.315
                    Case 4.7F
                        Se_Ref_Vent = 9.131
                    Case 4.8F
                        Se_Ref_Vent = 8.948
                    Case 4.9F
                        Se_Ref_Vent = 8.764
                    ' 4.3 = 10.05 − (10.05 − 8.58) / 8 = 9.86625, stored as 9.866. Pitch 5 returns
                    ' 8.58 × 1.12 ≈ 9.61.
                    Case 5
                        Se_Ref_Vent = 8.58
                End Select

            ' Each row in this table is its own value rather than a straight-line fill between
            ' anchors, as is also true for 0517, 1235 and 1235S.
            Case "0722", "0722R"
                ' At pitches 1.6, 2, 3, 4 and 5 this table sits above 0517, for example 23.64
                ' against 22.35 at pitch 2. The per-row drop shrinks from 29.27 − 27.62 = 1.65 at
                ' the start to 10.3 − 10.12 = 0.18 at the end.
                Select Case PassoAl
                    ' Pitch 1.6 is the lowest listed pitch. Anything below it returns 0.
                    Case 1.6F
                        Se_Ref_Vent = 29.27
                    Case 1.7F
                        Se_Ref_Vent = 27.62
                    Case 1.8F
                        Se_Ref_Vent = 26.15
                    Case 1.9F
                        Se_Ref_Vent = 24.83
                    Case 2
                        Se_Ref_Vent = 23.64
                    Case 2.1F
                        Se_Ref_Vent = 22.56
                    Case 2.2F
                        Se_Ref_Vent = 21.59
                    Case 2.3F
                        Se_Ref_Vent = 20.7
                    Case 2.4F
                        Se_Ref_Vent = 19.88
                    Case 2.5F
                        Se_Ref_Vent = 19.13
                    Case 2.6F
                        Se_Ref_Vent = 18.44
                    Case 2.7F
                        Se_Ref_Vent = 17.79
                    Case 2.8F
                        Se_Ref_Vent = 17.2
                    Case 2.9F
                        Se_Ref_Vent = 16.65
                    ' Pitch 3 returns 16.13 × 1.12 ≈ 18.07.
                    Case 3
                        Se_Ref_Vent = 16.13
                    Case 3.1F
                        Se_Ref_Vent = 15.65
                    Case 3.2F
                        Se_Ref_Vent = 15.19
                    Case 3.3F
                        Se_Ref_Vent = 14.76
                    Case 3.4F
                        Se_Ref_Vent = 14.35
                    Case 3.5F
                        Se_Ref_Vent = 13.98
                    Case 3.6F
                        Se_Ref_Vent = 13.62
                    Case 3.7F
                        Se_Ref_Vent = 13.28
                    Case 3.8F
                        Se_Ref_Vent = 12.96
                    Case 3.9F
                        Se_Ref_Vent = 12.65
                    Case 4
                        Se_Ref_Vent = 12.37
                    Case 4.1F
                        Se_Ref_Vent = 12.09
                    Case 4.2F
                        Se_Ref_Vent = 11.84
                    Case 4.3F
                        Se_Ref_Vent = 11.58
                    Case 4.4F
                        Se_Ref_Vent = 11.35
                    Case 4.5F
                        Se_Ref_Vent = 11.12
                    Case 4.6F
                        Se_Ref_Vent = 10.9
                    Case 4.7F
                        Se_Ref_Vent = 10.69
                    Case 4.8F
                        Se_Ref_Vent = 10.49
                    Case 4.9F
                        Se_Ref_Vent = 10.3
                    ' Pitch 5 returns 10.12 × 1.12 ≈ 11.33.
                    Case 5
                        Se_Ref_Vent = 10.12
                End Select

            ' This is an anchor-and-line table with anchors 25.14, 22.47, 19.4, 16.45, 12.87,
            ' 11.72, 10.24 and 8.76. For example, 1.7 is the midpoint (25.14 + 22.47) / 2 =
            ' 23.805.
            Case "0822", "0822R"
                Select Case PassoAl
                    Case 1.6F
                        Se_Ref_Vent = 25.14
                    Case 1.7F
                        Se_Ref_Vent = 23.805
                    Case 1.8F
                        Se_Ref_Vent = 22.47
                    Case 1.9F
                        Se_Ref_Vent = 21.447
                    Case 2
                        Se_Ref_Vent = 20.423
                    Case 2.1F
                        Se_Ref_Vent = 19.4
                    Case 2.2F
                        Se_Ref_Vent = 18.663
                    Case 2.3F
                        Se_Ref_Vent = 17.925
                    Case 2.4F
                        Se_Ref_Vent = 17.188
                    Case 2.5F
                        Se_Ref_Vent = 16.45
                    ' 2.6 = 16.45 − (16.45 − 12.87) / 7 ≈ 15.939, so each row to 3.2 drops about
                    ' 0.511.
                    Case 2.6F
                        Se_Ref_Vent = 15.939
                    Case 2.7F
                        Se_Ref_Vent = 15.427
                    Case 2.8F
                        Se_Ref_Vent = 14.916
                    Case 2.9F
                        Se_Ref_Vent = 14.404
                    Case 3
                        Se_Ref_Vent = 13.893
                    Case 3.1F
                        Se_Ref_Vent = 13.381
                    Case 3.2F
                        Se_Ref_Vent = 12.87
                    Case 3.3F
                        Se_Ref_Vent = 12.583
                    Case 3.4F
                        Se_Ref_Vent = 12.295
                    Case 3.5F
                        Se_Ref_Vent = 12.008
                    ' The 3.6 anchor. Before it, 3.3 = 12.87 − (12.87 − 11.72) / 4 = 12.5825,
                    ' stored as 12.583.
                    Case 3.6F
                        Se_Ref_Vent = 11.72
                    Case 3.7F
                        Se_Ref_Vent = 11.473
                    Case 3.8F
                        Se_Ref_Vent = 11.227
                    Case 3.9F
                        Se_Ref_Vent = 10.98
                    Case 4
                        Se_Ref_Vent = 10.733
                    Case 4.1F
                        Se_Ref_Vent = 10.487
                    Case 4.2F
                        Se_Ref_Vent = 10.24
                    Case 4.3F
                        Se_Ref_Vent = 10.055
                    Case 4.4F
                        Se_Ref_Vent = 9.87
                    Case 4.5F
                        Se_Ref_Vent = 9.685
                    Case 4.6F
                        Se_Ref_Vent = 9.5
                    Case 4.7F
                        Se_Ref_Vent = 9.315
                    Case 4.8F
                        Se_Ref_Vent = 9.13
                    Case 4.9F
                        Se_Ref_Vent = 8.945
                    ' 4.3 = 10.24 − (10.24 − 8.76) / 8 = 10.055 exactly. Pitch 5 returns 8.76 ×
                    ' 1.12 ≈ 9.81.
                    Case 5
                        Se_Ref_Vent = 8.76
                End Select

            ' This is an anchor-and-line table with anchors 30.73, 27.43, 23.67, 20.06, 15.91,
            ' 14.26, 12.38 and 10.57. It holds the largest anchor-and-line values at 1.6.
            Case "1026", "1026R"
                Select Case PassoAl
                    Case 1.6F
                        Se_Ref_Vent = 30.73
                    Case 1.7F
                        Se_Ref_Vent = 29.08
                    Case 1.8F
                        Se_Ref_Vent = 27.43
                    ' 1.9 = 27.43 − (27.43 − 23.67) / 3 ≈ 26.177.
                    Case 1.9F
                        Se_Ref_Vent = 26.177
                    Case 2
                        Se_Ref_Vent = 24.923
                    Case 2.1F
                        Se_Ref_Vent = 23.67
                    Case 2.2F
                        Se_Ref_Vent = 22.768
                    Case 2.3F
                        Se_Ref_Vent = 21.865
                    Case 2.4F
                        Se_Ref_Vent = 20.963
                    Case 2.5F
                        Se_Ref_Vent = 20.06
                    Case 2.6F
                        Se_Ref_Vent = 19.467
                    Case 2.7F
                        Se_Ref_Vent = 18.874
                    Case 2.8F
                        Se_Ref_Vent = 18.281
                    Case 2.9F
                        Se_Ref_Vent = 17.689
                    Case 3
                        Se_Ref_Vent = 17.096
                    Case 3.1F
                        Se_Ref_Vent = 16.503
                    Case 3.2F
                        Se_Ref_Vent = 15.91
                    Case 3.3F
                        Se_Ref_Vent = 15.498
                    Case 3.4F
                        Se_Ref_Vent = 15.085
                    Case 3.5F
                        Se_Ref_Vent = 14.673
                    ' The 3.6 anchor. After it, 3.7 = 14.26 − (14.26 − 12.38) / 6 ≈ 13.947.
                    Case 3.6F
                        Se_Ref_Vent = 14.26
                    Case 3.7F
                        Se_Ref_Vent = 13.947
                    Case 3.8F
                        Se_Ref_Vent = 13.633
                    Case 3.9F
                        Se_Ref_Vent = 13.32
                    Case 4
                        Se_Ref_Vent = 13.007
                    Case 4.1F
                        Se_Ref_Vent = 12.693
                    Case 4.2F
                        Se_Ref_Vent = 12.38
                    Case 4.3F
                        Se_Ref_Vent = 12.154
                    Case 4.4F
                        Se_Ref_Vent = 11.928
                    Case 4.5F
                        Se_Ref_Vent = 11.701
                    Case 4.6F
                        Se_Ref_Vent = 11.475
                    Case 4.7F
                        Se_Ref_Vent = 11.249
                    Case 4.8F
                        Se_Ref_Vent = 11.023
                    Case 4.9F
                        Se_Ref_Vent = 10.796
                    ' 4.3 = 12.38 − (12.38 − 10.57) / 8 = 12.15375, stored as 12.154. Pitch 5
                    ' returns 10.57 × 1.12 ≈ 11.84.
                    Case 5
                        Se_Ref_Vent = 10.57
                End Select

            ' This is an anchor-and-line table with anchors 22.72, 20.31, 17.56, 14.92, 11.89,
            ' 10.69, 9.32 and 8.0.
            Case "1226", "1226R"
                Select Case PassoAl
                    Case 1.6F
                        Se_Ref_Vent = 22.72
                    Case 1.7F
                        Se_Ref_Vent = 21.515
                    Case 1.8F
                        Se_Ref_Vent = 20.31
                    Case 1.9F
                        Se_Ref_Vent = 19.393
                    Case 2
                        Se_Ref_Vent = 18.477
                    Case 2.1F
                        Se_Ref_Vent = 17.56
                    ' 2.2 = 17.56 − (17.56 − 14.92) / 4 = 16.9 exactly, so the rows to 2.5 step
                    ' evenly by 0.66.
                    Case 2.2F
                        Se_Ref_Vent = 16.9
                    Case 2.3F
                        Se_Ref_Vent = 16.24
                    Case 2.4F
                        Se_Ref_Vent = 15.58
                    Case 2.5F
                        Se_Ref_Vent = 14.92
                    Case 2.6F
                        Se_Ref_Vent = 14.487
                    Case 2.7F
                        Se_Ref_Vent = 14.054
                    Case 2.8F
                        Se_Ref_Vent = 13.621
                    Case 2.9F
                        Se_Ref_Vent = 13.189
                    Case 3
                        Se_Ref_Vent = 12.756
                    Case 3.1F
                        Se_Ref_Vent = 12.323
                    Case 3.2F
                        Se_Ref_Vent = 11.89
                    Case 3.3F
                        Se_Ref_Vent = 11.59
                    Case 3.4F
                        Se_Ref_Vent = 11.29
                    Case 3.5F
                        Se_Ref_Vent = 10.99
                    Case 3.6F
                        Se_Ref_Vent = 10.69
                    Case 3.7F
                        Se_Ref_Vent = 10.462
                    Case 3.8F
                        Se_Ref_Vent = 10.233
                    Case 3.9F
                        Se_Ref_Vent = 10.005
                    ' Pitch 4 is four rows past the 3.6 anchor: 10.69 − 4 × (10.69 − 9.32) / 6 ≈
                    ' 9.777.
                    Case 4
                        Se_Ref_Vent = 9.777
                    Case 4.1F
                        Se_Ref_Vent = 9.548
                    Case 4.2F
                        Se_Ref_Vent = 9.32
                    Case 4.3F
                        Se_Ref_Vent = 9.155
                    Case 4.4F
                        Se_Ref_Vent = 8.99
                    Case 4.5F
                        Se_Ref_Vent = 8.825
                    Case 4.6F
                        Se_Ref_Vent = 8.66
                    Case 4.7F
                        Se_Ref_Vent = 8.495
                    Case 4.8F
                        Se_Ref_Vent = 8.33
                    Case 4.9F
                        Se_Ref_Vent = 8.165
                    Case 5
                        ' The last anchor. Pitch 5 returns 8.0 × 1.12 = 8.96.
                        Se_Ref_Vent = 8.0
                End Select

            ' At pitch 1.6 this table's 43.39 is exceeded only by 1235S among all geometries.
            ' Every row is stored on its own.
            Case "1235", "1235R"
                Select Case PassoAl
                    ' Pitch 1.6 returns 43.39 × 1.12 ≈ 48.60.
                    Case 1.6F
                        Se_Ref_Vent = 43.39
                    Case 1.7F
                        Se_Ref_Vent = 40.9
                    Case 1.8F
                        Se_Ref_Vent = 38.69
                    Case 1.9F
                        Se_Ref_Vent = 36.71
                    Case 2
                        Se_Ref_Vent = 34.93
                    Case 2.1F
                        Se_Ref_Vent = 33.32
                    Case 2.2F
                        Se_Ref_Vent = 31.85
                    Case 2.3F
                        Se_Ref_Vent = 30.52
                    Case 2.4F
                        Se_Ref_Vent = 29.29
                    Case 2.5F
                        Se_Ref_Vent = 28.16
                    Case 2.6F
                        Se_Ref_Vent = 27.12
                    Case 2.7F
                        Se_Ref_Vent = 26.15
                    Case 2.8F
                        Se_Ref_Vent = 25.25
                    Case 2.9F
                        Se_Ref_Vent = 24.43
                    Case 3
                        Se_Ref_Vent = 23.64
                    Case 3.1F
                        Se_Ref_Vent = 22.91
                    Case 3.2F
                        Se_Ref_Vent = 22.23
                    Case 3.3F
                        Se_Ref_Vent = 21.59
                    Case 3.4F
                        Se_Ref_Vent = 20.99
                    Case 3.5F
                        Se_Ref_Vent = 20.42
                    Case 3.6F
                        Se_Ref_Vent = 19.88
                    Case 3.7F
                        Se_Ref_Vent = 19.38
                    Case 3.8F
                        Se_Ref_Vent = 18.89
                    Case 3.9F
                        Se_Ref_Vent = 18.43
                    ' Pitch 4 returns 18.0 × 1.12 = 20.16.
                    Case 4
                        Se_Ref_Vent = 18.0
                    Case 4.1F
                        Se_Ref_Vent = 17.58
                    Case 4.2F
                        Se_Ref_Vent = 17.2
                    Case 4.3F
                        Se_Ref_Vent = 16.82
                    Case 4.4F
                        Se_Ref_Vent = 16.47
                    Case 4.5F
                        Se_Ref_Vent = 16.12
                    Case 4.6F
                        Se_Ref_Vent = 15.79
                    Case 4.7F
                        Se_Ref_Vent = 15.48
                    Case 4.8F
                        Se_Ref_Vent = 15.18
                    Case 4.9F
                        Se_Ref_Vent = 14.89
                    Case 5
                        ' Pitch 5 returns 14.62 × 1.12 ≈ 16.37.
                        Se_Ref_Vent = 14.62
                End Select

            ' Only the bare code "1235S" has a table here. There is no "1235SR" case, so that code
            ' matches nothing and returns 0. Values here run slightly above those of 1235 at the
            ' same pitch, for example 44.74 against 43.39 at 1.6.
            Case "1235S"
                ' Under Option Compare Text, "1235s" in lower case still matches this case.
                Select Case PassoAl
                    Case 1.6F
                        ' This is the largest value in any table. Pitch 1.6 returns 44.74 × 1.12 ≈
                        ' 50.11, the largest result the function can give.
                        Se_Ref_Vent = 44.74
                    Case 1.7F
                        Se_Ref_Vent = 42.17
                    Case 1.8F
                        Se_Ref_Vent = 39.89
                    Case 1.9F
                        Se_Ref_Vent = 37.85
                    Case 2
                        Se_Ref_Vent = 36.01
                    Case 2.1F
                        Se_Ref_Vent = 34.35
                    Case 2.2F
                        Se_Ref_Vent = 32.84
                    Case 2.3F
                        Se_Ref_Vent = 31.46
                    Case 2.4F
                        Se_Ref_Vent = 30.2
                    Case 2.5F
                        Se_Ref_Vent = 29.04
                    Case 2.6F
                        Se_Ref_Vent = 27.96
                    Case 2.7F
                        Se_Ref_Vent = 26.97
                    Case 2.8F
                        Se_Ref_Vent = 26.04
                    Case 2.9F
                        Se_Ref_Vent = 25.18
                    Case 3
                        ' At pitch 3 this is 24.37 against 23.64 for 1235, a gap of 0.73.
                        Se_Ref_Vent = 24.37
                    Case 3.1F
                        Se_Ref_Vent = 23.62
                    Case 3.2F
                        Se_Ref_Vent = 22.92
                    Case 3.3F
                        Se_Ref_Vent = 22.26
                    Case 3.4F
                        Se_Ref_Vent = 21.64
                    Case 3.5F
                        Se_Ref_Vent = 21.05
                    Case 3.6F
                        Se_Ref_Vent = 20.5
                    Case 3.7F
                        Se_Ref_Vent = 19.98
                    Case 3.8F
                        Se_Ref_Vent = 19.48
                    Case 3.9F
                        Se_Ref_Vent = 19.0
                    Case 4
                        Se_Ref_Vent = 18.56
                    Case 4.1F
                        Se_Ref_Vent = 18.13
                    Case 4.2F
                        Se_Ref_Vent = 17.73
                    Case 4.3F
                        Se_Ref_Vent = 17.34
                    Case 4.4F
                        Se_Ref_Vent = 16.98
                    Case 4.5F
                        Se_Ref_Vent = 16.62
                    Case 4.6F
                        Se_Ref_Vent = 16.28
                    Case 4.7F
                        Se_Ref_Vent = 15.96
                    Case 4.8F
                        Se_Ref_Vent = 15.65
                    Case 4.9F
                        Se_Ref_Vent = 15.35
                    Case 5
                        ' Pitch 5 returns 15.07 × 1.12 ≈ 16.88. A larger pitch leaves the
                        ' reference value at 0.
                        Se_Ref_Vent = 15.07
                End Select
        End Select

        ' 1.12 is a Double literal, so the Single table value is widened and the result is a
        ' Double boxed in the Object return, carrying the Single's rounding error. For example,
        ' geometry 0517 at pitch 1.4 gives 31.43 × 1.12 ≈ 35.2016. Any unmatched input returns 0 ×
        ' 1.12 = 0.
        Return Se_Ref_Vent * 1.12

    End Function


End Class
