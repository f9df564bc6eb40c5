Option Compare Text

Partial Public Class obbeVikDLL

#Region "SCHEDA euVent"

    ''' <summary>
    ''' Returns the tabulated coefficient for coil geometry Geom at fin pitch PassoAl, raised by
    ''' twelve percent. Any input outside the tables returns zero rather than raising an error, so
    ''' callers have to read zero as "no data". The Object always holds a Double, because a Single
    ''' times the Double literal 1.12 widens to Double. In every table the nonzero values fall as
    ''' the pitch rises.
    ''' </summary>
    Private Function Se_Sf_euVent(ByVal Geom As String, ByVal PassoAl As Single) As Object

        ' A Single local starts at 0, and only a matching Case row assigns it. That default is
        ' what turns an unknown geometry or pitch into a zero result below.
        Dim VarISo_ As Single

        ' Under Option Compare Text this string match ignores case, so "0517r" selects the same
        ' table as "0517R". A Nothing Geom compares as an empty string, matches no Case and gives
        ' zero. So does any code not listed, including one with surrounding spaces.
        Select Case Geom
            ' The suffixed codes share one table with the plain code. A suffix variant that needs
            ' its own values has to be moved to its own Case.
            Case "0517", "0517R"
                ' Each Case compares the Single exactly, so the pitch must sit on the 0.1 grid and
                ' equal the Single literal bit for bit. A value such as 2.05, or one built by
                ' arithmetic that lands one bit away from 2.0F, matches no row and gives zero.
                ' Rounding to one decimal and converting with CSng before the call produces the
                ' same Single as the literal.
                Select Case PassoAl
                    ' Select Case tries these rows top to bottom and stops at the first one equal
                    ' to PassoAl, so each pitch may appear only once. A second Case for a pitch
                    ' already listed would compile but never be reached, so an edit has to change
                    ' the existing row. A NaN or negative pitch equals no row and also falls
                    ' through to zero. The 0517 data cover the 29 pitches from 1.4 to 4.2 with no
                    ' gap on the 0.1 grid.
                    Case 1.4F
                        ' 23.95 is the largest 0517 figure and leaves the function as 23.95 *
                        ' 1.12, about 26.824. The drop between neighbouring rows never grows as
                        ' the pitch rises. It goes from 1.54 between 1.4 and 1.5 down to 0.19
                        ' between 4.1 and 4.2, so these rows are not straight-line steps, and a
                        ' line through two of them does not reproduce the rows in between.
                        VarISo_ = 23.95
                    Case 1.5F
                        VarISo_ = 22.41
                    Case 1.6F
                        VarISo_ = 21.06
                    Case 1.7F
                        VarISo_ = 19.87
                    Case 1.8F
                        VarISo_ = 18.82
                    Case 1.9F
                        VarISo_ = 17.87
                    Case 2.0F
                        VarISo_ = 17.02
                    Case 2.1F
                        VarISo_ = 16.26
                    Case 2.2F
                        VarISo_ = 15.56
                    Case 2.3F
                        VarISo_ = 14.92
                    Case 2.4F
                        VarISo_ = 14.33
                    Case 2.5F
                        VarISo_ = 13.79
                    Case 2.6F
                        VarISo_ = 13.3
                    Case 2.7F
                        VarISo_ = 12.84
                    Case 2.8F
                        VarISo_ = 12.41
                    Case 2.9F
                        VarISo_ = 12.01
                    ' At 3.0 the call returns 11.64 * 1.12, about 13.0368. A caller that needs the
                    ' table figure itself has to divide the result by 1.12.
                    Case 3.0F
                        VarISo_ = 11.64
                    Case 3.1F
                        VarISo_ = 11.29
                    Case 3.2F
                        VarISo_ = 10.97
                    Case 3.3F
                        VarISo_ = 10.66
                    Case 3.4F
                        VarISo_ = 10.37
                    Case 3.5F
                        VarISo_ = 10.1
                    Case 3.6F
                        VarISo_ = 9.85
                    Case 3.7F
                        VarISo_ = 9.6
                    Case 3.8F
                        VarISo_ = 9.37
                    Case 3.9F
                        VarISo_ = 9.16
                    Case 4.0F
                        VarISo_ = 8.95
                    Case 4.1F
                        VarISo_ = 8.75
                    Case 4.2F
                        ' 8.56 is the last nonzero 0517 row and returns about 9.5872. The next
                        ' grid step, 4.3, returns 0 with no taper, so a caller stepping the pitch
                        ' upward sees the result jump from about 9.59 to zero at this boundary.
                        VarISo_ = 8.56
                    Case 4.3F
                        ' From 4.3 upward this geometry has no data. The explicit zeros return the
                        ' same 0 as an absent row, so adding or deleting such rows changes nothing
                        ' for callers.
                        VarISo_ = 0
                    Case 4.4F
                        VarISo_ = 0
                    Case 4.5F
                        VarISo_ = 0
                    Case 4.6F
                        VarISo_ = 0
                    Case 4.7F
                        VarISo_ = 0
                    Case 4.8F
                        VarISo_ = 0
                    Case 4.9F
                        VarISo_ = 0
                    Case 5.0F
                        VarISo_ = 0
                End Select

            ' This table and most others start at 1.6. Only 0517 and 0722 list 1.4 and 1.5, so
            ' those pitches return zero with any other geometry.
            Case "2512", "2512R"
                ' With no 1.4 or 1.5 rows and zeros from 3.3 upward, 2512 yields a nonzero result
                ' only for the 17 pitches from 1.6 to 3.2.
                Select Case PassoAl
                    ' The rows between 1.6, 1.8, 2.1, 2.5 and 3.2 lie on straight lines between
                    ' those values, rounded to three decimals. For example, 2.2 = 9.95 - (9.95 -
                    ' 8.52) / 4 = 9.5925, stored as 9.593. Changing one of those five rows leaves
                    ' the rows beside it unchanged unless they are recomputed by hand.
                    Case 1.6F
                        ' From 1.6 to 1.8 the drop 12.86 - 11.41 = 1.45 splits into two steps of
                        ' 0.725, so 1.7 is exactly 12.135 and needs no rounding. 12.86 is the
                        ' largest 2512 figure and returns about 14.4032.
                        VarISo_ = 12.86
                    Case 1.7F
                        VarISo_ = 12.135
                    Case 1.8F
                        VarISo_ = 11.41
                    Case 1.9F
                        ' Between 1.8 and 2.1 the drop 11.41 - 9.95 = 1.46 is split into thirds of
                        ' about 0.48667. That gives 1.9 = 10.92333 and 2.0 = 10.43667, stored as
                        ' 10.923 and 10.437.
                        VarISo_ = 10.923
                    Case 2.0F
                        VarISo_ = 10.437
                    Case 2.1F
                        VarISo_ = 9.95
                    Case 2.2F
                        VarISo_ = 9.593
                    Case 2.3F
                        VarISo_ = 9.235
                    Case 2.4F
                        VarISo_ = 8.878
                    Case 2.5F
                        VarISo_ = 8.52
                    ' From 2.5 to 3.2 the drop 8.52 - 7.07 = 1.45 is spread over seven steps of
                    ' about 0.20714. So 2.6 = 8.31286, stored as 8.313, and 3.1 = 7.27714, stored
                    ' as 7.277.
                    Case 2.6F
                        VarISo_ = 8.313
                    Case 2.7F
                        VarISo_ = 8.106
                    Case 2.8F
                        VarISo_ = 7.899
                    Case 2.9F
                        VarISo_ = 7.691
                    Case 3.0F
                        VarISo_ = 7.484
                    Case 3.1F
                        VarISo_ = 7.277
                    Case 3.2F
                        ' 7.07 is the smallest nonzero figure in any table of this function, and
                        ' the call returns 7.07 * 1.12, about 7.9184.
                        VarISo_ = 7.07
                    Case 3.3F
                        ' Past 3.2 this geometry has no data, so 3.3 to 5.0 all return zero. This
                        ' is the narrowest pitch range in the function.
                        VarISo_ = 0
                    Case 3.4F
                        VarISo_ = 0
                    Case 3.5F
                        VarISo_ = 0
                    Case 3.6F
                        VarISo_ = 0
                    Case 3.7F
                        VarISo_ = 0
                    Case 3.8F
                        VarISo_ = 0
                    Case 3.9F
                        VarISo_ = 0
                    Case 4.0F
                        VarISo_ = 0
                    Case 4.1F
                        VarISo_ = 0
                    Case 4.2F
                        VarISo_ = 0
                    Case 4.3F
                        VarISo_ = 0
                    Case 4.4F
                        VarISo_ = 0
                    Case 4.5F
                        VarISo_ = 0
                    Case 4.6F
                        VarISo_ = 0
                    Case 4.7F
                        VarISo_ = 0
                    Case 4.8F
                        VarISo_ = 0
                    Case 4.9F
                        VarISo_ = 0
                    Case 5.0F
                        VarISo_ = 0
                End Select

            ' 2522 has a figure at each of the 35 pitches from 1.6 to 5.0. For it, only 1.4, 1.5,
            ' off-grid pitches and pitches outside 1.4 to 5.0 give zero.
            Case "2522", "2522R"
                Select Case PassoAl
                    ' From 2.1 onward the rows are straight-line steps between anchors at 2.1,
                    ' 2.5, 3.2, 3.6, 4.2 and 5.0, rounded to three decimals. 1.7 is the midpoint
                    ' of 1.6 and 1.8: (24.32 + 21.76) / 2 = 23.04. Changing an anchor means
                    ' recomputing the rows on both sides of it.
                    Case 1.6F
                        VarISo_ = 24.32
                    Case 1.7F
                        VarISo_ = 23.04
                    Case 1.8F
                        VarISo_ = 21.76
                    Case 1.9F
                        VarISo_ = 20.778
                    Case 2.0F
                        VarISo_ = 19.787
                    Case 2.1F
                        VarISo_ = 18.8
                    Case 2.2F
                        ' From 2.1 to 2.5 the step (18.8 - 16.04) / 4 = 0.69 is exact, giving
                        ' 18.11, 17.42 and 16.73 without rounding.
                        VarISo_ = 18.11
                    Case 2.3F
                        VarISo_ = 17.42
                    Case 2.4F
                        VarISo_ = 16.73
                    Case 2.5F
                        VarISo_ = 16.04
                    Case 2.6F
                        ' From 2.5 to 3.2 the step is (16.04 - 12.8) / 7, about 0.46286, so 2.6 =
                        ' 15.57714, stored as 15.577.
                        VarISo_ = 15.577
                    Case 2.7F
                        VarISo_ = 15.114
                    Case 2.8F
                        VarISo_ = 14.651
                    Case 2.9F
                        VarISo_ = 14.189
                    Case 3.0F
                        VarISo_ = 13.726
                    Case 3.1F
                        VarISo_ = 13.263
                    Case 3.2F
                        VarISo_ = 12.8
                    Case 3.3F
                        ' From 3.2 to 3.6 the step is an exact 0.32, giving 12.48, 12.16 and
                        ' 11.84.
                        VarISo_ = 12.48
                    Case 3.4F
                        VarISo_ = 12.16
                    Case 3.5F
                        VarISo_ = 11.84
                    Case 3.6F
                        VarISo_ = 11.52
                    Case 3.7F
                        ' From 3.6 to 4.2 the step is (11.52 - 10.04) / 6, about 0.24667, so 3.7 =
                        ' 11.27333, stored as 11.273.
                        VarISo_ = 11.273
                    Case 3.8F
                        VarISo_ = 11.027
                    Case 3.9F
                        VarISo_ = 10.78
                    Case 4.0F
                        VarISo_ = 10.533
                    Case 4.1F
                        VarISo_ = 10.287
                    Case 4.2F
                        VarISo_ = 10.04
                    Case 4.3F
                        VarISo_ = 9.865
                    ' From 4.2 to 5.0 the step is an exact 0.175, so 4.4 = 10.04 - 2 * 0.175 =
                    ' 9.69. At 5.0 the call returns 8.64 * 1.12, about 9.6768.
                    Case 4.4F
                        VarISo_ = 9.69
                    Case 4.5F
                        VarISo_ = 9.515
                    Case 4.6F
                        VarISo_ = 9.34
                    Case 4.7F
                        VarISo_ = 9.165
                    Case 4.8F
                        VarISo_ = 8.99
                    Case 4.9F
                        VarISo_ = 8.815
                    Case 5.0F
                        VarISo_ = 8.64
                End Select

            ' The same geometry code is listed with and without the R suffix, as in every table
            ' here.
            Case "2525", "2525R"
                ' The four anchored spans 1.6 to 1.8, 1.8 to 2.1, 2.1 to 2.5 and 2.5 to 3.2 each
                ' fall by the same 3.45 (28.85, 25.4, 21.95, 18.5, 15.05). The per-row step
                ' therefore shrinks as the span widens: 1.725, 1.15, 0.8625 and about 0.49286. The
                ' remaining anchors are 3.6, 4.2 and 5.0.
                Select Case PassoAl
                    Case 1.6F
                        ' At 1.6 the call returns 28.85 * 1.12, about 32.312.
                        VarISo_ = 28.85
                    Case 1.7F
                        VarISo_ = 27.125
                    Case 1.8F
                        VarISo_ = 25.4
                    Case 1.9F
                        VarISo_ = 24.25
                    Case 2.0F
                        VarISo_ = 23.1
                    Case 2.1F
                        VarISo_ = 21.95
                    Case 2.2F
                        ' 2.2 = 21.95 - 0.8625 = 21.0875, stored as 21.088, and 2.4 = 19.3625,
                        ' stored as 19.363.
                        VarISo_ = 21.088
                    Case 2.3F
                        VarISo_ = 20.225
                    Case 2.4F
                        VarISo_ = 19.363
                    Case 2.5F
                        VarISo_ = 18.5
                    Case 2.6F
                        VarISo_ = 18.007
                    Case 2.7F
                        VarISo_ = 17.514
                    Case 2.8F
                        VarISo_ = 17.021
                    Case 2.9F
                        VarISo_ = 16.529
                    Case 3.0F
                        VarISo_ = 16.036
                    Case 3.1F
                        VarISo_ = 15.543
                    Case 3.2F
                        VarISo_ = 15.05
                    Case 3.3F
                        ' From 3.2 to 3.6 the step is (15.05 - 13.32) / 4 = 0.4325, so 3.3 =
                        ' 14.6175, stored as 14.618.
                        VarISo_ = 14.618
                    Case 3.4F
                        VarISo_ = 14.185
                    Case 3.5F
                        VarISo_ = 13.753
                    Case 3.6F
                        VarISo_ = 13.32
                    Case 3.7F
                        ' From 3.6 to 4.2 the step is (13.32 - 11.6) / 6, about 0.28667, so 3.7 =
                        ' 13.03333, stored as 13.033.
                        VarISo_ = 13.033
                    Case 3.8F
                        VarISo_ = 12.747
                    Case 3.9F
                        VarISo_ = 12.46
                    Case 4.0F
                        VarISo_ = 12.173
                    Case 4.1F
                        VarISo_ = 11.887
                    Case 4.2F
                        ' From 4.2 to 5.0 the rows step down by a constant 0.215 per 0.1 of pitch,
                        ' from 11.6 to 9.88 over eight steps. Editing either end means recomputing
                        ' the rows in between.
                        VarISo_ = 11.6
                    Case 4.3F
                        VarISo_ = 11.385
                    Case 4.4F
                        VarISo_ = 11.17
                    Case 4.5F
                        VarISo_ = 10.955
                    Case 4.6F
                        VarISo_ = 10.74
                    Case 4.7F
                        VarISo_ = 10.525
                    Case 4.8F
                        VarISo_ = 10.31
                    Case 4.9F
                        VarISo_ = 10.095
                    Case 5.0F
                        VarISo_ = 9.88
                End Select

            ' This is the only table with data over the whole range from 1.4 to 5.0.
            Case "0722", "0722R"
                ' These rows are individual figures rather than even steps. The drops shrink from
                ' 1.89 between 1.4 and 1.5 to 0.17 between 4.9 and 5.0, so a new row cannot be
                ' derived from anchors as in the 2525 or 0822 tables.
                Select Case PassoAl
                    Case 1.4F
                        ' At 1.4 the call returns 29.3 * 1.12, about 32.816, the largest 0722
                        ' result.
                        VarISo_ = 29.3
                    Case 1.5F
                        VarISo_ = 27.41
                    Case 1.6F
                        VarISo_ = 25.76
                    Case 1.7F
                        VarISo_ = 24.3
                    Case 1.8F
                        VarISo_ = 23.01
                    Case 1.9F
                        VarISo_ = 21.85
                    Case 2.0F
                        VarISo_ = 20.8
                    Case 2.1F
                        VarISo_ = 19.86
                    Case 2.2F
                        VarISo_ = 19
                    Case 2.3F
                        VarISo_ = 18.21
                    Case 2.4F
                        VarISo_ = 17.5
                    Case 2.5F
                        VarISo_ = 16.84
                    Case 2.6F
                        VarISo_ = 16.22
                    Case 2.7F
                        VarISo_ = 15.66
                    Case 2.8F
                        VarISo_ = 15.14
                    Case 2.9F
                        VarISo_ = 14.65
                    Case 3.0F
                        VarISo_ = 14.19
                    Case 3.1F
                        VarISo_ = 13.76
                    Case 3.2F
                        VarISo_ = 13.36
                    Case 3.3F
                        VarISo_ = 12.99
                    Case 3.4F
                        VarISo_ = 12.63
                    Case 3.5F
                        VarISo_ = 12.3
                    Case 3.6F
                        VarISo_ = 11.99
                    Case 3.7F
                        VarISo_ = 11.69
                    Case 3.8F
                        VarISo_ = 11.41
                    Case 3.9F
                        VarISo_ = 11.14
                    Case 4.0F
                        VarISo_ = 10.88
                    Case 4.1F
                        VarISo_ = 10.64
                    Case 4.2F
                        VarISo_ = 10.41
                    Case 4.3F
                        VarISo_ = 10.19
                    Case 4.4F
                        VarISo_ = 9.98
                    Case 4.5F
                        VarISo_ = 9.78
                    Case 4.6F
                        VarISo_ = 9.59
                    Case 4.7F
                        VarISo_ = 9.41
                    Case 4.8F
                        VarISo_ = 9.23
                    Case 4.9F
                        VarISo_ = 9.07
                    Case 5.0F
                        VarISo_ = 8.9
                End Select

            ' 0822 is built from straight-line steps between anchors at 1.6, 1.8, 2.1, 2.5, 3.2,
            ' 3.6, 4.2 and 5.0, rounded to three decimals. From 1.6 to 1.8 the step is an exact
            ' 1.34, giving 23.9 at 1.7.
            Case "0822", "0822R"
                Select Case PassoAl
                    Case 1.6F
                        VarISo_ = 25.24
                    Case 1.7F
                        VarISo_ = 23.9
                    Case 1.8F
                        VarISo_ = 22.56
                    Case 1.9F
                        ' From 1.8 to 2.1 the step is (22.56 - 19.48) / 3, about 1.02667, so 1.9 =
                        ' 21.53333, stored as 21.533.
                        VarISo_ = 21.533
                    Case 2.0F
                        VarISo_ = 20.507
                    Case 2.1F
                        VarISo_ = 19.48
                    Case 2.2F
                        VarISo_ = 18.74
                    Case 2.3F
                        VarISo_ = 18
                    Case 2.4F
                        VarISo_ = 17.26
                    Case 2.5F
                        VarISo_ = 16.52
                    Case 2.6F
                        ' From 2.5 to 3.2 the step is (16.52 - 12.92) / 7, about 0.51429, so 2.6 =
                        ' 16.00571, stored as 16.006.
                        VarISo_ = 16.006
                    Case 2.7F
                        VarISo_ = 15.491
                    Case 2.8F
                        VarISo_ = 14.977
                    Case 2.9F
                        VarISo_ = 14.463
                    Case 3.0F
                        VarISo_ = 13.949
                    Case 3.1F
                        VarISo_ = 13.434
                    Case 3.2F
                        VarISo_ = 12.92
                    Case 3.3F
                        ' From 3.2 to 3.6 the step is an exact 0.28. From 3.6 to 4.2 it is (11.8 -
                        ' 10.28) / 6, about 0.25333, which gives 11.547 at 3.7.
                        VarISo_ = 12.64
                    Case 3.4F
                        VarISo_ = 12.36
                    Case 3.5F
                        VarISo_ = 12.08
                    Case 3.6F
                        VarISo_ = 11.8
                    Case 3.7F
                        VarISo_ = 11.547
                    Case 3.8F
                        VarISo_ = 11.293
                    Case 3.9F
                        VarISo_ = 11.04
                    Case 4.0F
                        VarISo_ = 10.787
                    Case 4.1F
                        VarISo_ = 10.533
                    Case 4.2F
                        VarISo_ = 10.28
                    Case 4.3F
                        ' From 4.2 to 5.0 the step is an exact 0.185, so these rows need no
                        ' rounding. At 5.0 the call returns 8.8 * 1.12, about 9.856.
                        VarISo_ = 10.095
                    Case 4.4F
                        VarISo_ = 9.91
                    Case 4.5F
                        VarISo_ = 9.725
                    Case 4.6F
                        VarISo_ = 9.54
                    Case 4.7F
                        VarISo_ = 9.355
                    Case 4.8F
                        VarISo_ = 9.17
                    Case 4.9F
                        VarISo_ = 8.985
                    Case 5.0F
                        VarISo_ = 8.8
                End Select

            ' The rows from 4.2 to 5.0 step down by a constant 0.2225, from 12.18 to 10.4, with
            ' the odd steps rounded to three decimals. For example, 4.3 = 12.18 - 0.2225 =
            ' 11.9575, stored as 11.958.
            Case "1026", "1026R"
                ' 1026 uses the same eight anchors as 0822. At 1.6 the call returns 30.23 * 1.12,
                ' about 33.8576. From 1.8 to 2.1 the step is (26.99 - 23.29) / 3, about 1.23333,
                ' so 1.9 = 25.75667, stored as 25.757.
                Select Case PassoAl
                    Case 1.6F
                        VarISo_ = 30.23
                    Case 1.7F
                        VarISo_ = 28.61
                    Case 1.8F
                        VarISo_ = 26.99
                    Case 1.9F
                        VarISo_ = 25.757
                    Case 2.0F
                        VarISo_ = 24.523
                    Case 2.1F
                        VarISo_ = 23.29
                    Case 2.2F
                        VarISo_ = 22.4
                    Case 2.3F
                        VarISo_ = 21.51
                    Case 2.4F
                        VarISo_ = 20.62
                    Case 2.5F
                        VarISo_ = 19.73
                    Case 2.6F
                        ' From 2.5 to 3.2 the step is (19.73 - 15.65) / 7, about 0.58286, so 2.6 =
                        ' 19.14714, stored as 19.147.
                        VarISo_ = 19.147
                    Case 2.7F
                        VarISo_ = 18.564
                    Case 2.8F
                        VarISo_ = 17.981
                    Case 2.9F
                        VarISo_ = 17.399
                    Case 3.0F
                        VarISo_ = 16.816
                    Case 3.1F
                        VarISo_ = 16.233
                    Case 3.2F
                        VarISo_ = 15.65
                    Case 3.3F
                        ' From 3.2 to 3.6 the step is an exact 0.405, giving 15.245, 14.84 and
                        ' 14.435.
                        VarISo_ = 15.245
                    Case 3.4F
                        VarISo_ = 14.84
                    Case 3.5F
                        VarISo_ = 14.435
                    Case 3.6F
                        VarISo_ = 14.03
                    Case 3.7F
                        ' From 3.6 to 4.2 the step is (14.03 - 12.18) / 6, about 0.30833, so 3.7 =
                        ' 13.72167, stored as 13.722.
                        VarISo_ = 13.722
                    Case 3.8F
                        VarISo_ = 13.413
                    Case 3.9F
                        VarISo_ = 13.105
                    Case 4.0F
                        VarISo_ = 12.797
                    Case 4.1F
                        VarISo_ = 12.488
                    Case 4.2F
                        VarISo_ = 12.18
                    Case 4.3F
                        VarISo_ = 11.958
                    Case 4.4F
                        VarISo_ = 11.735
                    Case 4.5F
                        VarISo_ = 11.513
                    Case 4.6F
                        VarISo_ = 11.29
                    Case 4.7F
                        VarISo_ = 11.068
                    Case 4.8F
                        VarISo_ = 10.845
                    Case 4.9F
                        VarISo_ = 10.623
                    Case 5.0F
                        VarISo_ = 10.4
                End Select

            ' 1226 uses the same eight anchors. Its 1.8 to 2.1 span falls by 3.45, an exact 1.15
            ' per row, so 24.36 and 23.21 need no rounding.
            Case "1226", "1226R"
                Select Case PassoAl
                    Case 1.6F
                        VarISo_ = 28.53
                    Case 1.7F
                        VarISo_ = 27.02
                    Case 1.8F
                        VarISo_ = 25.51
                    Case 1.9F
                        VarISo_ = 24.36
                    Case 2.0F
                        VarISo_ = 23.21
                    Case 2.1F
                        VarISo_ = 22.06
                    Case 2.2F
                        ' From 2.1 to 2.5 the step is (22.06 - 18.75) / 4 = 0.8275, so 2.2 =
                        ' 21.2325, stored as 21.233.
                        VarISo_ = 21.233
                    Case 2.3F
                        VarISo_ = 20.405
                    Case 2.4F
                        VarISo_ = 19.578
                    Case 2.5F
                        VarISo_ = 18.75
                    Case 2.6F
                        VarISo_ = 18.206
                    Case 2.7F
                        VarISo_ = 17.661
                    Case 2.8F
                        VarISo_ = 17.117
                    Case 2.9F
                        VarISo_ = 16.573
                    Case 3.0F
                        VarISo_ = 16.029
                    Case 3.1F
                        VarISo_ = 15.484
                    Case 3.2F
                        VarISo_ = 14.94
                    Case 3.3F
                        ' From 3.2 to 3.6 the step is (14.94 - 13.43) / 4 = 0.3775, so 3.3 =
                        ' 14.5625, stored as 14.563.
                        VarISo_ = 14.563
                    Case 3.4F
                        VarISo_ = 14.185
                    Case 3.5F
                        VarISo_ = 13.808
                    Case 3.6F
                        VarISo_ = 13.43
                    Case 3.7F
                        VarISo_ = 13.142
                    Case 3.8F
                        VarISo_ = 12.853
                    Case 3.9F
                        VarISo_ = 12.565
                    Case 4.0F
                        VarISo_ = 12.277
                    Case 4.1F
                        VarISo_ = 11.988
                    Case 4.2F
                        VarISo_ = 11.7
                    Case 4.3F
                        ' From 4.2 to 5.0 the step is (11.7 - 10.04) / 8 = 0.2075, so 4.3 =
                        ' 11.4925, stored as 11.493. At 5.0 the call returns 10.04 * 1.12, about
                        ' 11.2448.
                        VarISo_ = 11.493
                    Case 4.4F
                        VarISo_ = 11.285
                    Case 4.5F
                        VarISo_ = 11.078
                    Case 4.6F
                        VarISo_ = 10.87
                    Case 4.7F
                        VarISo_ = 10.663
                    Case 4.8F
                        VarISo_ = 10.455
                    Case 4.9F
                        VarISo_ = 10.248
                    Case 5.0F
                        VarISo_ = 10.04
                End Select

            ' Three codes map here, and this is the only table that also accepts an S suffix.
            Case "1235", "1235R", "1235S"
                ' Here 1235S shares the 1235 rows, whereas Se_Si looks 1235S up in a separate
                ' table, so the two functions group these codes differently. The rows are
                ' individual figures whose drops shrink from 2.34 between 1.6 and 1.7 to 0.26
                ' between 4.9 and 5.0.
                Select Case PassoAl
                    Case 1.6F
                        ' 40.85 is the largest figure in the function, and the call returns 40.85
                        ' * 1.12, about 45.752.
                        VarISo_ = 40.85
                    Case 1.7F
                        VarISo_ = 38.51
                    Case 1.8F
                        VarISo_ = 36.42
                    Case 1.9F
                        VarISo_ = 34.56
                    Case 2.0F
                        VarISo_ = 32.88
                    Case 2.1F
                        VarISo_ = 31.36
                    Case 2.2F
                        VarISo_ = 29.98
                    Case 2.3F
                        VarISo_ = 28.72
                    Case 2.4F
                        VarISo_ = 27.57
                    Case 2.5F
                        VarISo_ = 26.5
                    Case 2.6F
                        VarISo_ = 25.52
                    Case 2.7F
                        VarISo_ = 24.61
                    Case 2.8F
                        VarISo_ = 23.77
                    Case 2.9F
                        VarISo_ = 22.99
                    Case 3.0F
                        VarISo_ = 22.25
                    Case 3.1F
                        VarISo_ = 21.57
                    Case 3.2F
                        VarISo_ = 20.92
                    Case 3.3F
                        VarISo_ = 20.32
                    Case 3.4F
                        VarISo_ = 19.75
                    Case 3.5F
                        VarISo_ = 19.22
                    Case 3.6F
                        VarISo_ = 18.71
                    Case 3.7F
                        VarISo_ = 18.23
                    Case 3.8F
                        VarISo_ = 17.78
                    Case 3.9F
                        VarISo_ = 17.35
                    Case 4.0F
                        VarISo_ = 16.94
                    Case 4.1F
                        VarISo_ = 16.55
                    Case 4.2F
                        VarISo_ = 16.18
                    Case 4.3F
                        VarISo_ = 15.83
                    Case 4.4F
                        VarISo_ = 15.49
                    Case 4.5F
                        VarISo_ = 15.17
                    Case 4.6F
                        VarISo_ = 14.86
                    Case 4.7F
                        VarISo_ = 14.56
                    Case 4.8F
                        VarISo_ = 14.28
                    Case 4.9F
                        VarISo_ = 14.01
                    Case 5.0F
                        ' At 5.0 the call returns 13.75 * 1.12, about 15.4, roughly a third of the
                        ' result at 1.6.
                        VarISo_ = 13.75
                End Select

        End Select

        ' The factor 1.12 applies the twelve percent increase to every hit, and 0 * 1.12 keeps
        ' every miss at zero. For example, "0517" at 2.0 gives 17.02 * 1.12, about 19.0624. The
        ' Single 17.02 is not exact, so the Double result carries noise in its last digits and
        ' will not compare equal with = to a hand-computed 19.0624.
        Se_Sf_euVent = VarISo_ * 1.12

    End Function

#End Region

End Class
