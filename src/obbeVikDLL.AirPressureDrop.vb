Option Compare Text
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Printing
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class obbeVikDLL

#Region "Routine comuni a più processi: Routine per calcolo perdite di area"
    ''' <summary>
    ''' Returns the air-side pressure loss as the product of a power law in rows and air velocity
    ''' and a pitch correction factor read from a per-geometry table. pa starts at 0, so an unknown
    ''' Geom or TipoAl returns 0 instead of raising an error. Pitches must be listed exactly in the
    ''' chosen table.
    ''' </summary>
    Private Function PerdAria(Geom As String, NumR As Single, VelA As Single, TipoAl As String, PassoAl As Single,
                              AB As Single, C40 As Single, C41 As Single, X40 As Single, X41 As Single, X42 As Single) As Single
        ' pa receives at most one assignment per call. The branch is picked first by Geom and
        ' then, for the 0517, 2522 and 0822 groups, by TipoAl. The 2512 and 2525 groups assign it
        ' after their pitch lookup with no TipoAl check.
        Dim pa As Single
        ' Index 0 is never filled. Columns 1 to 3 hold the factors picked by AB, and columns 4 to
        ' 6 hold those picked by AB + 3. Because the array is Object, each product with Amatr is
        ' resolved at run time rather than at compile time.
        Dim Amatr(6) As Object
        ' Option Compare Text makes these string cases case-insensitive. For example, "0517r"
        ' matches "0517R", and "a" matches "A" in the TipoAl selects below.
        Select Case Geom
            ' The R-suffixed code shares this branch, so both codes give identical results. Text
            ' comparison ignores case but not spacing, so a code with a leading or trailing space
            ' matches no branch and the function returns 0.
            Case "0517", "0517R"
                ' Each case compares two Single values for exact equality, so PassoAl must equal
                ' the literal bit for bit. A pitch of 1.45, one below 1.4, or a sum such as 1.1F +
                ' 0.3F that does not round to 1.4F matches no row, and Amatr stays unset.
                Select Case PassoAl
                    ' Rows run from 1.4 to 5.0 in steps of 0.1, 37 rows in all, and each row sets
                    ' all six columns at once. No other table here has rows for 1.4 and 1.5.
                    Case Is = 1.4F
                        ' At 1.4 and 1.5, column 4 is slightly above column 1 (1.32 against 1.3),
                        ' so a second row raises the "T" factor. From 1.6 upward column 4 is the
                        ' smaller one, except at 2.1, where both are 1.0.
                        Amatr(1) = 1.3 : Amatr(2) = 2.253 : Amatr(3) = 1.65 : Amatr(4) = 1.32 : Amatr(5) = 2.288 : Amatr(6) = 1.676
                    Case Is = 1.5F
                        Amatr(1) = 1.24 : Amatr(2) = 2.126 : Amatr(3) = 1.624 : Amatr(4) = 1.245 : Amatr(5) = 2.135 : Amatr(6) = 1.631
                    Case Is = 1.6F
                        Amatr(1) = 1.2 : Amatr(2) = 2.031 : Amatr(3) = 1.56 : Amatr(4) = 1.19 : Amatr(5) = 2.052 : Amatr(6) = 1.576
                    Case Is = 1.7F
                        Amatr(1) = 1.16 : Amatr(2) = 1.902 : Amatr(3) = 1.46 : Amatr(4) = 1.14 : Amatr(5) = 1.893 : Amatr(6) = 1.453
                    Case Is = 1.8F
                        Amatr(1) = 1.12 : Amatr(2) = 1.784 : Amatr(3) = 1.368 : Amatr(4) = 1.09 : Amatr(5) = 1.726 : Amatr(6) = 1.323
                    Case Is = 1.9F
                        Amatr(1) = 1.08 : Amatr(2) = 1.689 : Amatr(3) = 1.299 : Amatr(4) = 1.06 : Amatr(5) = 1.653 : Amatr(6) = 1.271
                    ' Worked example at this row: TipoAl "A", one row, AB = 2, C40 = 1, VelA = 2
                    ' and X41 = 2 give 1 * 4 * 1.595 = 6.38.
                    Case Is = 2.0F
                        Amatr(1) = 1.04 : Amatr(2) = 1.595 : Amatr(3) = 1.229 : Amatr(4) = 1.03 : Amatr(5) = 1.576 : Amatr(6) = 1.215
                    Case Is = 2.1F
                        ' Pitch 2.1 is the reference row. Columns 1 and 4 are 1.0 here, so with AB
                        ' = 1 the result is the bare power law.
                        Amatr(1) = 1.0 : Amatr(2) = 1.5 : Amatr(3) = 1.16 : Amatr(4) = 1.0 : Amatr(5) = 1.5 : Amatr(6) = 1.16
                    Case Is = 2.2F
                        Amatr(1) = 0.98 : Amatr(2) = 1.466 : Amatr(3) = 1.135 : Amatr(4) = 0.975 : Amatr(5) = 1.442 : Amatr(6) = 1.117
                    ' At this pitch the multi-row "T" formula with AB = 2 reads Amatr(5) = 1.383,
                    ' while the one-row formula reads Amatr(2) = 1.432.
                    Case Is = 2.3F
                        Amatr(1) = 0.96 : Amatr(2) = 1.432 : Amatr(3) = 1.112 : Amatr(4) = 0.95 : Amatr(5) = 1.383 : Amatr(6) = 1.074
                    ' Worked "K" example at this row: AB = 3 reads Amatr(6) = 1.029. With C40 = 1,
                    ' NumR = 2, X40 = 1, VelA = 1 and any X41, pa = 2 * 1 * 1.029 = 2.058.
                    Case Is = 2.4F
                        Amatr(1) = 0.93 : Amatr(2) = 1.383 : Amatr(3) = 1.076 : Amatr(4) = 0.925 : Amatr(5) = 1.322 : Amatr(6) = 1.029
                    Case Is = 2.5F
                        Amatr(1) = 0.91 : Amatr(2) = 1.349 : Amatr(3) = 1.053 : Amatr(4) = 0.9 : Amatr(5) = 1.26 : Amatr(6) = 0.983
                    Case Is = 2.6F
                        Amatr(1) = 0.89 : Amatr(2) = 1.296 : Amatr(3) = 1.02 : Amatr(4) = 0.883 : Amatr(5) = 1.225 : Amatr(6) = 0.965
                    Case Is = 2.7F
                        Amatr(1) = 0.87 : Amatr(2) = 1.246 : Amatr(3) = 0.989 : Amatr(4) = 0.866 : Amatr(5) = 1.191 : Amatr(6) = 0.944
                    Case Is = 2.8F
                        Amatr(1) = 0.851 : Amatr(2) = 1.196 : Amatr(3) = 0.958 : Amatr(4) = 0.849 : Amatr(5) = 1.155 : Amatr(6) = 0.925
                    Case Is = 2.9F
                        Amatr(1) = 0.833 : Amatr(2) = 1.149 : Amatr(3) = 0.929 : Amatr(4) = 0.831 : Amatr(5) = 1.12 : Amatr(6) = 0.906
                    ' 3F and 3.0F denote the same Single, so this row matches a pitch of 3 just as
                    ' the 3.0F rows in the other tables do.
                    Case Is = 3F
                        Amatr(1) = 0.816 : Amatr(2) = 1.102 : Amatr(3) = 0.9 : Amatr(4) = 0.814 : Amatr(5) = 1.084 : Amatr(6) = 0.886
                    Case Is = 3.1F
                        Amatr(1) = 0.8 : Amatr(2) = 1.059 : Amatr(3) = 0.874 : Amatr(4) = 0.797 : Amatr(5) = 1.047 : Amatr(6) = 0.864
                    ' Pitch 3.2 is the last row whose columns 4 to 6 are nonzero. For "T" with two
                    ' or more rows, and for "K", it is therefore the largest pitch that can give a
                    ' nonzero loss.
                    Case Is = 3.2F
                        Amatr(1) = 0.79 : Amatr(2) = 1.022 : Amatr(3) = 0.853 : Amatr(4) = 0.78 : Amatr(5) = 1.01 : Amatr(6) = 0.844
                    Case Is = 3.3F
                        ' From pitch 3.3 upward, columns 4 to 6 are 0. Any formula that reads
                        ' Amatr(AB + 3) ("T" with more than one row, and "K") therefore returns 0
                        ' for these pitches.
                        Amatr(1) = 0.77 : Amatr(2) = 1.002 : Amatr(3) = 0.832 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.4F
                        Amatr(1) = 0.756 : Amatr(2) = 0.991 : Amatr(3) = 0.818 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.5F
                        Amatr(1) = 0.743 : Amatr(2) = 0.982 : Amatr(3) = 0.804 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.6F
                        Amatr(1) = 0.73 : Amatr(2) = 0.973 : Amatr(3) = 0.791 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.7F
                        Amatr(1) = 0.718 : Amatr(2) = 0.952 : Amatr(3) = 0.778 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.8F
                        Amatr(1) = 0.707 : Amatr(2) = 0.931 : Amatr(3) = 0.763 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.9F
                        Amatr(1) = 0.696 : Amatr(2) = 0.912 : Amatr(3) = 0.751 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    ' At pitch 4.0, AB = 2 reads 0.892, so a single-row loss here is 0.892 / 1.5,
                    ' about 0.59 of the loss at the 2.1 reference row for the same other inputs.
                    Case Is = 4.0F
                        Amatr(1) = 0.685 : Amatr(2) = 0.892 : Amatr(3) = 0.74 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.1F
                        Amatr(1) = 0.675 : Amatr(2) = 0.872 : Amatr(3) = 0.726 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.2F
                        Amatr(1) = 0.665 : Amatr(2) = 0.853 : Amatr(3) = 0.715 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.3F
                        Amatr(1) = 0.656 : Amatr(2) = 0.84 : Amatr(3) = 0.706 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.4F
                        Amatr(1) = 0.646 : Amatr(2) = 0.827 : Amatr(3) = 0.697 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.5F
                        Amatr(1) = 0.638 : Amatr(2) = 0.815 : Amatr(3) = 0.689 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.6F
                        Amatr(1) = 0.629 : Amatr(2) = 0.802 : Amatr(3) = 0.68 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.7F
                        Amatr(1) = 0.621 : Amatr(2) = 0.79 : Amatr(3) = 0.673 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.8F
                        Amatr(1) = 0.613 : Amatr(2) = 0.78 : Amatr(3) = 0.665 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.9F
                        Amatr(1) = 0.606 : Amatr(2) = 0.769 : Amatr(3) = 0.659 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    ' Pitch 5.0 is the top row. A pitch of 5.1 or more, like one below 1.4,
                    ' matches no case.
                    Case Is = 5.0F
                        Amatr(1) = 0.598 : Amatr(2) = 0.757 : Amatr(3) = 0.651 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                End Select
                ' Only the fin types listed here produce a value. Any other TipoAl leaves pa at 0.
                Select Case TipoAl
                    ' Worked single-row example: pitch 2.1, AB = 1, C40 = 2, VelA = 3 and X41 = 1
                    ' give 2 * 3 * 1.0 = 6.
                    Case "A", "C", "G", "P", "S"  ' A ali corte passo doppio ; C ali corte passo normale; G ali corte giri doppi; Paprstr
                        ' With a single row, the row term is left out and the C40/X41 pair is
                        ' used. With more rows, the formula switches to the C41/X40/X42 set, so
                        ' the two branches need not meet at NumR = 1.
                        If NumR = 1.0 Then
                            ' AB indexes an Object array, so it is converted to Integer with
                            ' round-half-to-even: 1.5 and 2.5 both give 2. AB must round to 1 to
                            ' 3. A result of 0 reads the unset slot, and anything above 6 throws
                            ' IndexOutOfRangeException.
                            pa = C40 * VelA ^ X41 * Amatr(AB)
                        Else
                            ' Worked example: with C41 = 2, NumR = 4, X40 = 0.5, VelA = 3, X42 = 2
                            ' and a factor of 1.0, the result is 2 * 2 * 9 * 1.0 = 36. The ^
                            ' operator yields Double, which is narrowed to Single on assignment.
                            pa = C41 * NumR ^ X40 * VelA ^ X42 * Amatr(AB)
                        End If
                    ' Same formulas as the group above, kept as a separate case so it can diverge.
                    Case "I"
                        ' NumR is compared exactly with 1.0, so a fractional count such as 1.5 or
                        ' 0.5 takes the multi-row formula below.
                        If NumR = 1.0 Then
                            ' Here AB indexes the array directly, so an AB that rounds to 4, 5 or
                            ' 6 raises no error. It reads the multi-row columns instead.
                            pa = C40 * VelA ^ X41 * Amatr(AB)
                        Else
                            ' With NumR = 0 and a positive X40, NumR ^ X40 is 0, and so is pa. A
                            ' negative X40 makes that power infinite.
                            pa = C41 * NumR ^ X40 * VelA ^ X42 * Amatr(AB)
                        End If
                    ' For "T", one row reads columns 1 to 3, while more rows read columns 4 to 6
                    ' through AB + 3. AB must therefore round to at most 3 here.
                    Case "T"
                        ' The single-row "T" formula is the same as the single-row one for "A" and
                        ' "I", so for one row these fin types give equal results with this
                        ' geometry.
                        If NumR = 1.0 Then
                            ' Example: one row at pitch 2.0 with AB = 1 reads Amatr(1) = 1.04, so
                            ' C40 = 1, VelA = 2 and X41 = 1 give 2.08.
                            pa = C40 * VelA ^ X41 * Amatr(AB)
                        Else
                            ' Continuing the example, two rows with X40 = 1 read Amatr(4) = 1.03
                            ' and give 1 * 2 * 2 * 1.03 = 4.12. That is a little under twice the
                            ' one-row value of 2.08.
                            pa = C40 * NumR ^ X40 * VelA ^ X41 * Amatr(AB + 3)
                        End If
                    ' "K" always reads columns 4 to 6, even for one row. Since 1 ^ X40 = 1, the
                    ' single-row value is C40 * VelA ^ X41 * Amatr(AB + 3).
                    Case "K"
                        ' AB + 3 must land in 4 to 6, so AB must round to 1 to 3. If AB rounds to
                        ' 4, index 7 lies outside the array and an IndexOutOfRangeException is
                        ' raised.
                        pa = C40 * NumR ^ X40 * VelA ^ X41 * Amatr(AB + 3)
                End Select
            ' The table for this geometry starts at pitch 1.6, so 1.4 and 1.5 match no row here.
            ' Columns 1 to 3 hold the same values as the "2522" group, but the tables are separate
            ' literals, so an edit to one does not carry over.
            Case "2512", "2512R"
                ' Every row here fills columns 1 to 3 with nonzero factors. For a listed pitch and
                ' an AB rounding to 1 to 3, the loss is therefore nonzero whenever C40, NumR and
                ' VelA ^ X41 are.
                Select Case PassoAl
                    Case Is = 1.6F
                        ' At pitches 1.6 and 1.7, some values here differ from the 2522 table:
                        ' column 3 holds 1.9 and 1.64, and column 1 at 1.7 holds 1.215. From 1.8
                        ' upward, columns 1 to 3 match that table row for row.
                        Amatr(1) = 1.3 : Amatr(2) = 2.2 : Amatr(3) = 1.9 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 1.7F
                        Amatr(1) = 1.215 : Amatr(2) = 2.0 : Amatr(3) = 1.64 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 1.8F
                        Amatr(1) = 1.13 : Amatr(2) = 1.8 : Amatr(3) = 1.38 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 1.9F
                        Amatr(1) = 1.087 : Amatr(2) = 1.7 : Amatr(3) = 1.307 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.0F
                        Amatr(1) = 1.043 : Amatr(2) = 1.6 : Amatr(3) = 1.233 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.1F
                        ' Worked example: pitch 2.1, AB = 1, C40 = 1, NumR = 3, VelA = 2 and X41 =
                        ' 2 give 1 * 3 * 4 * 1.0 = 12. One row gives 4.
                        Amatr(1) = 1.0 : Amatr(2) = 1.5 : Amatr(3) = 1.16 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.2F
                        Amatr(1) = 0.958 : Amatr(2) = 1.433 : Amatr(3) = 1.11 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.3F
                        Amatr(1) = 0.915 : Amatr(2) = 1.365 : Amatr(3) = 1.06 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.4F
                        Amatr(1) = 0.873 : Amatr(2) = 1.298 : Amatr(3) = 1.01 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.5F
                        Amatr(1) = 0.83 : Amatr(2) = 1.23 : Amatr(3) = 0.96 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.6F
                        Amatr(1) = 0.819 : Amatr(2) = 1.193 : Amatr(3) = 0.939 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.7F
                        Amatr(1) = 0.807 : Amatr(2) = 1.156 : Amatr(3) = 0.917 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.8F
                        Amatr(1) = 0.796 : Amatr(2) = 1.119 : Amatr(3) = 0.896 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.9F
                        Amatr(1) = 0.784 : Amatr(2) = 1.081 : Amatr(3) = 0.874 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.0F
                        Amatr(1) = 0.773 : Amatr(2) = 1.044 : Amatr(3) = 0.853 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.1F
                        Amatr(1) = 0.761 : Amatr(2) = 1.007 : Amatr(3) = 0.831 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.2F
                        Amatr(1) = 0.75 : Amatr(2) = 0.97 : Amatr(3) = 0.81 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.3F
                        Amatr(1) = 0.713 : Amatr(2) = 0.928 : Amatr(3) = 0.77 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.4F
                        Amatr(1) = 0.675 : Amatr(2) = 0.885 : Amatr(3) = 0.73 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.5F
                        Amatr(1) = 0.638 : Amatr(2) = 0.843 : Amatr(3) = 0.69 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.6F
                        ' At pitch 3.6 the factors are 0.6, 0.8 and 0.65. With AB = 2 the loss is
                        ' 0.8 / 1.5, about 0.53 of the loss at the 2.1 reference row for the same
                        ' other inputs.
                        Amatr(1) = 0.6 : Amatr(2) = 0.8 : Amatr(3) = 0.65 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.7F
                        Amatr(1) = 0.588 : Amatr(2) = 0.78 : Amatr(3) = 0.637 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.8F
                        Amatr(1) = 0.577 : Amatr(2) = 0.76 : Amatr(3) = 0.623 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.9F
                        Amatr(1) = 0.565 : Amatr(2) = 0.74 : Amatr(3) = 0.61 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.0F
                        Amatr(1) = 0.553 : Amatr(2) = 0.72 : Amatr(3) = 0.597 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.1F
                        Amatr(1) = 0.542 : Amatr(2) = 0.7 : Amatr(3) = 0.583 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.2F
                        Amatr(1) = 0.53 : Amatr(2) = 0.68 : Amatr(3) = 0.57 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.3F
                        Amatr(1) = 0.52 : Amatr(2) = 0.666 : Amatr(3) = 0.56 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.4F
                        Amatr(1) = 0.51 : Amatr(2) = 0.653 : Amatr(3) = 0.55 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.5F
                        Amatr(1) = 0.5 : Amatr(2) = 0.639 : Amatr(3) = 0.54 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.6F
                        Amatr(1) = 0.49 : Amatr(2) = 0.625 : Amatr(3) = 0.53 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.7F
                        Amatr(1) = 0.48 : Amatr(2) = 0.611 : Amatr(3) = 0.52 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.8F
                        Amatr(1) = 0.47 : Amatr(2) = 0.598 : Amatr(3) = 0.51 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.9F
                        Amatr(1) = 0.46 : Amatr(2) = 0.584 : Amatr(3) = 0.5 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 5.0F
                        ' At the top pitch of 5.0, column 1 is 0.45, so the loss with AB = 1 is
                        ' 0.45 times the loss at the 2.1 reference row.
                        Amatr(1) = 0.45 : Amatr(2) = 0.57 : Amatr(3) = 0.49 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                End Select
                ' Rows scale linearly here, with no exponent and no TipoAl dispatch. Every fin
                ' type, including unlisted ones, gets this value. Two rows give exactly twice the
                ' one-row loss. Columns 4 to 6 are never read.
                pa = C40 * NumR * VelA ^ X41 * Amatr(AB)
            ' All nine geometry codes share one table and one set of formulas. The table values
            ' match the "0822" group, but the two are separate literals.
            Case "2522", "2522R", "1026", "1026R", "1226", "1226R", "1235", "1235R", "1235S"
                ' Rows run from 1.6 to 5.0. Columns 4 to 6 are filled only up to 3.2, and "T" and
                ' "K" read them for every row count in this group.
                Select Case PassoAl
                    Case Is = 1.6F
                        ' At 1.6, column 4 (1.45) is above column 1 (1.3), so the "T" factor
                        ' exceeds the column-1 factor. The two meet at 1.0 at pitch 2.1, and
                        ' beyond that column 4 is lower, for example 0.8 against 0.83 at 2.5.
                        Amatr(1) = 1.3 : Amatr(2) = 2.2 : Amatr(3) = 1.69 : Amatr(4) = 1.45 : Amatr(5) = 2.5 : Amatr(6) = 1.9
                    Case Is = 1.7F
                        Amatr(1) = 1.22 : Amatr(2) = 2.0 : Amatr(3) = 1.535 : Amatr(4) = 1.325 : Amatr(5) = 2.2 : Amatr(6) = 1.68
                    Case Is = 1.8F
                        Amatr(1) = 1.13 : Amatr(2) = 1.8 : Amatr(3) = 1.38 : Amatr(4) = 1.2 : Amatr(5) = 1.9 : Amatr(6) = 1.46
                    Case Is = 1.9F
                        Amatr(1) = 1.087 : Amatr(2) = 1.7 : Amatr(3) = 1.307 : Amatr(4) = 1.133 : Amatr(5) = 1.767 : Amatr(6) = 1.36
                    Case Is = 2.0F
                        Amatr(1) = 1.043 : Amatr(2) = 1.6 : Amatr(3) = 1.233 : Amatr(4) = 1.067 : Amatr(5) = 1.633 : Amatr(6) = 1.26
                    Case Is = 2.1F
                        ' Worked "K" example at this row: AB = 2 reads Amatr(5) = 1.5. With C40 =
                        ' 1, NumR = 4, X40 = 0.5, VelA = 2 and X41 = 1, the result is 1 * 2 * 2 *
                        ' 1.5 = 6.
                        Amatr(1) = 1.0 : Amatr(2) = 1.5 : Amatr(3) = 1.16 : Amatr(4) = 1.0 : Amatr(5) = 1.5 : Amatr(6) = 1.16
                    Case Is = 2.2F
                        Amatr(1) = 0.958 : Amatr(2) = 1.433 : Amatr(3) = 1.11 : Amatr(4) = 0.95 : Amatr(5) = 1.405 : Amatr(6) = 1.103
                    Case Is = 2.3F
                        Amatr(1) = 0.915 : Amatr(2) = 1.365 : Amatr(3) = 1.06 : Amatr(4) = 0.9 : Amatr(5) = 1.31 : Amatr(6) = 1.045
                    Case Is = 2.4F
                        Amatr(1) = 0.873 : Amatr(2) = 1.298 : Amatr(3) = 1.01 : Amatr(4) = 0.85 : Amatr(5) = 1.215 : Amatr(6) = 0.988
                    Case Is = 2.5F
                        Amatr(1) = 0.83 : Amatr(2) = 1.23 : Amatr(3) = 0.96 : Amatr(4) = 0.8 : Amatr(5) = 1.12 : Amatr(6) = 0.93
                    Case Is = 2.6F
                        Amatr(1) = 0.819 : Amatr(2) = 1.193 : Amatr(3) = 0.939 : Amatr(4) = 0.773 : Amatr(5) = 1.073 : Amatr(6) = 0.891
                    Case Is = 2.7F
                        Amatr(1) = 0.807 : Amatr(2) = 1.156 : Amatr(3) = 0.917 : Amatr(4) = 0.746 : Amatr(5) = 1.026 : Amatr(6) = 0.853
                    Case Is = 2.8F
                        Amatr(1) = 0.796 : Amatr(2) = 1.119 : Amatr(3) = 0.896 : Amatr(4) = 0.719 : Amatr(5) = 0.979 : Amatr(6) = 0.814
                    Case Is = 2.9F
                        Amatr(1) = 0.784 : Amatr(2) = 1.081 : Amatr(3) = 0.874 : Amatr(4) = 0.691 : Amatr(5) = 0.931 : Amatr(6) = 0.776
                    Case Is = 3.0F
                        Amatr(1) = 0.773 : Amatr(2) = 1.044 : Amatr(3) = 0.853 : Amatr(4) = 0.664 : Amatr(5) = 0.884 : Amatr(6) = 0.737
                    Case Is = 3.1F
                        Amatr(1) = 0.761 : Amatr(2) = 1.007 : Amatr(3) = 0.831 : Amatr(4) = 0.637 : Amatr(5) = 0.837 : Amatr(6) = 0.699
                    Case Is = 3.2F
                        ' As in the 0517 table, 3.2 is the last row here with nonzero columns 4 to
                        ' 6.
                        Amatr(1) = 0.75 : Amatr(2) = 0.97 : Amatr(3) = 0.81 : Amatr(4) = 0.61 : Amatr(5) = 0.79 : Amatr(6) = 0.66
                    Case Is = 3.3F
                        ' From this row on, only the fin types "A", "C", "G", "P", "S" and "I" can
                        ' yield a nonzero loss for this group, because they read columns 1 to 3.
                        Amatr(1) = 0.713 : Amatr(2) = 0.928 : Amatr(3) = 0.77 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.4F
                        Amatr(1) = 0.675 : Amatr(2) = 0.885 : Amatr(3) = 0.73 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.5F
                        Amatr(1) = 0.638 : Amatr(2) = 0.843 : Amatr(3) = 0.69 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.6F
                        Amatr(1) = 0.6 : Amatr(2) = 0.8 : Amatr(3) = 0.65 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.7F
                        Amatr(1) = 0.588 : Amatr(2) = 0.78 : Amatr(3) = 0.637 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.8F
                        Amatr(1) = 0.577 : Amatr(2) = 0.76 : Amatr(3) = 0.623 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.9F
                        Amatr(1) = 0.565 : Amatr(2) = 0.74 : Amatr(3) = 0.61 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.0F
                        Amatr(1) = 0.553 : Amatr(2) = 0.72 : Amatr(3) = 0.597 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.1F
                        Amatr(1) = 0.542 : Amatr(2) = 0.7 : Amatr(3) = 0.583 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.2F
                        Amatr(1) = 0.53 : Amatr(2) = 0.68 : Amatr(3) = 0.57 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.3F
                        Amatr(1) = 0.52 : Amatr(2) = 0.666 : Amatr(3) = 0.56 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.4F
                        Amatr(1) = 0.51 : Amatr(2) = 0.653 : Amatr(3) = 0.55 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.5F
                        Amatr(1) = 0.5 : Amatr(2) = 0.639 : Amatr(3) = 0.54 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.6F
                        Amatr(1) = 0.49 : Amatr(2) = 0.625 : Amatr(3) = 0.53 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.7F
                        Amatr(1) = 0.48 : Amatr(2) = 0.611 : Amatr(3) = 0.52 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.8F
                        Amatr(1) = 0.47 : Amatr(2) = 0.598 : Amatr(3) = 0.51 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.9F
                        Amatr(1) = 0.46 : Amatr(2) = 0.584 : Amatr(3) = 0.5 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    ' Pitch 5.0 is the top row of this table. Its column 1 value of 0.45 makes the
                    ' single-row loss with AB = 1 0.45 times the loss at the 2.1 reference row.
                    Case Is = 5.0F
                        Amatr(1) = 0.45 : Amatr(2) = 0.57 : Amatr(3) = 0.49 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                End Select
                ' Unlike "0517", "T" here has no single-row branch.
                Select Case TipoAl
                    ' Worked multi-row example: pitch 2.5 with AB = 2 reads 1.23. C41 = 1, NumR =
                    ' 4, X40 = 0.5, VelA = 2 and X42 = 1 give 1 * 2 * 2 * 1.23 = 4.92.
                    Case "A", "C", "G", "P", "S"  ' A ali corte passo doppio ; C ali corte passo normale; G ali corte giri doppi; Paprstr
                        ' Single-row example at the same pitch: AB = 3 reads 0.96, and C40 = 2,
                        ' VelA = 3 and X41 = 1 give 2 * 3 * 0.96 = 5.76.
                        If NumR = 1.0 Then
                            pa = C40 * VelA ^ X41 * Amatr(AB)
                        Else
                            pa = C41 * NumR ^ X40 * VelA ^ X42 * Amatr(AB)
                        End If
                    ' "I" repeats the branch above it line for line, so in this group it returns
                    ' the same value as "A" for every input.
                    Case "I"
                        If NumR = 1.0 Then
                            pa = C40 * VelA ^ X41 * Amatr(AB)
                        Else
                            ' A NumR below 1, such as 0.5, lands here rather than in the one-row
                            ' formula. With a positive X40 it scales the loss down.
                            pa = C41 * NumR ^ X40 * VelA ^ X42 * Amatr(AB)
                        End If
                    Case "T"
                        ' This applies to one row as well. Since 1 ^ X40 = 1, one row gives C40 *
                        ' VelA ^ X41 * Amatr(AB + 3). Above pitch 3.2, columns 4 to 6 are 0, so
                        ' the result is 0.
                        pa = C40 * NumR ^ X40 * VelA ^ X41 * Amatr(AB + 3)
                    ' "K" repeats the "T" expression exactly, so in this group the two fin types
                    ' give identical results for every input.
                    Case "K"
                        pa = C40 * NumR ^ X40 * VelA ^ X41 * Amatr(AB + 3)
                End Select
            ' This table's values diverge from the other geometries from pitch 3.3 upward. Only
            ' columns 1 to 3 are filled.
            Case "2525", "2525R"
                ' Only columns 1 to 3 are filled. Compared with the 2522 table, rows 1.6 to 2.0
                ' also differ slightly: at 1.6 they hold 1.29 and 2.19 against 1.3 and 2.2. Rows
                ' 2.1 to 3.2 match that table.
                Select Case PassoAl
                    Case Is = 1.6F
                        Amatr(1) = 1.29 : Amatr(2) = 2.19 : Amatr(3) = 1.69 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 1.7F
                        Amatr(1) = 1.21 : Amatr(2) = 2.0 : Amatr(3) = 1.535 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 1.8F
                        Amatr(1) = 1.13 : Amatr(2) = 1.81 : Amatr(3) = 1.38 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 1.9F
                        Amatr(1) = 1.087 : Amatr(2) = 1.707 : Amatr(3) = 1.307 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.0F
                        Amatr(1) = 1.043 : Amatr(2) = 1.603 : Amatr(3) = 1.233 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    ' Worked example: pitch 2.1, AB = 1, C40 = 1, NumR = 4, X40 = 0.5, VelA = 2
                    ' and X41 = 2 give 1 * 2 * 4 * 1.0 = 8.
                    Case Is = 2.1F
                        Amatr(1) = 1.0 : Amatr(2) = 1.5 : Amatr(3) = 1.16 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.2F
                        Amatr(1) = 0.958 : Amatr(2) = 1.433 : Amatr(3) = 1.11 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.3F
                        Amatr(1) = 0.915 : Amatr(2) = 1.365 : Amatr(3) = 1.06 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.4F
                        Amatr(1) = 0.873 : Amatr(2) = 1.298 : Amatr(3) = 1.01 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.5F
                        Amatr(1) = 0.83 : Amatr(2) = 1.23 : Amatr(3) = 0.96 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.6F
                        Amatr(1) = 0.819 : Amatr(2) = 1.193 : Amatr(3) = 0.939 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.7F
                        Amatr(1) = 0.807 : Amatr(2) = 1.156 : Amatr(3) = 0.917 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.8F
                        Amatr(1) = 0.796 : Amatr(2) = 1.119 : Amatr(3) = 0.896 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 2.9F
                        Amatr(1) = 0.784 : Amatr(2) = 1.081 : Amatr(3) = 0.874 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.0F
                        Amatr(1) = 0.773 : Amatr(2) = 1.044 : Amatr(3) = 0.853 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.1F
                        Amatr(1) = 0.761 : Amatr(2) = 1.007 : Amatr(3) = 0.831 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.2F
                        Amatr(1) = 0.75 : Amatr(2) = 0.97 : Amatr(3) = 0.81 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.3F
                        Amatr(1) = 0.735 : Amatr(2) = 0.95 : Amatr(3) = 0.78 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.4F
                        Amatr(1) = 0.72 : Amatr(2) = 0.93 : Amatr(3) = 0.75 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.5F
                        Amatr(1) = 0.705 : Amatr(2) = 0.91 : Amatr(3) = 0.72 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.6F
                        ' At pitch 3.6, columns 1 and 3 both hold 0.69, so AB = 1 and AB = 3 give
                        ' the same loss at this pitch.
                        Amatr(1) = 0.69 : Amatr(2) = 0.89 : Amatr(3) = 0.69 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.7F
                        Amatr(1) = 0.685 : Amatr(2) = 0.877 : Amatr(3) = 0.678 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.8F
                        Amatr(1) = 0.68 : Amatr(2) = 0.863 : Amatr(3) = 0.667 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.9F
                        Amatr(1) = 0.675 : Amatr(2) = 0.85 : Amatr(3) = 0.655 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.0F
                        Amatr(1) = 0.67 : Amatr(2) = 0.837 : Amatr(3) = 0.643 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.1F
                        Amatr(1) = 0.665 : Amatr(2) = 0.823 : Amatr(3) = 0.632 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.2F
                        Amatr(1) = 0.66 : Amatr(2) = 0.81 : Amatr(3) = 0.62 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.3F
                        Amatr(1) = 0.655 : Amatr(2) = 0.803 : Amatr(3) = 0.614 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.4F
                        Amatr(1) = 0.65 : Amatr(2) = 0.795 : Amatr(3) = 0.608 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.5F
                        Amatr(1) = 0.645 : Amatr(2) = 0.788 : Amatr(3) = 0.601 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.6F
                        Amatr(1) = 0.64 : Amatr(2) = 0.78 : Amatr(3) = 0.595 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.7F
                        Amatr(1) = 0.635 : Amatr(2) = 0.773 : Amatr(3) = 0.589 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.8F
                        Amatr(1) = 0.63 : Amatr(2) = 0.765 : Amatr(3) = 0.583 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.9F
                        Amatr(1) = 0.625 : Amatr(2) = 0.758 : Amatr(3) = 0.576 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 5.0F
                        ' At 5.0, columns 1 to 3 here (0.62, 0.75, 0.57) stay above the 0.45, 0.57
                        ' and 0.49 of the 2522 table at the same pitch.
                        Amatr(1) = 0.62 : Amatr(2) = 0.75 : Amatr(3) = 0.57 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                End Select
                ' The same formula applies to every fin type and every row count. With one row,
                ' NumR ^ X40 is 1, so the result reduces to C40 * VelA ^ X41 * Amatr(AB). If VelA
                ' is negative and X41 is fractional, the power is NaN.
                pa = C40 * NumR ^ X40 * VelA ^ X41 * Amatr(AB)
            ' Both codes, with and without the R suffix, use the same table and formulas as the
            ' "2522" group.
            Case "0822", "0822R", "0722", "0722R"
                ' The rows are written out again rather than shared with the 2522 group. The two
                ' groups give equal results only while both tables are kept the same.
                Select Case PassoAl
                    Case Is = 1.6F
                        ' Each of columns 4 to 6 falls as pitch rises, so at 1.6 (1.45, 2.5, 1.9)
                        ' "T" and "K" get their largest factor in this table.
                        Amatr(1) = 1.3 : Amatr(2) = 2.2 : Amatr(3) = 1.69 : Amatr(4) = 1.45 : Amatr(5) = 2.5 : Amatr(6) = 1.9
                    Case Is = 1.7F
                        Amatr(1) = 1.22 : Amatr(2) = 2.0 : Amatr(3) = 1.535 : Amatr(4) = 1.325 : Amatr(5) = 2.2 : Amatr(6) = 1.68
                    Case Is = 1.8F
                        Amatr(1) = 1.13 : Amatr(2) = 1.8 : Amatr(3) = 1.38 : Amatr(4) = 1.2 : Amatr(5) = 1.9 : Amatr(6) = 1.46
                    Case Is = 1.9F
                        Amatr(1) = 1.087 : Amatr(2) = 1.7 : Amatr(3) = 1.307 : Amatr(4) = 1.133 : Amatr(5) = 1.767 : Amatr(6) = 1.36
                    Case Is = 2.0F
                        Amatr(1) = 1.043 : Amatr(2) = 1.6 : Amatr(3) = 1.233 : Amatr(4) = 1.067 : Amatr(5) = 1.633 : Amatr(6) = 1.26
                    Case Is = 2.1F
                        ' Worked "T" example: AB = 3 reads Amatr(6) = 1.16. With C40 = 1, NumR =
                        ' 1, any X40, VelA = 2 and X41 = 1, the result is 2.32. That equals the
                        ' one-row "A" result with AB = 3, since columns 3 and 6 match at this
                        ' pitch.
                        Amatr(1) = 1.0 : Amatr(2) = 1.5 : Amatr(3) = 1.16 : Amatr(4) = 1.0 : Amatr(5) = 1.5 : Amatr(6) = 1.16
                    Case Is = 2.2F
                        Amatr(1) = 0.958 : Amatr(2) = 1.433 : Amatr(3) = 1.11 : Amatr(4) = 0.95 : Amatr(5) = 1.405 : Amatr(6) = 1.103
                    Case Is = 2.3F
                        Amatr(1) = 0.915 : Amatr(2) = 1.365 : Amatr(3) = 1.06 : Amatr(4) = 0.9 : Amatr(5) = 1.31 : Amatr(6) = 1.045
                    Case Is = 2.4F
                        Amatr(1) = 0.873 : Amatr(2) = 1.298 : Amatr(3) = 1.01 : Amatr(4) = 0.85 : Amatr(5) = 1.215 : Amatr(6) = 0.988
                    Case Is = 2.5F
                        Amatr(1) = 0.83 : Amatr(2) = 1.23 : Amatr(3) = 0.96 : Amatr(4) = 0.8 : Amatr(5) = 1.12 : Amatr(6) = 0.93
                    Case Is = 2.6F
                        Amatr(1) = 0.819 : Amatr(2) = 1.193 : Amatr(3) = 0.939 : Amatr(4) = 0.773 : Amatr(5) = 1.073 : Amatr(6) = 0.891
                    Case Is = 2.7F
                        Amatr(1) = 0.807 : Amatr(2) = 1.156 : Amatr(3) = 0.917 : Amatr(4) = 0.746 : Amatr(5) = 1.026 : Amatr(6) = 0.853
                    Case Is = 2.8F
                        Amatr(1) = 0.796 : Amatr(2) = 1.119 : Amatr(3) = 0.896 : Amatr(4) = 0.719 : Amatr(5) = 0.979 : Amatr(6) = 0.814
                    Case Is = 2.9F
                        Amatr(1) = 0.784 : Amatr(2) = 1.081 : Amatr(3) = 0.874 : Amatr(4) = 0.691 : Amatr(5) = 0.931 : Amatr(6) = 0.776
                    Case Is = 3.0F
                        Amatr(1) = 0.773 : Amatr(2) = 1.044 : Amatr(3) = 0.853 : Amatr(4) = 0.664 : Amatr(5) = 0.884 : Amatr(6) = 0.737
                    Case Is = 3.1F
                        Amatr(1) = 0.761 : Amatr(2) = 1.007 : Amatr(3) = 0.831 : Amatr(4) = 0.637 : Amatr(5) = 0.837 : Amatr(6) = 0.699
                    Case Is = 3.2F
                        Amatr(1) = 0.75 : Amatr(2) = 0.97 : Amatr(3) = 0.81 : Amatr(4) = 0.61 : Amatr(5) = 0.79 : Amatr(6) = 0.66
                    Case Is = 3.3F
                        ' From this pitch upward, "T" and "K" yield 0 for these four codes
                        ' whatever AB is.
                        Amatr(1) = 0.713 : Amatr(2) = 0.928 : Amatr(3) = 0.77 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.4F
                        Amatr(1) = 0.675 : Amatr(2) = 0.885 : Amatr(3) = 0.73 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.5F
                        Amatr(1) = 0.638 : Amatr(2) = 0.843 : Amatr(3) = 0.69 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.6F
                        Amatr(1) = 0.6 : Amatr(2) = 0.8 : Amatr(3) = 0.65 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.7F
                        Amatr(1) = 0.588 : Amatr(2) = 0.78 : Amatr(3) = 0.637 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.8F
                        Amatr(1) = 0.577 : Amatr(2) = 0.76 : Amatr(3) = 0.623 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 3.9F
                        Amatr(1) = 0.565 : Amatr(2) = 0.74 : Amatr(3) = 0.61 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.0F
                        Amatr(1) = 0.553 : Amatr(2) = 0.72 : Amatr(3) = 0.597 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.1F
                        Amatr(1) = 0.542 : Amatr(2) = 0.7 : Amatr(3) = 0.583 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.2F
                        Amatr(1) = 0.53 : Amatr(2) = 0.68 : Amatr(3) = 0.57 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.3F
                        Amatr(1) = 0.52 : Amatr(2) = 0.666 : Amatr(3) = 0.56 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.4F
                        Amatr(1) = 0.51 : Amatr(2) = 0.653 : Amatr(3) = 0.55 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.5F
                        Amatr(1) = 0.5 : Amatr(2) = 0.639 : Amatr(3) = 0.54 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.6F
                        Amatr(1) = 0.49 : Amatr(2) = 0.625 : Amatr(3) = 0.53 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.7F
                        Amatr(1) = 0.48 : Amatr(2) = 0.611 : Amatr(3) = 0.52 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.8F
                        Amatr(1) = 0.47 : Amatr(2) = 0.598 : Amatr(3) = 0.51 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 4.9F
                        Amatr(1) = 0.46 : Amatr(2) = 0.584 : Amatr(3) = 0.5 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                    Case Is = 5.0F
                        Amatr(1) = 0.45 : Amatr(2) = 0.57 : Amatr(3) = 0.49 : Amatr(4) = 0 : Amatr(5) = 0 : Amatr(6) = 0
                End Select
                ' The fin-type dispatch is identical to the "2522" group: "T" and "K" use the same
                ' expression and always read columns 4 to 6.
                Select Case TipoAl
                    ' Worked multi-row example: pitch 2.0 with AB = 1 reads 1.043. C41 = 2, NumR =
                    ' 9, X40 = 0.5, VelA = 1 and any X42 give 2 * 3 * 1 * 1.043 = 6.258.
                    Case "A", "C", "G", "P", "S"  ' A ali corte passo doppio ; C ali corte passo normale; G ali corte giri doppi; Paprstr
                        If NumR = 1.0 Then
                            ' Single-row example: pitch 2.0 with AB = 2 reads 1.6, and C40 = 1,
                            ' VelA = 3 and X41 = 2 give 9 * 1.6 = 14.4.
                            pa = C40 * VelA ^ X41 * Amatr(AB)
                        Else
                            pa = C41 * NumR ^ X40 * VelA ^ X42 * Amatr(AB)
                        End If
                    ' The "I" branch repeats the one above, so in this group it returns the same
                    ' value as "A" for every input.
                    Case "I"
                        If NumR = 1.0 Then
                            pa = C40 * VelA ^ X41 * Amatr(AB)
                        Else
                            pa = C41 * NumR ^ X40 * VelA ^ X42 * Amatr(AB)
                        End If
                    ' Worked example at pitch 2.2 with AB = 1: Amatr(4) = 0.95. C40 = 1, NumR = 2,
                    ' X40 = 1, VelA = 2 and X41 = 1 give 2 * 2 * 0.95 = 3.8.
                    Case "T"
                        pa = C40 * NumR ^ X40 * VelA ^ X41 * Amatr(AB + 3)
                    ' With the same inputs, "K" also gives 3.8, since its expression is the same
                    ' as the one for "T".
                    Case "K"
                        pa = C40 * NumR ^ X40 * VelA ^ X41 * Amatr(AB + 3)
                End Select
        End Select
        ' The value is 0 when Geom or TipoAl matched no case. It is also 0 when the selected table
        ' column holds 0 for the given pitch.
        Return pa
    End Function
#End Region


End Class
