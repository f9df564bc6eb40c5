Option Compare Text

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Looks up the entry thickness for a geometry code and an aluminium pitch in fixed tables,
    ''' with no interpolation between rows. Any geometry or pitch that is not listed yields 0, the
    ''' same value the 2512 table stores from 3.3 upward, so a caller cannot tell a missing entry
    ''' from a stored zero. No return type is declared, so the Single comes back to the caller boxed
    ''' as Object.
    ''' </summary>
    Private Function Se_Si(ByVal Geom As String, ByVal PassoAl As Single)
        'SI -> Spessore isolamento
        'Se -> Spessore entrata polistirolo per foratura pali 13/06/2024
        Dim Valore As Single

        ' Under Option Compare Text this match ignores case, so "0517r" selects the same table as
        ' "0517R". Each code with an R suffix shares the table of its base code. 1235S has its own
        ' table and no R form, so "1235SR" returns 0.
        Select Case Geom
            ' A Nothing Geom compares as an empty string and, like any unlisted code, leaves
            ' Valore at 0. The 0517 table in Se_Sf_euVent stops at 4.2, but this one has a nonzero
            ' figure at each of the 37 pitches from 1.4 to 5.0, returned with no 1.12 factor.
            Case "0517", "0517R"
                ' Each Case tests the Single for exact equality, and only a pitch equal to one of
                ' these literals matches. A value between grid steps, such as 2.05, returns 0. So
                ' does a value a rounding step away from 2.0F. Above 5.0 every table returns 0.
                Select Case PassoAl
                    ' Only this geometry lists 1.4 and 1.5. Every other table starts at 1.6, so
                    ' those two pitches return 0 for them.
                    Case 1.4F : Valore = 31.43
                    ' The rows are individual figures rather than straight-line steps. The drops
                    ' shrink from 2.02 between 1.4 and 1.5 to 0.17 between 4.9 and 5.0.
                    Case 1.5F : Valore = 29.41
                    Case 1.6F : Valore = 27.65
                    Case 1.7F : Valore = 26.09
                    Case 1.8F : Valore = 24.7
                    Case 1.9F : Valore = 23.46
                    ' At 2.0 this returns 22.35, while Se_Sf_euVent returns 17.02 * 1.12, about
                    ' 19.06, for the same geometry and pitch, so one lookup cannot stand in for
                    ' the other.
                    Case 2.0F : Valore = 22.35
                    Case 2.1F : Valore = 21.34
                    Case 2.2F : Valore = 20.42
                    Case 2.3F : Valore = 19.58
                    Case 2.4F : Valore = 18.81
                    Case 2.5F : Valore = 18.11
                    Case 2.6F : Valore = 17.45
                    Case 2.7F : Valore = 16.85
                    Case 2.8F : Valore = 16.29
                    Case 2.9F : Valore = 15.77
                    Case 3.0F : Valore = 15.28
                    Case 3.1F : Valore = 14.82
                    Case 3.2F : Valore = 14.4
                    Case 3.3F : Valore = 13.99
                    Case 3.4F : Valore = 13.62
                    Case 3.5F : Valore = 13.26
                    Case 3.6F : Valore = 12.92
                    Case 3.7F : Valore = 12.6
                    Case 3.8F : Valore = 12.3
                    Case 3.9F : Valore = 12.02
                    Case 4.0F : Valore = 11.75
                    Case 4.1F : Valore = 11.49
                    Case 4.2F : Valore = 11.24
                    Case 4.3F : Valore = 11.01
                    Case 4.4F : Valore = 10.78
                    Case 4.5F : Valore = 10.57
                    Case 4.6F : Valore = 10.36
                    Case 4.7F : Valore = 10.17
                    Case 4.8F : Valore = 9.98
                    Case 4.9F : Valore = 9.8
                    ' A NaN or a negative pitch equals no Case and, like 5.1 or 2.05, returns 0.
                    Case 5.0F : Valore = 9.63
                End Select
            ' The 2512 rows are linear between anchor pitches 1.6, 1.8, 2.1, 2.5 and 3.2. From 1.8
            ' to 2.1 the step is (9.87 - 8.61) / 3 = 0.42, giving 9.45 and 9.03. Changing an
            ' anchor means recomputing the rows between it and its neighbours.
            Case "2512", "2512R"
                ' Because it has zeros from 3.3 and no 1.4 or 1.5 rows, 2512 gives a nonzero value
                ' only for the 17 pitches from 1.6 to 3.2, the same span as in Se_Sf_euVent.
                Select Case PassoAl
                    Case 1.6F : Valore = 11.13
                    ' From 1.6 to 1.8 the step is (11.13 - 9.87) / 2 = 0.63, so 1.7 is exactly
                    ' 10.5.
                    Case 1.7F : Valore = 10.5
                    Case 1.8F : Valore = 9.87
                    Case 1.9F : Valore = 9.45
                    Case 2.0F : Valore = 9.03
                    Case 2.1F : Valore = 8.61
                    ' From 2.1 to 2.5 the step is (8.61 - 7.37) / 4 = 0.31, exact, giving 8.3,
                    ' 7.99 and 7.68.
                    Case 2.2F : Valore = 8.3
                    Case 2.3F : Valore = 7.99
                    Case 2.4F : Valore = 7.68
                    Case 2.5F : Valore = 7.37
                    ' From 2.5 to 3.2 the step is (7.37 - 6.12) / 7, about 0.17857. So 2.6 =
                    ' 7.19143, stored as 7.191, and 3.1 = 6.29857, stored as 6.299.
                    Case 2.6F : Valore = 7.191
                    Case 2.7F : Valore = 7.013
                    Case 2.8F : Valore = 6.834
                    Case 2.9F : Valore = 6.656
                    Case 3.0F : Valore = 6.477
                    Case 3.1F : Valore = 6.299
                    ' 6.12 is the smallest nonzero value this function returns.
                    Case 3.2F : Valore = 6.12
                    ' From here to 5.0 this geometry stores 0, which the caller receives exactly
                    ' as it would for an unknown pitch.
                    Case 3.3F : Valore = 0
                    Case 3.4F : Valore = 0
                    Case 3.5F : Valore = 0
                    Case 3.6F : Valore = 0
                    Case 3.7F : Valore = 0
                    Case 3.8F : Valore = 0
                    Case 3.9F : Valore = 0
                    Case 4.0F : Valore = 0
                    Case 4.1F : Valore = 0
                    Case 4.2F : Valore = 0
                    Case 4.3F : Valore = 0
                    Case 4.4F : Valore = 0
                    Case 4.5F : Valore = 0
                    Case 4.6F : Valore = 0
                    Case 4.7F : Valore = 0
                    Case 4.8F : Valore = 0
                    Case 4.9F : Valore = 0
                    Case 5.0F : Valore = 0
                End Select
            ' The 2522, 2525, 0822, 1026 and 1226 tables are linear between anchors at 1.6, 1.8,
            ' 2.1, 2.5, 3.2, 3.6, 4.2 and 5.0. The rows in between are rounded to three decimals.
            ' For 2522 from 4.2 to 5.0 the step is (8.5 - 7.32) / 8 = 0.1475, giving 8.353, 8.205
            ' and 8.058. Changing an anchor means recomputing the rows on both sides of it.
            Case "2522", "2522R"
                Select Case PassoAl
                    ' 1.7 is the midpoint of 20.6 and 18.44, a step of 1.08. From 1.8 to 2.1 the
                    ' step is (18.44 - 15.93) / 3, about 0.83667, so 1.9 = 17.60333, stored as
                    ' 17.603.
                    Case 1.6F : Valore = 20.6
                    Case 1.7F : Valore = 19.52
                    Case 1.8F : Valore = 18.44
                    Case 1.9F : Valore = 17.603
                    Case 2.0F : Valore = 16.767
                    Case 2.1F : Valore = 15.93
                    Case 2.2F : Valore = 15.345
                    ' From 2.1 to 2.5 the step is (15.93 - 13.59) / 4 = 0.585, giving 15.345,
                    ' 14.76 and 14.175.
                    Case 2.3F : Valore = 14.76
                    Case 2.4F : Valore = 14.175
                    Case 2.5F : Valore = 13.59
                    Case 2.6F : Valore = 13.199
                    ' From 2.5 to 3.2 the step is (13.59 - 10.85) / 7, about 0.39143, so 2.6 =
                    ' 13.19857, stored as 13.199.
                    Case 2.7F : Valore = 12.807
                    Case 2.8F : Valore = 12.416
                    Case 2.9F : Valore = 12.024
                    Case 3.0F : Valore = 11.633
                    Case 3.1F : Valore = 11.241
                    Case 3.2F : Valore = 10.85
                    Case 3.3F : Valore = 10.578
                    Case 3.4F : Valore = 10.305
                    Case 3.5F : Valore = 10.033
                    Case 3.6F : Valore = 9.76
                    ' From 3.6 to 4.2 the step is an exact 0.21, giving 9.55, 9.34, 9.13, 8.92 and
                    ' 8.71.
                    Case 3.7F : Valore = 9.55
                    Case 3.8F : Valore = 9.34
                    Case 3.9F : Valore = 9.13
                    Case 4.0F : Valore = 8.92
                    Case 4.1F : Valore = 8.71
                    Case 4.2F : Valore = 8.5
                    Case 4.3F : Valore = 8.353
                    Case 4.4F : Valore = 8.205
                    Case 4.5F : Valore = 8.058
                    Case 4.6F : Valore = 7.91
                    Case 4.7F : Valore = 7.763
                    Case 4.8F : Valore = 7.615
                    Case 4.9F : Valore = 7.468
                    Case 5.0F : Valore = 7.32
                End Select
            ' The anchors are the same as for 2522. From 3.2 to 3.6 the step is (13.0 - 11.53) / 4
            ' = 0.3675, giving 12.633, 12.265 and 11.898.
            Case "2525", "2525R"
                ' The four spans from 1.6 to 3.2 (24.8, 21.85, 18.9, 15.95, 13.0) each fall by
                ' 2.95. The per-row step therefore shrinks as the span widens: 1.475, about
                ' 0.98333, 0.7375 and about 0.42143. The 2525 table in Se_Sf_euVent has the same
                ' shape with a fall of 3.45 per span.
                Select Case PassoAl
                    Case 1.6F : Valore = 24.8
                    Case 1.7F : Valore = 23.325
                    Case 1.8F : Valore = 21.85
                    Case 1.9F : Valore = 20.867
                    Case 2.0F : Valore = 19.883
                    Case 2.1F : Valore = 18.9
                    Case 2.2F : Valore = 18.163
                    Case 2.3F : Valore = 17.425
                    Case 2.4F : Valore = 16.688
                    Case 2.5F : Valore = 15.95
                    Case 2.6F : Valore = 15.529
                    Case 2.7F : Valore = 15.107
                    Case 2.8F : Valore = 14.686
                    Case 2.9F : Valore = 14.264
                    Case 3.0F : Valore = 13.843
                    Case 3.1F : Valore = 13.421
                    Case 3.2F : Valore = 13.0
                    Case 3.3F : Valore = 12.633
                    Case 3.4F : Valore = 12.265
                    Case 3.5F : Valore = 11.898
                    Case 3.6F : Valore = 11.53
                    ' From 3.6 to 4.2 the step is (11.53 - 10.05) / 6, about 0.24667, so 3.7 =
                    ' 11.28333, stored as 11.283.
                    Case 3.7F : Valore = 11.283
                    Case 3.8F : Valore = 11.037
                    Case 3.9F : Valore = 10.79
                    Case 4.0F : Valore = 10.543
                    Case 4.1F : Valore = 10.297
                    Case 4.2F : Valore = 10.05
                    ' From 4.2 to 5.0 the step is (10.05 - 8.58) / 8 = 0.18375. So 4.3 = 9.86625,
                    ' stored as 9.866, and 4.4 = 9.6825, stored as 9.683.
                    Case 4.3F : Valore = 9.866
                    Case 4.4F : Valore = 9.683
                    Case 4.5F : Valore = 9.499
                    Case 4.6F : Valore = 9.315
                    Case 4.7F : Valore = 9.131
                    Case 4.8F : Valore = 8.948
                    Case 4.9F : Valore = 8.764
                    Case 5.0F : Valore = 8.58
                End Select
            ' These rows are not spaced in equal steps as the anchored tables are, so each one is
            ' its own figure. Like the 0517 and 1235 tables, the values fall steadily as the pitch
            ' grows.
            Case "0722", "0722R"
                Select Case PassoAl
                    ' This table starts at 1.6, so 0722 at 1.4 or 1.5 returns 0 here, although
                    ' Se_Sf_euVent has figures for those pitches.
                    Case 1.6F : Valore = 29.27
                    Case 1.7F : Valore = 27.62
                    Case 1.8F : Valore = 26.15
                    Case 1.9F : Valore = 24.83
                    Case 2.0F : Valore = 23.64
                    Case 2.1F : Valore = 22.56
                    Case 2.2F : Valore = 21.59
                    Case 2.3F : Valore = 20.7
                    Case 2.4F : Valore = 19.88
                    Case 2.5F : Valore = 19.13
                    Case 2.6F : Valore = 18.44
                    Case 2.7F : Valore = 17.79
                    Case 2.8F : Valore = 17.2
                    Case 2.9F : Valore = 16.65
                    Case 3.0F : Valore = 16.13
                    Case 3.1F : Valore = 15.65
                    Case 3.2F : Valore = 15.19
                    Case 3.3F : Valore = 14.76
                    Case 3.4F : Valore = 14.35
                    Case 3.5F : Valore = 13.98
                    Case 3.6F : Valore = 13.62
                    Case 3.7F : Valore = 13.28
                    Case 3.8F : Valore = 12.96
                    Case 3.9F : Valore = 12.65
                    Case 4.0F : Valore = 12.37
                    Case 4.1F : Valore = 12.09
                    Case 4.2F : Valore = 11.84
                    Case 4.3F : Valore = 11.58
                    Case 4.4F : Valore = 11.35
                    Case 4.5F : Valore = 11.12
                    Case 4.6F : Valore = 10.9
                    Case 4.7F : Valore = 10.69
                    Case 4.8F : Valore = 10.49
                    Case 4.9F : Valore = 10.3
                    Case 5.0F : Valore = 10.12
                End Select
            ' 0822 is anchored at the same pitches as 2522. From 1.6 to 1.8 the step is 1.335, and
            ' from 1.8 to 2.1 it is (22.47 - 19.4) / 3, about 1.02333, so 1.9 = 21.44667, stored
            ' as 21.447.
            Case "0822", "0822R"
                Select Case PassoAl
                    Case 1.6F : Valore = 25.14
                    Case 1.7F : Valore = 23.805
                    Case 1.8F : Valore = 22.47
                    Case 1.9F : Valore = 21.447
                    Case 2.0F : Valore = 20.423
                    Case 2.1F : Valore = 19.4
                    Case 2.2F : Valore = 18.663
                    Case 2.3F : Valore = 17.925
                    Case 2.4F : Valore = 17.188
                    Case 2.5F : Valore = 16.45
                    Case 2.6F : Valore = 15.939
                    Case 2.7F : Valore = 15.427
                    Case 2.8F : Valore = 14.916
                    Case 2.9F : Valore = 14.404
                    Case 3.0F : Valore = 13.893
                    Case 3.1F : Valore = 13.381
                    Case 3.2F : Valore = 12.87
                    ' From 3.2 to 3.6 the step is (12.87 - 11.72) / 4 = 0.2875, so 3.3 = 12.5825,
                    ' stored as 12.583.
                    Case 3.3F : Valore = 12.583
                    Case 3.4F : Valore = 12.295
                    Case 3.5F : Valore = 12.008
                    Case 3.6F : Valore = 11.72
                    Case 3.7F : Valore = 11.473
                    Case 3.8F : Valore = 11.227
                    Case 3.9F : Valore = 10.98
                    Case 4.0F : Valore = 10.733
                    Case 4.1F : Valore = 10.487
                    Case 4.2F : Valore = 10.24
                    ' From 4.2 to 5.0 the step is an exact 0.185, the same step as in the 0822
                    ' table of Se_Sf_euVent.
                    Case 4.3F : Valore = 10.055
                    Case 4.4F : Valore = 9.87
                    Case 4.5F : Valore = 9.685
                    Case 4.6F : Valore = 9.5
                    Case 4.7F : Valore = 9.315
                    Case 4.8F : Valore = 9.13
                    Case 4.9F : Valore = 8.945
                    Case 5.0F : Valore = 8.76
                End Select
            ' 1026 follows the same anchors. From 4.2 to 5.0 the step is (12.38 - 10.57) / 8 =
            ' 0.22625. So 4.3 = 12.15375, stored as 12.154, and 4.5 = 11.70125, stored as 11.701.
            Case "1026", "1026R"
                Select Case PassoAl
                    Case 1.6F : Valore = 30.73
                    Case 1.7F : Valore = 29.08
                    Case 1.8F : Valore = 27.43
                    Case 1.9F : Valore = 26.177
                    Case 2.0F : Valore = 24.923
                    Case 2.1F : Valore = 23.67
                    Case 2.2F : Valore = 22.768
                    Case 2.3F : Valore = 21.865
                    Case 2.4F : Valore = 20.963
                    Case 2.5F : Valore = 20.06
                    ' From 2.5 to 3.2 the step is (20.06 - 15.91) / 7, about 0.59286, so 2.6 =
                    ' 19.46714, stored as 19.467.
                    Case 2.6F : Valore = 19.467
                    Case 2.7F : Valore = 18.874
                    Case 2.8F : Valore = 18.281
                    Case 2.9F : Valore = 17.689
                    Case 3.0F : Valore = 17.096
                    Case 3.1F : Valore = 16.503
                    Case 3.2F : Valore = 15.91
                    Case 3.3F : Valore = 15.498
                    Case 3.4F : Valore = 15.085
                    Case 3.5F : Valore = 14.673
                    Case 3.6F : Valore = 14.26
                    Case 3.7F : Valore = 13.947
                    Case 3.8F : Valore = 13.633
                    Case 3.9F : Valore = 13.32
                    Case 4.0F : Valore = 13.007
                    Case 4.1F : Valore = 12.693
                    Case 4.2F : Valore = 12.38
                    Case 4.3F : Valore = 12.154
                    Case 4.4F : Valore = 11.928
                    Case 4.5F : Valore = 11.701
                    Case 4.6F : Valore = 11.475
                    Case 4.7F : Valore = 11.249
                    Case 4.8F : Valore = 11.023
                    Case 4.9F : Valore = 10.796
                    Case 5.0F : Valore = 10.57
                End Select

            ' 1226 follows the same anchors. From 3.2 to 3.6 the step is an exact 0.3, and from
            ' 4.2 to 5.0 an exact 0.165, ending on 8 at 5.0.
            Case "1226", "1226R"
                Select Case PassoAl
                    Case 1.6F : Valore = 22.72
                    Case 1.7F : Valore = 21.515
                    Case 1.8F : Valore = 20.31
                    ' From 1.8 to 2.1 the step is (20.31 - 17.56) / 3, about 0.91667, so 1.9 =
                    ' 19.39333, stored as 19.393.
                    Case 1.9F : Valore = 19.393
                    Case 2.0F : Valore = 18.477
                    Case 2.1F : Valore = 17.56
                    Case 2.2F : Valore = 16.9
                    Case 2.3F : Valore = 16.24
                    Case 2.4F : Valore = 15.58
                    Case 2.5F : Valore = 14.92
                    Case 2.6F : Valore = 14.487
                    Case 2.7F : Valore = 14.054
                    Case 2.8F : Valore = 13.621
                    Case 2.9F : Valore = 13.189
                    Case 3.0F : Valore = 12.756
                    Case 3.1F : Valore = 12.323
                    Case 3.2F : Valore = 11.89
                    Case 3.3F : Valore = 11.59
                    Case 3.4F : Valore = 11.29
                    Case 3.5F : Valore = 10.99
                    Case 3.6F : Valore = 10.69
                    Case 3.7F : Valore = 10.462
                    Case 3.8F : Valore = 10.233
                    Case 3.9F : Valore = 10.005
                    Case 4.0F : Valore = 9.777
                    Case 4.1F : Valore = 9.548
                    Case 4.2F : Valore = 9.32
                    Case 4.3F : Valore = 9.155
                    Case 4.4F : Valore = 8.99
                    Case 4.5F : Valore = 8.825
                    Case 4.6F : Valore = 8.66
                    Case 4.7F : Valore = 8.495
                    Case 4.8F : Valore = 8.33
                    Case 4.9F : Valore = 8.165
                    Case 5.0F : Valore = 8
                End Select

            ' This table is separate from 1235S, whose rows are about 3% higher at every pitch:
            ' 36.01 against 34.93 at 2.0, and 15.07 against 14.62 at 5.0.
            Case "1235", "1235R"
                Select Case PassoAl
                    ' In Se_Sf_euVent, 1235, 1235R and 1235S share one table, but here 1235S has
                    ' its own rows, so the two lookups group these codes differently. The rows are
                    ' individual figures whose drops shrink from 2.49 between 1.6 and 1.7 to 0.27
                    ' between 4.9 and 5.0.
                    Case 1.6F : Valore = 43.39
                    Case 1.7F : Valore = 40.9
                    Case 1.8F : Valore = 38.69
                    Case 1.9F : Valore = 36.71
                    Case 2.0F : Valore = 34.93
                    Case 2.1F : Valore = 33.32
                    Case 2.2F : Valore = 31.85
                    Case 2.3F : Valore = 30.52
                    Case 2.4F : Valore = 29.29
                    Case 2.5F : Valore = 28.16
                    Case 2.6F : Valore = 27.12
                    Case 2.7F : Valore = 26.15
                    Case 2.8F : Valore = 25.25
                    Case 2.9F : Valore = 24.43
                    Case 3.0F : Valore = 23.64
                    Case 3.1F : Valore = 22.91
                    Case 3.2F : Valore = 22.23
                    Case 3.3F : Valore = 21.59
                    Case 3.4F : Valore = 20.99
                    Case 3.5F : Valore = 20.42
                    Case 3.6F : Valore = 19.88
                    Case 3.7F : Valore = 19.38
                    Case 3.8F : Valore = 18.89
                    Case 3.9F : Valore = 18.43
                    Case 4.0F : Valore = 18.0
                    Case 4.1F : Valore = 17.58
                    Case 4.2F : Valore = 17.2
                    Case 4.3F : Valore = 16.82
                    Case 4.4F : Valore = 16.47
                    Case 4.5F : Valore = 16.12
                    Case 4.6F : Valore = 15.79
                    Case 4.7F : Valore = 15.48
                    Case 4.8F : Valore = 15.18
                    Case 4.9F : Valore = 14.89
                    Case 5.0F : Valore = 14.62
                End Select

            ' This code has no R twin, so only "1235S", in any letter case, reaches these rows.
            Case "1235S"
                Select Case PassoAl
                    ' 44.74 at 1.6 is the largest value this function returns.
                    Case 1.6F : Valore = 44.74
                    Case 1.7F : Valore = 42.17
                    Case 1.8F : Valore = 39.89
                    Case 1.9F : Valore = 37.85
                    Case 2.0F : Valore = 36.01
                    Case 2.1F : Valore = 34.35
                    Case 2.2F : Valore = 32.84
                    Case 2.3F : Valore = 31.46
                    Case 2.4F : Valore = 30.2
                    Case 2.5F : Valore = 29.04
                    Case 2.6F : Valore = 27.96
                    Case 2.7F : Valore = 26.97
                    Case 2.8F : Valore = 26.04
                    Case 2.9F : Valore = 25.18
                    Case 3.0F : Valore = 24.37
                    Case 3.1F : Valore = 23.62
                    Case 3.2F : Valore = 22.92
                    Case 3.3F : Valore = 22.26
                    Case 3.4F : Valore = 21.64
                    Case 3.5F : Valore = 21.05
                    Case 3.6F : Valore = 20.5
                    Case 3.7F : Valore = 19.98
                    Case 3.8F : Valore = 19.48
                    Case 3.9F : Valore = 19.0
                    Case 4.0F : Valore = 18.56
                    Case 4.1F : Valore = 18.13
                    Case 4.2F : Valore = 17.73
                    Case 4.3F : Valore = 17.34
                    Case 4.4F : Valore = 16.98
                    Case 4.5F : Valore = 16.62
                    Case 4.6F : Valore = 16.28
                    Case 4.7F : Valore = 15.96
                    Case 4.8F : Valore = 15.65
                    Case 4.9F : Valore = 15.35
                    Case 5.0F : Valore = 15.07
                End Select


        End Select
        ' The result is Valore exactly as stored, with no factor applied. Valore is a Single, so a
        ' caller that widens the result to Double sees the Single rounding in the trailing digits.
        ' A returned 12.154 therefore does not compare equal with = to the Double 12.154, and
        ' comparisons need a tolerance.
        Return Valore
    End Function

End Class
