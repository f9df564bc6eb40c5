Option Compare Text

Imports System
Imports System.Math
Imports System.Resources

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Looks up one coil by FinType, then Geometry, then Tube. On a match it writes every output
    ''' from Geom to FinSpaMin and leaves both flags at 0. When there is no match it writes only a
    ''' flag, and the other ByRef arguments keep whatever the caller passed in. Read the outputs
    ''' only after a match.
    ''' </summary>
    Sub GeometricCharacteristics(ByVal Geometry As String, ByVal Tube As String, ByVal FinType As String, _
                                 ByRef Geom As String, ByRef PASSOT As Single, ByRef PR As Single, ByRef Rmax As Integer, _
                                 ByRef Hmin As Integer, ByRef Hmax As Integer, ByRef Lmin As Integer, ByRef Lmax As Integer, _
                                 ByRef FinSpaMax As Single, ByRef FinSpaMin As Single, ByRef NextGeom As Integer, ByRef NextTube As Integer)

        ' Both flags are reset first because each failing branch sets just one of them to -1.
        ' Without this reset, a -1 the caller passed in would come back unchanged and look like a
        ' failure.
        NextGeom = 0 : NextTube = 0
        ' Option Compare Text makes every string test here case-insensitive. So "a" selects the
        ' same block as "A", and tube "05r" matches "05R".
        Select Case FinType
            Case "A"
                ' CalcHEAT_DIM_Vallevan passes geometries only from its list 12, 17, 22, 25, 26
                ' and 35. Each of these has a Case in every fin-type block, so from that caller no
                ' inner Case Else is reached.
                Select Case Geometry
                    ' Geometry 17 has the smallest tube pitch, PASSOT 0.02, and the lowest Hmin,
                    ' 80. The caller compares Hmin with the coil height in millimetres.
                    Case "17"
                        ' Tube is compared with each offered code in turn. The first equal code
                        ' writes its row and the rest are skipped, so an unlisted tube such as
                        ' "06" falls to the Else.
                        If Tube = "05" Then
                            ' Every geometry-17 row uses Rmax 34, Hmax 1500 and FinSpaMin 1.4. The
                            ' other geometries have Hmax of 10000 or more and FinSpaMin 1.6. Lmax
                            ' is 99999 in every row of the table.
                            Geom = "0517" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            ' These two limits bound the spacing window the caller accepts. It
                            ' skips this tube code when its requested maximum is above FinSpaMax
                            ' or its minimum is below FinSpaMin. It then loops over spacings in
                            ' tenths, here from at most 36 down to no less than 14.
                            FinSpaMax = 3.6 : FinSpaMin = 1.4
                        ElseIf Tube = "05R" Then
                            ' The search in CalcHEAT_DIM_Vallevan tries only the plain tube codes
                            ' 05, 07, 08, 10 and 12, so R and S rows such as this one are not
                            ' reached from there.
                            Geom = "0517R" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 3.6 : FinSpaMin = 1.4
                        Else
                            ' The caller receives this flag in its Boolean StopRighe, where -1
                            ' reads back as True. That ends the row loop, so the search moves on
                            ' to the next tube code within the same geometry.
                            NextGeom = -1
                        End If
                    Case "22"
                        If Tube = "07" Then
                            ' The caller reads PASSOT as a tube pitch in metres and divides the
                            ' coil height in metres by it to count tubes. It reads PR as a row
                            ' pitch in millimetres that sets the depth: four rows at 21.65 give 40
                            ' + 86.6 = 126.6, rounded up to 130.
                            Geom = "0722" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            ' Lmin is 165 for geometries 17 and 22 under every fin type.
                            ' Geometries 12, 25 and 35 under A start at 190.
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "07R" Then
                            Geom = "0722R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "08" Then
                            Geom = "0822" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "08R" Then
                            Geom = "0822R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "10" Then
                            ' Geom is not always Tube followed by Geometry. For example "05" with
                            ' "17" gives "0517" and "07" with "22" gives "0722". Tube "10" gives
                            ' "2522", "2512" and "2525" under geometries 22, 12 and 25, but "1026"
                            ' under geometry 26. A trailing R or S on Tube is carried onto Geom,
                            ' and every other value stays the same as for the plain tube.
                            Geom = "2522" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2522R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        Else
                            ' This branch is reached for tube 05 or 12, which geometry 22 does not
                            ' offer under A. The caller then tries its next tube code.
                            NextGeom = -1
                        End If
                    ' Rmax acts as the caller's row limit. Its row counts run 1–6, 8, 9, 10, 12
                    ' and then 14 onward, so for geometry 12 NR 14 is the first count to exceed
                    ' Rmax and moves the search to the next tube code. The other geometries have
                    ' Rmax 24 or 34, which the caller's NR, capped at 24, never exceeds.
                    Case "12"
                        If Tube = "10" Then
                            ' Geometry 12 is the only one with Rmax 12 and PR 12.5. It is offered
                            ' only for fin types A, C and I, and only with tube "10" or "10R".
                            Geom = "2512" : PASSOT = 0.025 : PR = 12.5 : Rmax = 12 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            ' Under A, geometry 12 has the narrowest upper spacing, 3.2, against
                            ' 3.6 for 17 and 5 for the rest.
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2512R" : PASSOT = 0.025 : PR = 12.5 : Rmax = 12 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "25"
                        If Tube = "10" Then
                            ' Geometry 25 shares geometry 12's tubes, PASSOT 0.025 and Lmin 190,
                            ' but has PR 25 and Rmax 24. Its depth is therefore larger for the
                            ' same row count: 4 rows give 140, against 40 + 12.5 × 4 = 90 for
                            ' geometry 12.
                            Geom = "2525" : PASSOT = 0.025 : PR = 25 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2525R" : PASSOT = 0.025 : PR = 25 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    ' Geometry 26 accepts both tube 10 and tube 12, and each keeps its own prefix
                    ' in Geom, "1026" and "1226".
                    Case "26"
                        If Tube = "10" Then
                            ' Geometry 26 has its own Hmax of 10020 and the largest Lmin in this
                            ' block, 200. PASSOT steps up to 0.03 here, against 0.025 for
                            ' geometries 22, 12 and 25.
                            Geom = "1026" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "1026R" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "12" Then
                            ' Hmin is 120 in every geometry-26 row. A 110 mm coil height passes
                            ' geometries 22, 12 and 25 but fails here, and the caller moves on to
                            ' the next tube code.
                            Geom = "1226" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "12R" Then
                            Geom = "1226R" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    ' Geometry 35 takes only tube 12 and its R and S variants. It is the only
                    ' geometry with an S row, and its Hmin of 140 and Hmax of 10010 appear nowhere
                    ' else.
                    Case "35"
                        If Tube = "12" Then
                            ' Geometry 35 is the only one with PASSOT 0.04. For A, its Lmin is
                            ' 190, which is smaller than geometry 26's 200.
                            Geom = "1235" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 190 : Lmax = 99999
                            ' PR 35 gives the deepest coil for each row count: 6 rows give 40 +
                            ' 210 = 250.
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "12R" Then
                            Geom = "1235R" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "12S" Then
                            Geom = "1235S" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        Else
                            ' For geometry 35 the caller tries tubes 05, 07, 08 and 10 first, and
                            ' each of them ends here before tube 12 matches.
                            NextGeom = -1
                        End If
                    ' Only a Geometry that is not listed reaches this branch, and it sets
                    ' NextTube. A listed geometry with a tube that is not offered sets NextGeom
                    ' instead. A new geometry therefore needs its own Case in every fin-type
                    ' block, or those blocks will report it through NextTube.
                    Case Else
                        ' The caller receives this flag in StopGeometria, which jumps past all
                        ' remaining tube codes to the next geometry. An unknown geometry therefore
                        ' costs one call rather than one for each tube.
                        NextTube = -1
                End Select
            ' Fin type C offers only geometries 22, 12 and 25, with lower upper spacings than A:
            ' 4.5 for 22, 1.8 for 12 and 3.2 for 25.
            Case "C"
                Select Case Geometry
                    ' Geometries that C does not offer are listed as explicit cases so they set
                    ' NextGeom. Otherwise they would fall to Case Else and set NextTube.
                    Case "17"
                        ' Each explicit NextGeom case makes the caller leave the row loop and try
                        ' its next tube code. Geometry 17 under C is therefore looked up once for
                        ' each of the five codes before the search moves on to geometry 22.
                        NextGeom = -1
                    Case "22"
                        If Tube = "07" Then
                            Geom = "0722" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "07R" Then
                            Geom = "0722R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "08" Then
                            Geom = "0822" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "08R" Then
                            Geom = "0822R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "10" Then
                            Geom = "2522" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2522R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "12"
                        If Tube = "10" Then
                            Geom = "2512" : PASSOT = 0.025 : PR = 12.5 : Rmax = 12 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            ' With FinSpaMax 1.8 and FinSpaMin 1.6, the caller accepts only
                            ' requests between 1.6 and 1.8, which leaves the tenths 16, 17 and 18
                            ' from its spacing list. A requested maximum of 2.0 skips this
                            ' geometry for C.
                            FinSpaMax = 1.8 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2512R" : PASSOT = 0.025 : PR = 12.5 : Rmax = 12 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 1.8 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "25"
                        If Tube = "10" Then
                            Geom = "2525" : PASSOT = 0.025 : PR = 25 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            ' Geometry 25 under C allows spacing up to 3.2, below A's 5 and I's
                            ' 4.5.
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2525R" : PASSOT = 0.025 : PR = 25 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "26"
                        NextGeom = -1
                    Case "35"
                        NextGeom = -1
                    ' As in the other blocks, only a geometry missing from the list reaches this
                    ' branch and sets NextTube.
                    Case Else
                        NextTube = -1
                End Select
            Case "I"
                Select Case Geometry
                    Case "17"
                        If Tube = "05" Then
                            Geom = "0517" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.4
                        ElseIf Tube = "05R" Then
                            Geom = "0517R" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.4
                        Else
                            NextGeom = -1
                        End If
                    Case "22"
                        If Tube = "07" Then
                            Geom = "0722" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "07R" Then
                            Geom = "0722R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "08" Then
                            Geom = "0822" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "08R" Then
                            Geom = "0822R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "10" Then
                            Geom = "2522" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2522R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "12"
                        If Tube = "10" Then
                            Geom = "2512" : PASSOT = 0.025 : PR = 12.5 : Rmax = 12 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 4.2 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2512R" : PASSOT = 0.025 : PR = 12.5 : Rmax = 12 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 4.2 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "25"
                        If Tube = "10" Then
                            Geom = "2525" : PASSOT = 0.025 : PR = 25 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2525R" : PASSOT = 0.025 : PR = 25 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 190 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "26"
                        If Tube = "10" Then
                            Geom = "1026" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            ' Within I, geometry 26 is the only geometry whose spacing limit
                            ' depends on the tube: 3.0 for tubes 10 and 10R, 3.2 for 12 and 12R. A
                            ' requested maximum of 3.2 therefore skips tube 10 and is tried only
                            ' with tube 12.
                            FinSpaMax = 3.0 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "1026R" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.0 : FinSpaMin = 1.6
                        ElseIf Tube = "12" Then
                            Geom = "1226" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "12R" Then
                            Geom = "1226R" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "35"
                        If Tube = "12" Then
                            ' Lmin is 200 here, while A's geometry-35 rows use 190. A length of
                            ' 195 mm passes under A and is skipped under I.
                            Geom = "1235" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "12R" Then
                            Geom = "1235R" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "12S" Then
                            Geom = "1235S" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    ' Only a geometry missing from the list reaches this branch and sets NextTube.
                    Case Else
                        NextTube = -1
                End Select
            ' Fin type P offers geometries 17, 22, 26 and 35. Its upper spacing of 2.5 for
            ' geometry 17 is the smallest of any fin type for that geometry.
            Case "P"
                Select Case Geometry
                    Case "17"
                        If Tube = "05" Then
                            Geom = "0517" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            ' With FinSpaMin 1.4, the caller's spacing loop here can use only the
                            ' tenths 25, 23, 21, 20, 19, 18, 17, 16, 15 and 14.
                            FinSpaMax = 2.5 : FinSpaMin = 1.4
                        ElseIf Tube = "05R" Then
                            Geom = "0517R" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 2.5 : FinSpaMin = 1.4
                        Else
                            NextGeom = -1
                        End If
                    Case "22"
                        If Tube = "07" Then
                            Geom = "0722" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            ' For P with geometry 22, tubes "07" and "07R" allow spacing up to
                            ' 3.2, while "08" through "10R" allow up to 5.
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "07R" Then
                            Geom = "0722R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "08" Then
                            Geom = "0822" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "08R" Then
                            Geom = "0822R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "10" Then
                            Geom = "2522" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2522R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    ' P does not offer geometries 12 or 25, so both set NextGeom.
                    Case "12"
                        NextGeom = -1
                    Case "25"
                        NextGeom = -1
                    Case "26"
                        If Tube = "10" Then
                            Geom = "1026" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            ' P allows up to 3.2 for every tube under geometries 26 and 35,
                            ' without I's lower 3.0 for tube 10.
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "1026R" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "12" Then
                            Geom = "1226" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "12R" Then
                            Geom = "1226R" : PASSOT = 0.03 : PR = 26 : Rmax = 24 : Hmin = 120 : Hmax = 10020 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "35"
                        If Tube = "12" Then
                            Geom = "1235" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "12R" Then
                            Geom = "1235R" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        ElseIf Tube = "12S" Then
                            Geom = "1235S" : PASSOT = 0.04 : PR = 35 : Rmax = 24 : Hmin = 140 : Hmax = 10010 : Lmin = 200 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    ' Only a geometry missing from the list reaches this branch and sets NextTube.
                    Case Else
                        NextTube = -1
                End Select
            ' K offers only geometries 17 and 22. Its other listed geometries all set NextGeom.
            Case "K"
                Select Case Geometry
                    Case "17"
                        If Tube = "05" Then
                            Geom = "0517" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            ' K shares I's 3.2 for geometry 17. Under 22 it also shares I's 4.5
                            ' for tubes 07 and 08 but drops to 4.2 for tube 10.
                            FinSpaMax = 3.2 : FinSpaMin = 1.4
                        ElseIf Tube = "05R" Then
                            Geom = "0517R" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 3.2 : FinSpaMin = 1.4
                        Else
                            NextGeom = -1
                        End If
                    Case "22"
                        If Tube = "07" Then
                            Geom = "0722" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "07R" Then
                            Geom = "0722R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "08" Then
                            Geom = "0822" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "08R" Then
                            Geom = "0822R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.5 : FinSpaMin = 1.6
                        ElseIf Tube = "10" Then
                            Geom = "2522" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            ' For K with geometry 22, tubes "10" and "10R" allow spacing up to
                            ' 4.2, while "07" and "08" allow up to 4.5.
                            FinSpaMax = 4.2 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2522R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 4.2 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "12"
                        NextGeom = -1
                    Case "25"
                        NextGeom = -1
                    Case "26"
                        NextGeom = -1
                    Case "35"
                        NextGeom = -1
                    ' Only a geometry missing from the list reaches this branch and sets NextTube.
                    Case Else
                        NextTube = -1
                End Select
            ' T offers only geometries 17 and 22. Its spacing limits match A's for these rows.
            Case "T"
                Select Case Geometry
                    Case "17"
                        If Tube = "05" Then
                            Geom = "0517" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            ' T's limit of 3.6 for geometry 17 lets the caller's spacing loop
                            ' start at 36, one of its listed tenths, and work down to 14.
                            FinSpaMax = 3.6 : FinSpaMin = 1.4
                        ElseIf Tube = "05R" Then
                            Geom = "0517R" : PASSOT = 0.02 : PR = 17.32 : Rmax = 34 : Hmin = 80 : Hmax = 1500 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 3.6 : FinSpaMin = 1.4
                        Else
                            NextGeom = -1
                        End If
                    Case "22"
                        If Tube = "07" Then
                            Geom = "0722" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "07R" Then
                            Geom = "0722R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "08" Then
                            Geom = "0822" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "08R" Then
                            Geom = "0822R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "10" Then
                            Geom = "2522" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        ElseIf Tube = "10R" Then
                            Geom = "2522R" : PASSOT = 0.025 : PR = 21.65 : Rmax = 24 : Hmin = 100 : Hmax = 10000 : Lmin = 165 : Lmax = 99999
                            FinSpaMax = 5 : FinSpaMin = 1.6
                        Else
                            NextGeom = -1
                        End If
                    Case "12"
                        NextGeom = -1
                    Case "25"
                        NextGeom = -1
                    Case "26"
                        NextGeom = -1
                    Case "35"
                        NextGeom = -1
                    ' Only a geometry missing from the list reaches this branch and sets NextTube.
                    Case Else
                        NextTube = -1
                End Select
            ' Fin types other than A, C, I, K, P and T land here and report through NextTube, like
            ' an unlisted geometry. CalcHEAT_DIM_Vallevan rejects any other Fins before its search
            ' starts, so it does not reach this branch.
            Case Else
                NextTube = -1
        End Select
    End Sub

End Class
