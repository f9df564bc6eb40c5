Option Compare Text

Partial Public Class obbeVikDLL

    'METODO: Interpolazione x SEZIONI EULERO
    Private Function Se_Sf(Geom As String, PassoAl As Single)
        ' Looks up the coefficient for a geometry code and a step. It returns 0 in three cases:
        ' the code is not listed, the step matches no row, or the row itself holds 0. Callers
        ' cannot tell these cases apart. SeSf starts at 0, and only a matching row changes it.
        ' Within every table the non-zero coefficients fall as the step rises. The function has no
        ' As clause, so its declared type is Object; the value it carries is always a Single.
        Dim SeSf As Single
        ' Option Compare Text makes these string cases ignore case, so "0517r" matches "0517R". A
        ' code with the R suffix shares the table of its base code, and 1235S shares the 1235
        ' table. A Nothing Geom compares as an empty string, matches no case and returns 0.
        Select Case Geom
            'PARZ-FREE X SEZIONI A SALIRE
            Case "0517", "0517R"
                ' The 0517 rows run from 1.4 to 5 in steps of 0.1, 37 rows in all. A step below
                ' 1.4, above 5, negative or NaN matches no Case and leaves SeSf at 0. PassoAl is a
                ' value type, so a caller passing Nothing sends 0, which also matches no row.
                Select Case PassoAl
                    ' Each Case tests PassoAl for exact equality with a Single literal. Only the
                    ' Single nearest each one-decimal step matches. A step produced by arithmetic
                    ' can differ from the literal in its last bit and then returns 0. Steps
                    ' between rows, such as 1.45, also return 0, because no interpolation happens
                    ' in this function.
                    Case 1.4F
                        ' The values are Double literals narrowed to Single on assignment. Single
                        ' keeps about seven significant digits, which covers these two- and
                        ' three-decimal values.
                        SeSf = 23.95
                    ' Within 0517 the drop between neighbouring rows shrinks as the step rises:
                    ' 23.95 - 22.41 = 1.54 from 1.4 to 1.5, but 8.75 - 8.56 = 0.19 from 4.1 to
                    ' 4.2. A straight line between rows two steps apart gives a value above the
                    ' listed one. For example, the mean of 1.4 and 1.6 is (23.95 + 21.06) / 2 =
                    ' 22.505, against 22.41 here.
                    Case 1.5F
                        SeSf = 22.41
                    Case 1.6F
                        SeSf = 21.06
                    Case 1.7F
                        SeSf = 19.87
                    Case 1.8F
                        SeSf = 18.82
                    Case 1.9F
                        SeSf = 17.87
                    ' The integer literals 2, 3, 4 and 5 are widened to Single and are exact
                    ' there. Whole-number steps therefore match these rows.
                    Case 2
                        ' Step 2 sits between 1.9 (17.87) and 2.1 (16.26). Their mean is 17.065,
                        ' and 17.02 is 0.045 below it, which shows again that the 0517 values bend
                        ' rather than run straight.
                        SeSf = 17.02
                    Case 2.1F
                        SeSf = 16.26
                    Case 2.2F
                        SeSf = 15.56
                    Case 2.3F
                        SeSf = 14.92
                    Case 2.4F
                        SeSf = 14.33
                    Case 2.5F
                        SeSf = 13.79
                    Case 2.6F
                        SeSf = 13.3
                    Case 2.7F
                        SeSf = 12.84
                    Case 2.8F
                        SeSf = 12.41
                    Case 2.9F
                        SeSf = 12.01
                    Case 3
                        SeSf = 11.64
                    ' A fractional row has to keep its F suffix. Without it, 3.1 is a Double,
                    ' PassoAl is widened to Double for the comparison, and 3.1F widened to Double
                    ' does not equal the Double 3.1, so the row would never match.
                    Case 3.1F
                        SeSf = 11.29
                    Case 3.2F
                        SeSf = 10.97
                    Case 3.3F
                        SeSf = 10.66
                    Case 3.4F
                        SeSf = 10.37
                    Case 3.5F
                        SeSf = 10.1
                    Case 3.6F
                        SeSf = 9.85
                    Case 3.7F
                        SeSf = 9.6
                    Case 3.8F
                        SeSf = 9.37
                    Case 3.9F
                        SeSf = 9.16
                    ' At step 4 the 0517 value is 8.95, about 37 percent of the 23.95 at 1.4.
                    Case 4
                        SeSf = 8.95
                    Case 4.1F
                        SeSf = 8.75
                    Case 4.2F
                        SeSf = 8.56
                    Case 4.3F
                        ' From 4.3 upward the 0517 table holds explicit zeros. These give the same
                        ' result as an unlisted step, so the last usable 0517 coefficient is at
                        ' 4.2.
                        SeSf = 0
                    ' Because an unmatched step also yields 0, removing these zero rows or keeping
                    ' them gives the same result. To add a real coefficient here, replace the 0 in
                    ' the existing Case rather than adding a second Case for the same step, since
                    ' Select Case takes only the first Case that matches.
                    Case 4.4F
                        SeSf = 0
                    Case 4.5F
                        SeSf = 0
                    Case 4.6F
                        SeSf = 0
                    Case 4.7F
                        SeSf = 0
                    Case 4.8F
                        SeSf = 0
                    Case 4.9F
                        SeSf = 0
                    Case 5
                        SeSf = 0
                End Select
            ' The 2512 block lists 35 steps, from 1.6 to 5, like the other tables that start at
            ' 1.6. Only the 17 rows from 1.6 to 3.2 are non-zero.
            Case "2512", "2512R"
                Select Case PassoAl
                    Case 1.6F
                        ' The 2512 rows lie on straight lines between two-decimal anchors at 1.6,
                        ' 1.8, 2.1, 2.5 and 3.2. For example, 1.7 is the midpoint of 12.86 and
                        ' 11.41, giving 12.135. From 2.1 to 2.5 each step drops (9.95 - 8.52) / 4
                        ' = 0.3575, giving 9.593, 9.235 and 8.878. If an anchor changes, the rows
                        ' on both sides of it have to be recomputed to keep the lines.
                        SeSf = 12.86
                    Case 1.7F
                        SeSf = 12.135
                    Case 1.8F
                        ' From 1.8 to 2.1 the line drops (11.41 - 9.95) / 3, about 0.4867 per
                        ' step, which gives 10.923 at 1.9 and 10.437 at 2.
                        SeSf = 11.41
                    Case 1.9F
                        SeSf = 10.923
                    Case 2
                        SeSf = 10.437
                    Case 2.1F
                        SeSf = 9.95
                    Case 2.2F
                        SeSf = 9.593
                    Case 2.3F
                        SeSf = 9.235
                    Case 2.4F
                        SeSf = 8.878
                    ' From 2.5 to 3.2 the drop is (8.52 - 7.07) / 7, about 0.2071 per step. That
                    ' gives 8.313 at 2.6, then 8.106 and 7.899, down to 7.277 at 3.1. The
                    ' three-decimal rows are these line values rounded, as 8.3129 becomes 8.313.
                    Case 2.5F
                        SeSf = 8.52
                    Case 2.6F
                        SeSf = 8.313
                    Case 2.7F
                        SeSf = 8.106
                    Case 2.8F
                        SeSf = 7.899
                    Case 2.9F
                        SeSf = 7.691
                    Case 3
                        SeSf = 7.484
                    Case 3.1F
                        SeSf = 7.277
                    ' The value 7.07 at 3.2 is the smallest non-zero 2512 coefficient. Every 2512
                    ' step above 3.2 returns 0.
                    Case 3.2F
                        SeSf = 7.07
                    Case 3.3F
                        ' From 3.3 upward the 2512 table holds explicit zeros, so the last usable
                        ' 2512 coefficient is at 3.2. This table also has no rows below 1.6.
                        SeSf = 0
                    Case 3.4F
                        SeSf = 0
                    Case 3.5F
                        SeSf = 0
                    Case 3.6F
                        SeSf = 0
                    Case 3.7F
                        SeSf = 0
                    Case 3.8F
                        SeSf = 0
                    Case 3.9F
                        SeSf = 0
                    Case 4
                        SeSf = 0
                    Case 4.1F
                        SeSf = 0
                    Case 4.2F
                        SeSf = 0
                    Case 4.3F
                        SeSf = 0
                    Case 4.4F
                        SeSf = 0
                    Case 4.5F
                        SeSf = 0
                    Case 4.6F
                        SeSf = 0
                    Case 4.7F
                        SeSf = 0
                    Case 4.8F
                        SeSf = 0
                    Case 4.9F
                        SeSf = 0
                    Case 5
                        SeSf = 0
                End Select
            ' Every one of the 35 steps from 1.6 to 5 in the 2522 block has a non-zero value, so
            ' only steps below 1.6, above 5 or off the 0.1 grid return 0 for this code.
            Case "2522", "2522R"
                Select Case PassoAl
                    Case 1.6F
                        ' The 2522 table has two-decimal anchors at 1.6, 1.8, 2.1, 2.5, 3.2, 3.6,
                        ' 4.2 and 5. The three-decimal rows between them lie on or near straight
                        ' lines. For example, from 4.2 to 5 the value drops 10.04 - 8.64 = 1.40
                        ' over 8 steps, which is 0.175 per step: 9.865, 9.69, 9.515 and so on.
                        SeSf = 24.32
                    ' 1.7 is the midpoint of the 1.6 and 1.8 anchors: (24.32 + 21.76) / 2 = 23.04.
                    Case 1.7F
                        SeSf = 23.04
                    Case 1.8F
                        SeSf = 21.76
                    Case 1.9F
                        SeSf = 20.778
                    Case 2
                        SeSf = 19.787
                    ' From 2.1 to 2.5 the drop is (18.8 - 16.04) / 4 = 0.69 per step. This gives
                    ' 18.11, 17.42 and 16.73 exactly, with no rounding.
                    Case 2.1F
                        SeSf = 18.8
                    Case 2.2F
                        SeSf = 18.11
                    Case 2.3F
                        SeSf = 17.42
                    Case 2.4F
                        SeSf = 16.73
                    ' From 2.5 to 3.2 the drop is (16.04 - 12.8) / 7, about 0.4629 per step. This
                    ' gives 15.577, 15.114 and 14.651, down to 13.263 at 3.1.
                    Case 2.5F
                        SeSf = 16.04
                    Case 2.6F
                        SeSf = 15.577
                    Case 2.7F
                        SeSf = 15.114
                    Case 2.8F
                        SeSf = 14.651
                    Case 2.9F
                        SeSf = 14.189
                    Case 3
                        SeSf = 13.726
                    Case 3.1F
                        SeSf = 13.263
                    Case 3.2F
                        ' From 3.2 to 3.6 the drop is (12.8 - 11.52) / 4 = 0.32, so the rows
                        ' 12.48, 12.16 and 11.84 are exact.
                        SeSf = 12.8
                    Case 3.3F
                        SeSf = 12.48
                    Case 3.4F
                        SeSf = 12.16
                    Case 3.5F
                        SeSf = 11.84
                    Case 3.6F
                        ' From 3.6 to 4.2 the drop is (11.52 - 10.04) / 6, about 0.2467 per step,
                        ' giving 11.273, 11.027, 10.78, 10.533 and 10.287.
                        SeSf = 11.52
                    Case 3.7F
                        SeSf = 11.273
                    Case 3.8F
                        SeSf = 11.027
                    Case 3.9F
                        SeSf = 10.78
                    Case 4
                        SeSf = 10.533
                    Case 4.1F
                        SeSf = 10.287
                    Case 4.2F
                        SeSf = 10.04
                    Case 4.3F
                        SeSf = 9.865
                    Case 4.4F
                        SeSf = 9.69
                    Case 4.5F
                        SeSf = 9.515
                    Case 4.6F
                        SeSf = 9.34
                    Case 4.7F
                        SeSf = 9.165
                    Case 4.8F
                        SeSf = 8.99
                    Case 4.9F
                        SeSf = 8.815
                    Case 5
                        SeSf = 8.64
                End Select
            ' Like 2522, the 2525 block has non-zero rows at all 35 steps from 1.6 to 5. Its value
            ' is higher than the 2522 value at each listed step, for example 28.85 against 24.32
            ' at 1.6 and 9.88 against 8.64 at 5.
            Case "2525", "2525R"
                Select Case PassoAl
                    Case 1.6F
                        ' Built like the 2522 table. Anchors sit at 1.6, 1.8, 2.1, 2.5, 3.2, 3.6,
                        ' 4.2 and 5, with straight-line rows between them. For example, from 3.2
                        ' to 3.6 each step drops (15.05 - 13.32) / 4 = 0.4325, giving 14.618.
                        SeSf = 28.85
                    Case 1.7F
                        SeSf = 27.125
                    Case 1.8F
                        ' From 1.8 to 2.1 the drop is (25.4 - 21.95) / 3 = 1.15 per step, which
                        ' gives 24.25 and 23.1 exactly.
                        SeSf = 25.4
                    Case 1.9F
                        SeSf = 24.25
                    Case 2
                        SeSf = 23.1
                    Case 2.1F
                        ' From 2.1 to 2.5 the drop is (21.95 - 18.5) / 4 = 0.8625 per step.
                        ' 21.0875 and 19.3625 are rounded half up to 21.088 and 19.363, while
                        ' 20.225 needs no rounding.
                        SeSf = 21.95
                    Case 2.2F
                        SeSf = 21.088
                    Case 2.3F
                        SeSf = 20.225
                    Case 2.4F
                        SeSf = 19.363
                    Case 2.5F
                        ' From 2.5 to 3.2 the drop is (18.5 - 15.05) / 7, about 0.4929 per step,
                        ' which gives 18.007 at 2.6 down to 15.543 at 3.1.
                        SeSf = 18.5
                    Case 2.6F
                        SeSf = 18.007
                    Case 2.7F
                        SeSf = 17.514
                    Case 2.8F
                        SeSf = 17.021
                    Case 2.9F
                        SeSf = 16.529
                    Case 3
                        SeSf = 16.036
                    Case 3.1F
                        SeSf = 15.543
                    Case 3.2F
                        SeSf = 15.05
                    Case 3.3F
                        SeSf = 14.618
                    Case 3.4F
                        SeSf = 14.185
                    Case 3.5F
                        SeSf = 13.753
                    Case 3.6F
                        ' From 3.6 to 4.2 the drop is (13.32 - 11.6) / 6, about 0.2867, giving
                        ' 13.033, 12.747 and 12.46. From 4.2 to 5 it is (11.6 - 9.88) / 8 = 0.215,
                        ' giving 11.385, 11.17 and so on.
                        SeSf = 13.32
                    Case 3.7F
                        SeSf = 13.033
                    Case 3.8F
                        SeSf = 12.747
                    Case 3.9F
                        SeSf = 12.46
                    Case 4
                        SeSf = 12.173
                    Case 4.1F
                        SeSf = 11.887
                    Case 4.2F
                        SeSf = 11.6
                    Case 4.3F
                        SeSf = 11.385
                    Case 4.4F
                        SeSf = 11.17
                    Case 4.5F
                        SeSf = 10.955
                    Case 4.6F
                        SeSf = 10.74
                    Case 4.7F
                        SeSf = 10.525
                    Case 4.8F
                        SeSf = 10.31
                    Case 4.9F
                        SeSf = 10.095
                    Case 5
                        SeSf = 9.88
                End Select
            ' The 0722 block starts at 1.4, as 0517 does, so it has 37 rows, two more than the
            ' tables that start at 1.6. Steps 1.4 and 1.5 return 0 for every code except 0517 and
            ' 0722.
            Case "0722", "0722R"
                Select Case PassoAl
                    Case 1.4F
                        ' Like the 0517 and 1235 tables, the 0722 table has separate two-decimal
                        ' values at every step instead of straight-line fill. Changing one row
                        ' does not imply changes to its neighbours.
                        SeSf = 29.3
                    Case 1.5F
                        SeSf = 27.41
                    Case 1.6F
                        SeSf = 25.76
                    Case 1.7F
                        SeSf = 24.3
                    Case 1.8F
                        SeSf = 23.01
                    Case 1.9F
                        SeSf = 21.85
                    Case 2
                        SeSf = 20.8
                    Case 2.1F
                        SeSf = 19.86
                    Case 2.2F
                        ' Whole values such as 19 are Integer literals. Widening them to Single is
                        ' exact, so this row stores exactly 19.
                        SeSf = 19
                    Case 2.3F
                        SeSf = 18.21
                    Case 2.4F
                        SeSf = 17.5
                    Case 2.5F
                        SeSf = 16.84
                    Case 2.6F
                        SeSf = 16.22
                    Case 2.7F
                        SeSf = 15.66
                    Case 2.8F
                        SeSf = 15.14
                    Case 2.9F
                        SeSf = 14.65
                    Case 3
                        ' Along 0722 the per-step drops shrink as they do in 0517, from 29.3 -
                        ' 27.41 = 1.89 at the start to 9.07 - 8.9 = 0.17 at the end. A straight
                        ' line between distant rows therefore lies above the listed values. The
                        ' mean of 1.4 and 1.6, for example, is 27.53, against 27.41 here.
                        SeSf = 14.19
                    Case 3.1F
                        SeSf = 13.76
                    Case 3.2F
                        SeSf = 13.36
                    Case 3.3F
                        SeSf = 12.99
                    Case 3.4F
                        SeSf = 12.63
                    Case 3.5F
                        SeSf = 12.3
                    Case 3.6F
                        SeSf = 11.99
                    Case 3.7F
                        SeSf = 11.69
                    Case 3.8F
                        SeSf = 11.41
                    Case 3.9F
                        SeSf = 11.14
                    Case 4
                        SeSf = 10.88
                    Case 4.1F
                        SeSf = 10.64
                    Case 4.2F
                        SeSf = 10.41
                    Case 4.3F
                        SeSf = 10.19
                    Case 4.4F
                        SeSf = 9.98
                    Case 4.5F
                        SeSf = 9.78
                    Case 4.6F
                        SeSf = 9.59
                    Case 4.7F
                        SeSf = 9.41
                    Case 4.8F
                        SeSf = 9.23
                    Case 4.9F
                        SeSf = 9.07
                    Case 5
                        SeSf = 8.9
                End Select
            Case "0822", "0822R"
                Select Case PassoAl
                    Case 1.6F
                        ' Same anchor steps as the 2522 table, with the rows between them close to
                        ' straight lines. From 2.5 to 3.2 the drop is (16.52 - 12.92) / 7, about
                        ' 0.514 per step.
                        SeSf = 25.24
                    Case 1.7F
                        SeSf = 23.9
                    Case 1.8F
                        ' From 1.8 to 2.1 the drop is (22.56 - 19.48) / 3, about 1.0267 per step,
                        ' giving 21.533 at 1.9 and 20.507 at 2.
                        SeSf = 22.56
                    Case 1.9F
                        SeSf = 21.533
                    Case 2
                        SeSf = 20.507
                    Case 2.1F
                        ' From 2.1 to 2.5 the drop is (19.48 - 16.52) / 4 = 0.74 per step, giving
                        ' 18.74, 18 and 17.26 exactly.
                        SeSf = 19.48
                    Case 2.2F
                        SeSf = 18.74
                    Case 2.3F
                        SeSf = 18
                    Case 2.4F
                        SeSf = 17.26
                    Case 2.5F
                        SeSf = 16.52
                    Case 2.6F
                        SeSf = 16.006
                    Case 2.7F
                        SeSf = 15.491
                    Case 2.8F
                        SeSf = 14.977
                    Case 2.9F
                        SeSf = 14.463
                    Case 3
                        SeSf = 13.949
                    Case 3.1F
                        SeSf = 13.434
                    Case 3.2F
                        ' From 3.2 to 3.6 the drop is (12.92 - 11.8) / 4 = 0.28, giving 12.64,
                        ' 12.36 and 12.08.
                        SeSf = 12.92
                    Case 3.3F
                        SeSf = 12.64
                    Case 3.4F
                        SeSf = 12.36
                    Case 3.5F
                        SeSf = 12.08
                    Case 3.6F
                        ' From 3.6 to 4.2 the drop is (11.8 - 10.28) / 6, about 0.2533, giving
                        ' 11.547, 11.293 and 11.04.
                        SeSf = 11.8
                    Case 3.7F
                        SeSf = 11.547
                    Case 3.8F
                        SeSf = 11.293
                    Case 3.9F
                        SeSf = 11.04
                    Case 4
                        SeSf = 10.787
                    Case 4.1F
                        SeSf = 10.533
                    Case 4.2F
                        ' From 4.2 to 5 the drop is (10.28 - 8.8) / 8 = 0.185 per step, giving
                        ' 10.095, 9.91 and 9.725.
                        SeSf = 10.28
                    Case 4.3F
                        SeSf = 10.095
                    Case 4.4F
                        SeSf = 9.91
                    Case 4.5F
                        SeSf = 9.725
                    Case 4.6F
                        SeSf = 9.54
                    Case 4.7F
                        SeSf = 9.355
                    Case 4.8F
                        SeSf = 9.17
                    Case 4.9F
                        SeSf = 8.985
                    Case 5
                        SeSf = 8.8
                End Select
            Case "1026", "1026R"
                Select Case PassoAl
                    Case 1.6F
                        ' Same anchor steps as the 2522 table. For example, from 3.6 to 4.2 each
                        ' step drops (14.03 - 12.18) / 6, about 0.308, giving 13.722.
                        SeSf = 30.23
                    Case 1.7F
                        ' 1.7 is the midpoint of its anchors: (30.23 + 26.99) / 2 = 28.61.
                        SeSf = 28.61
                    Case 1.8F
                        ' From 1.8 to 2.1 the drop is (26.99 - 23.29) / 3, about 1.2333 per step,
                        ' giving 25.757 and 24.523.
                        SeSf = 26.99
                    Case 1.9F
                        SeSf = 25.757
                    Case 2
                        SeSf = 24.523
                    Case 2.1F
                        ' From 2.1 to 2.5 the drop is (23.29 - 19.73) / 4 = 0.89 per step, giving
                        ' 22.4, 21.51 and 20.62.
                        SeSf = 23.29
                    Case 2.2F
                        SeSf = 22.4
                    Case 2.3F
                        SeSf = 21.51
                    Case 2.4F
                        SeSf = 20.62
                    Case 2.5F
                        ' From 2.5 to 3.2 the drop is (19.73 - 15.65) / 7, about 0.5829 per step,
                        ' giving 19.147 at 2.6 and 18.564 at 2.7.
                        SeSf = 19.73
                    Case 2.6F
                        SeSf = 19.147
                    Case 2.7F
                        SeSf = 18.564
                    Case 2.8F
                        SeSf = 17.981
                    Case 2.9F
                        SeSf = 17.399
                    Case 3
                        SeSf = 16.816
                    Case 3.1F
                        SeSf = 16.233
                    Case 3.2F
                        ' From 3.2 to 3.6 the drop is (15.65 - 14.03) / 4 = 0.405, giving 15.245,
                        ' 14.84 and 14.435.
                        SeSf = 15.65
                    Case 3.3F
                        SeSf = 15.245
                    Case 3.4F
                        SeSf = 14.84
                    Case 3.5F
                        SeSf = 14.435
                    Case 3.6F
                        SeSf = 14.03
                    Case 3.7F
                        SeSf = 13.722
                    Case 3.8F
                        SeSf = 13.413
                    Case 3.9F
                        SeSf = 13.105
                    Case 4
                        SeSf = 12.797
                    Case 4.1F
                        SeSf = 12.488
                    Case 4.2F
                        ' From 4.2 to 5 the drop is (12.18 - 10.4) / 8 = 0.2225 per step. 11.9575
                        ' rounds to 11.958, then 11.735, and 11.5125 rounds to 11.513.
                        SeSf = 12.18
                    Case 4.3F
                        SeSf = 11.958
                    Case 4.4F
                        SeSf = 11.735
                    Case 4.5F
                        SeSf = 11.513
                    Case 4.6F
                        SeSf = 11.29
                    Case 4.7F
                        SeSf = 11.068
                    Case 4.8F
                        SeSf = 10.845
                    Case 4.9F
                        SeSf = 10.623
                    Case 5
                        SeSf = 10.4
                End Select
            Case "1226", "1226R"
                Select Case PassoAl
                    Case 1.6F
                        ' Same anchor steps as the 2522 table. For example, from 4.2 to 5 each
                        ' step drops (11.7 - 10.04) / 8 = 0.2075, giving 11.493.
                        SeSf = 28.53
                    Case 1.7F
                        SeSf = 27.02
                    Case 1.8F
                        ' From 1.8 to 2.1 the drop is (25.51 - 22.06) / 3 = 1.15 per step, giving
                        ' 24.36 and 23.21.
                        SeSf = 25.51
                    Case 1.9F
                        SeSf = 24.36
                    Case 2
                        SeSf = 23.21
                    Case 2.1F
                        ' From 2.1 to 2.5 the drop is (22.06 - 18.75) / 4 = 0.8275 per step.
                        ' 21.2325 rounds to 21.233, then 20.405, and 19.5775 rounds to 19.578.
                        SeSf = 22.06
                    Case 2.2F
                        SeSf = 21.233
                    Case 2.3F
                        SeSf = 20.405
                    Case 2.4F
                        SeSf = 19.578
                    Case 2.5F
                        ' From 2.5 to 3.2 the drop is (18.75 - 14.94) / 7, about 0.5443 per step,
                        ' giving 18.206 at 2.6 and 17.661 at 2.7.
                        SeSf = 18.75
                    Case 2.6F
                        SeSf = 18.206
                    Case 2.7F
                        SeSf = 17.661
                    Case 2.8F
                        SeSf = 17.117
                    Case 2.9F
                        SeSf = 16.573
                    Case 3
                        SeSf = 16.029
                    Case 3.1F
                        SeSf = 15.484
                    Case 3.2F
                        ' From 3.2 to 3.6 the drop is (14.94 - 13.43) / 4 = 0.3775. 14.5625 rounds
                        ' to 14.563, then 14.185, and 13.8075 rounds to 13.808.
                        SeSf = 14.94
                    Case 3.3F
                        SeSf = 14.563
                    Case 3.4F
                        SeSf = 14.185
                    Case 3.5F
                        SeSf = 13.808
                    Case 3.6F
                        ' From 3.6 to 4.2 the drop is (13.43 - 11.7) / 6, about 0.2883, giving
                        ' 13.142, 12.853 and 12.565.
                        SeSf = 13.43
                    Case 3.7F
                        SeSf = 13.142
                    Case 3.8F
                        SeSf = 12.853
                    Case 3.9F
                        SeSf = 12.565
                    Case 4
                        SeSf = 12.277
                    Case 4.1F
                        SeSf = 11.988
                    Case 4.2F
                        SeSf = 11.7
                    Case 4.3F
                        SeSf = 11.493
                    Case 4.4F
                        SeSf = 11.285
                    Case 4.5F
                        SeSf = 11.078
                    Case 4.6F
                        SeSf = 10.87
                    Case 4.7F
                        SeSf = 10.663
                    Case 4.8F
                        SeSf = 10.455
                    Case 4.9F
                        SeSf = 10.248
                    Case 5
                        SeSf = 10.04
                End Select
            ' At each step from 1.6 to 5 this table holds the largest value of any listed code,
            ' for example 40.85 at 1.6 against 30.23 for 1026, and 13.75 at 5 against 10.4.
            Case "1235", "1235R", "1235S"
                Select Case PassoAl
                    Case 1.6F
                        ' The 1235 table covers three codes: 1235, 1235R and 1235S. It has a
                        ' separate two-decimal value at every step from 1.6 to 5, with none set to
                        ' zero.
                        SeSf = 40.85
                    ' The per-step drop shrinks along this table, from 40.85 - 38.51 = 2.34 at the
                    ' start to 14.01 - 13.75 = 0.26 at the end. So, as with 0517 and 0722, each
                    ' row is its own value and is not a point on a line.
                    Case 1.7F
                        SeSf = 38.51
                    Case 1.8F
                        SeSf = 36.42
                    Case 1.9F
                        SeSf = 34.56
                    Case 2
                        SeSf = 32.88
                    Case 2.1F
                        SeSf = 31.36
                    Case 2.2F
                        SeSf = 29.98
                    Case 2.3F
                        SeSf = 28.72
                    Case 2.4F
                        SeSf = 27.57
                    Case 2.5F
                        SeSf = 26.5
                    Case 2.6F
                        SeSf = 25.52
                    Case 2.7F
                        SeSf = 24.61
                    Case 2.8F
                        SeSf = 23.77
                    Case 2.9F
                        SeSf = 22.99
                    Case 3
                        SeSf = 22.25
                    Case 3.1F
                        SeSf = 21.57
                    Case 3.2F
                        SeSf = 20.92
                    Case 3.3F
                        SeSf = 20.32
                    Case 3.4F
                        SeSf = 19.75
                    Case 3.5F
                        SeSf = 19.22
                    Case 3.6F
                        SeSf = 18.71
                    Case 3.7F
                        SeSf = 18.23
                    Case 3.8F
                        SeSf = 17.78
                    Case 3.9F
                        SeSf = 17.35
                    Case 4
                        SeSf = 16.94
                    Case 4.1F
                        SeSf = 16.55
                    Case 4.2F
                        SeSf = 16.18
                    Case 4.3F
                        SeSf = 15.83
                    Case 4.4F
                        SeSf = 15.49
                    Case 4.5F
                        SeSf = 15.17
                    Case 4.6F
                        SeSf = 14.86
                    Case 4.7F
                        SeSf = 14.56
                    Case 4.8F
                        SeSf = 14.28
                    Case 4.9F
                        SeSf = 14.01
                    Case 5
                        SeSf = 13.75
                End Select
        End Select
        ' SeSf is boxed into Object on return. A caller that needs a Single must convert it back,
        ' and with Option Strict On that conversion has to be written out explicitly.
        Return SeSf
    End Function

End Class
