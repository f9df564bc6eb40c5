' Looks up the fixed design data for a finned-tube coil from a geometry code, a tube code, a fin
' type and a fin spacing, and returns all of it through ByRef parameters. The work runs in three
' fixed steps. First, the geometry and tube codes select a combined code Geom together with its
' pitches and tube-sheet limits. Second, Geom, Fins and FinSpa select a table of allowed fin
' thicknesses and a minimum thickness, which are used to correct FinThickness. Third, Geom, and
' for some codes the fin type, selects the set of C, CC, X and E coefficients. Option Compare Text
' makes every string match in the file case-insensitive, so "05r" selects the same branch as "05R"
' and fin "k" the same as "K".
Option Compare Text

Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Tables
Imports Spire.Doc.Fields
Imports Spire.Doc.Collections
Imports Spire.Doc.Reporting
Imports System.Windows.Forms.Integration

Partial Public Class obbeVikDLL

	''' <summary>
	''' No output is reset at the start, so any ByRef result that no matched branch assigns keeps
	''' the value the caller passed in. Both later steps switch on Geom, and only the first step
	''' writes Geom, so the three Select Case blocks must stay in this order. If a Geometry/Tube
	''' pair matches no case, the later steps work from the caller's incoming Geom. FinThickness is
	''' both input and output: its incoming value is corrected against the table, not simply
	''' replaced.
	''' </summary>
	Private Sub Caratteristiche(ByVal Geometry As String, ByVal Tube As String, ByRef Geom As String, ByRef PASSOT As Single, ByRef PR As Single, ByRef Hmin As Integer, ByRef Rmax As Integer, ByRef Hmax As Integer, ByRef Lmin As Integer, ByRef Lmax As Integer, ByVal Flg_DIM As Boolean, ByVal Fins As String, ByVal FinSpa As Single, ByRef FinThickness As Single, ByRef C100 As Single, ByRef C20 As Single, ByRef C30 As Single, ByRef C31 As Single, ByRef C40 As Single, ByRef C41 As Single, ByRef C1 As Single, ByRef C60 As Single, ByRef C70 As Single, ByRef C71 As Single, ByRef C80 As Single, ByRef C82 As Single, ByRef C90 As Single, ByRef CC10 As Single, ByRef CC11 As Single, ByRef CC20 As Single, ByRef CC21 As Single, ByRef CC60 As Single, ByRef CC61 As Single, ByRef CC70 As Single, ByRef CC71 As Single, ByRef CC73 As Single, ByRef CC74 As Single, ByRef X21 As Single, ByRef X30 As Single, ByRef X31 As Single, ByRef X32 As Single, ByRef X33 As Single, ByRef X34 As Single, ByRef X35 As Single, ByRef X40 As Single, ByRef X41 As Single, ByRef X42 As Single, ByRef X70 As Single, ByRef C2 As Single, ByRef C3 As Single, ByRef C4 As Single, ByRef E1 As Single, ByRef E2 As Single, ByRef E3 As Single, ByRef E4 As Single)

		'     «     Geom = Geometria tubo
		'     «     PasSot = Passo sotto (-) + Deviazione superiore
		'     «     PR = Passo Rotto
		'     «     Hmin = altezza minima del tube sheet
		'     «     Rmax = larghezza tube sheet MAX

		Dim FT(5) As Single
		' FT, declared just above, holds the allowed thicknesses in slots 1 to 5 in rising order,
		' with 0 marking unused slots. Slot 0 is never assigned and stays 0. M is the minimum
		' thickness for the matched spacing band. M stays 0 when the geometry, fin type or spacing
		' matches no case.
		Dim M As Single
		' URSO records whether the incoming FinThickness exactly equals one of FT(1) to FT(5).
		' Only when it does is the value kept exactly as given.
		Dim URSO As Boolean

		M = 0
		URSO = False

		' First step. Geometry picks the pitch family and Tube the tube variant, and any R or S
		' suffix on Tube is carried into Geom. Within one Geometry, all variants share the same
		' PASSOT, PR and size limits and differ only in Geom. Any other pair falls through and
		' assigns nothing, not even the size limits.
		Select Case Geometry
			Case "17"
				Select Case Tube
					Case "05"
						Geom = "0517"
						PASSOT = 0.02
						' CDec makes the literal a Decimal, which is then narrowed into the Single
						' PR, so PR holds the nearest Single to 17.32.
						PR = CDec(17.32)
						Rmax = 34
						Hmin = 80
						Hmax = 2000
						Lmin = 100
						Lmax = 99999
					Case "05R"
						Geom = "0517R"
						PASSOT = 0.02
						PR = CDec(17.32)
						Rmax = 34
						Hmin = 80
						Hmax = 2000
						Lmin = 100
						Lmax = 99999
				End Select

			' Every tube variant under geometry 22 gets the same pitches and limits: PASSOT 0.025,
			' PR 21.65, Rmax 24, Hmin 100 and Lmin 165.
			Case "22"
				Select Case Tube
					Case "07"
						Geom = "0722"
						PASSOT = 0.025
						PR = CDec(21.65)
						Rmax = 24
						Hmin = 100
						Hmax = 10000
						Lmin = 165
						Lmax = 99999
					Case "07R"
						Geom = "0722R"
						PASSOT = 0.025
						PR = CDec(21.65)
						Rmax = 24
						Hmin = 100
						Hmax = 10000
						Lmin = 165
						Lmax = 99999
					Case "08"
						Geom = "0822"
						PASSOT = 0.025
						PR = CDec(21.65)
						Rmax = 24
						Hmin = 100
						Hmax = 10000
						Lmin = 165
						Lmax = 99999
					Case "08R"
						Geom = "0822R"
						PASSOT = 0.025
						PR = CDec(21.65)
						Rmax = 24
						Hmin = 100
						Hmax = 10000
						Lmin = 165
						Lmax = 99999
					' Tube "10" under geometry "22" produces Geom "2522". The fin and coefficient
					' tables below key on that exact spelling, so the two places must change
					' together.
					Case "10"
						Geom = "2522"
						PASSOT = 0.025
						PR = CDec(21.65)
						Rmax = 24
						Hmin = 100
						Hmax = 10000
						Lmin = 165
						Lmax = 99999
					Case "10R"
						Geom = "2522R"
						PASSOT = 0.025
						PR = CDec(21.65)
						Rmax = 24
						Hmin = 100
						Hmax = 10000
						Lmin = 165
						Lmax = 99999
				End Select

			' Geometries 12 and 25 accept only the 10 and 10R tubes and both use Lmin 190. They
			' differ in PR (12.5 against 25) and Rmax (12 against 24).
			Case "12"
				Select Case Tube
					Case "10"
						Geom = "2512"
						PASSOT = 0.025
						PR = CDec(12.5)
						Rmax = 12
						Hmin = 100
						Hmax = 10000
						Lmin = 190
						Lmax = 99999
					Case "10R"
						Geom = "2512R"
						PASSOT = 0.025
						PR = CDec(12.5)
						Rmax = 12
						Hmin = 100
						Hmax = 10000
						Lmin = 190
						Lmax = 99999
				End Select

			Case "25"
				Select Case Tube
					Case "10"
						Geom = "2525"
						PASSOT = 0.025
						PR = CDec(25)
						Rmax = 24
						Hmin = 100
						Hmax = 10000
						Lmin = 190
						Lmax = 99999
					Case "10R"
						Geom = "2525R"
						PASSOT = 0.025
						PR = CDec(25)
						Rmax = 24
						Hmin = 100
						Hmax = 10000
						Lmin = 190
						Lmax = 99999
				End Select

			' Geometry 26 raises PASSOT to 0.03, Hmin to 120 and Lmin to 200, and uses Hmax 10020
			' instead of 10000.
			Case "26"
				Select Case Tube
					Case "10"
						Geom = "1026"
						PASSOT = 0.03
						PR = CDec(26)
						Rmax = 24
						Hmin = 120
						Hmax = 10020
						Lmin = 200
						Lmax = 99999
					Case "10R"
						Geom = "1026R"
						PASSOT = 0.03
						PR = CDec(26)
						Rmax = 24
						Hmin = 120
						Hmax = 10020
						Lmin = 200
						Lmax = 99999
					Case "12"
						Geom = "1226"
						PASSOT = 0.03
						PR = CDec(26)
						Rmax = 24
						Hmin = 120
						Hmax = 10020
						Lmin = 200
						Lmax = 99999
					Case "12R"
						Geom = "1226R"
						PASSOT = 0.03
						PR = CDec(26)
						Rmax = 24
						Hmin = 120
						Hmax = 10020
						Lmin = 200
						Lmax = 99999
				End Select

			' Geometry 35 is the only family with an S tube variant. "12S" becomes "1235S", which
			' shares the fin tables of 1235 but has its own coefficient case at the end.
			Case "35"
				Select Case Tube
					Case "12"
						Geom = "1235"
						PASSOT = 0.04
						PR = CDec(35)
						Rmax = 24
						Hmin = 140
						Hmax = 10010
						Lmin = 200
						Lmax = 99999
					Case "12R"
						Geom = "1235R"
						PASSOT = 0.04
						PR = CDec(35)
						Rmax = 24
						Hmin = 140
						Hmax = 10010
						Lmin = 200
						Lmax = 99999
					Case "12S"
						Geom = "1235S"
						PASSOT = 0.04
						PR = CDec(35)
						Rmax = 24
						Hmin = 140
						Hmax = 10010
						Lmin = 200
						Lmax = 99999
				End Select
		End Select

		' Second step. Each fin-type branch writes all five FT slots, so a matched fin type fully
		' replaces the table. The nested FinSpa Select then sets M to the entry required for the
		' spacing band. An unmatched Geom or fin letter leaves FT all zero and M at 0.
		Select Case Geom
			Case "0517", "0517R"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.15
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							' The bands are cumulative because the first true Case wins. For
							' example, FinSpa 2.0 gives M 0.1 and 3.0 gives 0.15. Any value above
							' 3.6 matches nothing and leaves M at 0.
							Case Is <= 2.5F
								M = 0.1
							Case Is <= 3.6F
								M = 0.15
						End Select

					' Fin types with an empty Case, such as C and G here, leave FT all zero and M
					' at 0. The thickness step below then keeps a positive FinThickness unchanged
					' and leaves zero as zero.
					Case "C", "G"

					Case "I"
						FT(1) = 0.1
						FT(2) = 0.14
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 2.5F
								M = 0.1
							Case Is <= 3.2F
								M = 0.14
						End Select

					Case "K"
						FT(1) = 0.1
						FT(2) = 0.14
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 2.5F
								M = 0.1
							Case Is <= 3.2F
								M = 0.14
						End Select

					' Fin P on 0517 has a single allowed thickness, 0.11, which is set as the
					' minimum only for FinSpa up to 2.5.
					Case "P"
						FT(1) = 0.11
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 2.5F
								M = 0.11
						End Select

					Case "S"

					Case "T"
						FT(1) = 0.1
						FT(2) = 0.15
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 2.5F
								M = 0.1
							Case Is <= 3.6F
								M = 0.15
						End Select

				End Select

			Case "0722", "0722R"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.18
						FT(5) = 0.0
						' FT has four entries here but only three bands. So 0.18 can be reached by
						' exact match or by rounding down, but it is never the minimum. FinSpa
						' above 5 leaves M at 0.
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							' The Integer literal 5 is widened for the comparison, so this band
							' ends at exactly 5.0.
							Case Is <= 5
								M = 0.15
						End Select

					Case "C"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.5F
								M = 0.12
						End Select

					Case "G"
						FT(1) = 0.12
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.6F
								M = 0.12
						End Select

					Case "I"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.14
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 4.5F
								M = 0.14
						End Select

					Case "K"
						FT(1) = 0.1
						FT(2) = 0.14
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.6F
								M = 0.1
							Case Is <= 4.5F
								M = 0.14
						End Select

					Case "P"
						FT(1) = 0.11
						FT(2) = 0.18
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.11
							Case Is <= 5
								M = 0.18
						End Select

					Case "S"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.5F
								M = 0.12
						End Select

					Case "T"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.18
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

				End Select

			' The 0822 tables are identical to the 0722 tables for every fin type, so a change to
			' one family does not carry over to the other by itself.
			Case "0822", "0822R"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.18
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

					Case "C"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.5F
								M = 0.12
						End Select

					Case "G"
						FT(1) = 0.12
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.6F
								M = 0.12
						End Select

					Case "I"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.14
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 4.5F
								M = 0.14
						End Select

					Case "K"
						FT(1) = 0.1
						FT(2) = 0.14
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.6F
								M = 0.1
							Case Is <= 4.5F
								M = 0.14
						End Select

					Case "P"
						FT(1) = 0.11
						FT(2) = 0.18
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.11
							Case Is <= 5
								M = 0.18
						End Select

					Case "S"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.5F
								M = 0.12
						End Select

					Case "T"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.18
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

				End Select

			Case "2522", "2522R"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.18
						' Only fins A and P on 2522 list 0.3. In both, it is reachable only
						' through the exact-match or round-down path, never as M.
						FT(5) = 0.3
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

					Case "C"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.5F
								M = 0.12
						End Select

					Case "G"
						FT(1) = 0.12
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.6F
								M = 0.12
						End Select

					Case "I"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.14
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 4.5F
								M = 0.14
						End Select

					' Fin K on 2522 uses entries 0.1 and 0.12 with band limits 3.2 and 4.2. On
					' 0722 and 0822 it uses 0.1 and 0.14 with limits 3.6 and 4.5.
					Case "K"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
						End Select

					Case "P"
						FT(1) = 0.11
						FT(2) = 0.18
						FT(3) = 0.3
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.11
							Case Is <= 5
								M = 0.18
						End Select

					Case "S"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.5F
								M = 0.12
						End Select

					Case "T"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.18
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

				End Select

			Case "2512", "2512R"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							' 2512 uses narrow spacing bands: FinSpa 1.8 gives 0.1, 1.9 gives 0.12
							' and 3.0 gives 0.15.
							Case Is <= 1.8F
								M = 0.1
							Case Is <= 2
								M = 0.12
							Case Is <= 3.2F
								M = 0.15
						End Select

					Case "C"
						FT(1) = 0.1
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 1.8F
								M = 0.1
						End Select

					Case "G"

					Case "I"
						FT(1) = 0.14
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 4.2F
								M = 0.14
						End Select

					Case "K"

					Case "P"

					Case "S"

					Case "T"

				End Select

			Case "2525", "2525R"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 4.2F
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

					Case "C"
						FT(1) = 0.1
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
						End Select

					Case "G"

					Case "I"
						FT(1) = 0.14
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 4.5F
								M = 0.14
						End Select

					Case "K"

					Case "P"

					Case "S"
						FT(1) = 0.1
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
						End Select

					Case "T"

				End Select

			Case "1026", "1026R"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							' The 1026 bands use the integer limits 3, 4 and 5. So FinSpa 3.2
							' already falls in the 0.12 band, while on most other geometries 3.2
							' still gives 0.1.
							Case Is <= 3
								M = 0.1
							Case Is <= 4
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

					Case "C"

					Case "G"

					Case "I"
						FT(1) = 0.1
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3
								M = 0.1
						End Select

					Case "K"

					Case "P"
						FT(1) = 0.11
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.11
						End Select

					Case "S"

					Case "T"

				End Select

			Case "1226", "1226R"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 3.8F
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

					Case "C"

					Case "G"

					Case "I"
						FT(1) = 0.1
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
						End Select

					Case "K"

					Case "P"
						FT(1) = 0.11
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.11
						End Select

					Case "S"

					Case "T"

				End Select

			' 1235S is grouped with 1235 and 1235R here and is split off only in the coefficient
			' step.
			Case "1235", "1235R", "1235S"
				Select Case Fins
					Case "A"
						FT(1) = 0.1
						FT(2) = 0.12
						FT(3) = 0.15
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
							Case Is <= 3.8F
								M = 0.12
							Case Is <= 5
								M = 0.15
						End Select

					Case "C"

					Case "G"

					Case "I"
						FT(1) = 0.1
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.1
						End Select

					Case "K"

					Case "P"
						FT(1) = 0.11
						FT(2) = 0.0
						FT(3) = 0.0
						FT(4) = 0.0
						FT(5) = 0.0
						Select Case FinSpa
							Case Is <= 3.2F
								M = 0.11
						End Select

					Case "S"

					Case "T"

				End Select

		End Select

		'Spessore minimo
		If FinThickness = 0 Or FinThickness < M Then
			' Zero or a value below the band minimum is raised to M. For example, 0722 with fin A
			' and FinSpa 4.0 gives M 0.12, so an input of 0.05 becomes 0.12. When M is 0, a zero
			' or negative input ends up as 0.
			FinThickness = M
		Else
			' Otherwise the input is compared with the table entries. Slot 0 is skipped because it
			' is always 0.
			For i = LBound(FT) + 1 To UBound(FT)
				If FinThickness = FT(i) Then
					URSO = True
					Exit For
				End If
			Next
			' Without an exact match, the input is rounded down to the table.
			If URSO = False Then
				' The scan runs from the top slot down and takes the first nonzero entry smaller
				' than the input, which is the largest allowed thickness below it. For example,
				' with FT 0.1, 0.12, 0.15, 0.18, an input of 0.16 becomes 0.15 and 0.3 becomes
				' 0.18. If M is 0 because FinSpa is above every band, an input below FT(1) finds
				' no entry and stays as given.
				For i = UBound(FT) To LBound(FT) Step -1
					If FinThickness > FT(i) And FT(i) <> 0 Then
						FinThickness = FT(i)
						Exit For
					End If
				Next
			End If
		End If

		' Third step. Geom alone picks the coefficient set. For 0517, 2522, 0722 and 0822, fin
		' types K and T then overwrite the whole set. A Geom without a case leaves every
		' coefficient at the caller's value.
		Select Case Geom

			Case "0517", "0517R"
				C100 = 1.0
				C20 = 0.05
				C30 = 42.9
				C31 = 45
				C40 = 1.576
				C41 = 2.4
				C1 = 0.7
				C60 = 310
				C70 = 310
				C71 = 310
				' In every branch, C80 is derived from that branch's C60 by the same factor, so it
				' must be assigned after C60. Here C60 = 310 gives C80 ≈ 16.478.
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.00485
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.75
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.4423
				X32 = 0.42
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 1.009
				X41 = 2.556
				X42 = 1.74
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
				' The K/T override reassigns every output, but only C30, C31, C40, C41, X30 to
				' X33, X35, X40, X41 and X42 differ from the base set. C31, X32 and X42 become 0
				' and X33 becomes -0.025.
				If Fins = "K" Or Fins = "T" Then    'x0517
					C100 = 1
					C20 = 0.05
					C30 = 11.3
					C31 = 0
					C40 = 4
					C41 = 4
					C1 = 0.7
					C60 = 310
					C70 = 310
					C71 = 310
					C80 = 0.05315487571701721 * C60
					C82 = 0.3
					C90 = 0.00485
					CC10 = 1
					CC11 = 1.8
					CC20 = 1
					CC21 = 1.75
					CC60 = 0.5
					CC61 = 0.6
					CC70 = 1
					CC71 = 1.1
					CC73 = 1
					CC74 = 1.1
					X21 = 0.5
					X30 = 0.6
					X31 = 0.65
					X32 = 0
					X33 = -0.025
					X34 = 0
					X35 = 0.23
					X40 = 0.84
					X41 = 1.6
					X42 = 0
					X70 = 0.8
					C2 = 1.2
					C3 = 1
					C4 = 1
					E1 = 0.8
					E2 = 1.25
					E3 = 1
					E4 = 1
				End If
			' 2512 keeps X40 and X42 at 0, has equal C30/C31 and C40/C41, and has no K/T override,
			' so K or T fins get the same coefficients as other fins. C60 = 24 gives C80 ≈ 1.2757.
			Case "2512", "2512R"
				C100 = 1
				C20 = 0.05
				C30 = 53
				C31 = 53
				C40 = 3.4
				C41 = 3.4
				C1 = 0.7
				C60 = 24
				C70 = 24
				C71 = 24
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.0094
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.75
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.52
				X32 = 0
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 0
				X41 = 1.65
				X42 = 0
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
			' The outputs are assigned in a different order than in the other branches. The order
			' has no effect apart from C80 following C60.
			Case "2522", "2522R"
				C1 = 0.7
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
				C20 = 0.05
				C30 = 47
				C31 = 46.5
				C40 = 2.2
				C41 = 2.85
				C60 = 24
				C70 = 24
				C71 = 24
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.0094
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.75
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				C100 = 1
				X21 = 0.5
				X30 = 0
				X31 = 0.32
				X32 = 0.42
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 1.009
				X41 = 1.75
				X42 = 1.85
				X70 = 0.8
				' This override keeps C60 at 24 and C90 at 0.0094 from the base set and uses the
				' same X values as the 0517 override. Only C30, C40 and C41 are specific to it.
				If Fins = "K" Or Fins = "T" Then    'x2522
					C100 = 1
					C20 = 0.05
					C30 = 12
					C31 = 0
					C40 = 6.1
					C41 = 7
					C1 = 0.7
					C60 = 24
					C70 = 24
					C71 = 24
					C80 = 0.05315487571701721 * C60
					C82 = 0.3
					C90 = 0.0094
					CC10 = 1
					CC11 = 1.8
					CC20 = 1
					CC21 = 1.75
					CC60 = 0.5
					CC61 = 0.6
					CC70 = 1
					CC71 = 1.1
					CC73 = 1
					CC74 = 1.1
					X21 = 0.5
					X30 = 0.6
					X31 = 0.65
					X32 = 0
					X33 = -0.025
					X34 = 0
					X35 = 0.23
					X40 = 0.84
					X41 = 1.6
					X42 = 0
					X70 = 0.8
					C2 = 1.2
					C3 = 1
					C4 = 1
					E1 = 0.8
					E2 = 1.25
					E3 = 1
					E4 = 1
				End If
			' 2525 is the only base set with negative X34 and X35, and it has no K/T override.
			Case "2525", "2525R"
				C100 = 1
				C20 = 0.05
				C30 = 42
				C31 = 42.4
				C40 = 1.7618
				C41 = 1.7618
				C1 = 0.7
				C60 = 24
				C70 = 24
				C71 = 24
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.0094
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.75
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.3
				X32 = 0
				X33 = 0
				X34 = -0.165
				X35 = -0.1
				X40 = 0.984
				X41 = 1.74
				X42 = 0
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1

			' 0722 and 0822 share all base X values and differ in C30, C31, C40, C41, C60 and C90.
			' C60 = 77 gives C80 ≈ 4.0929.
			Case "0722", "0722R"
				C100 = 1
				C20 = 0.05
				C30 = 39
				C31 = 39.5
				C40 = 1.85
				C41 = 2.5
				C1 = 0.7
				C60 = 77
				C70 = 77
				C71 = 77
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.007
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.75
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.32
				X32 = 0.42
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 1.009
				X41 = 1.75
				X42 = 1.74
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
				' The K/T override keeps C60 at 77, so C80 is the same as in the base set.
				If Fins = "K" Or Fins = "T" Then    'x0722
					C100 = 1
					C20 = 0.05
					C30 = 10.1
					C31 = 0
					C40 = 4.3
					C41 = 5.7
					C1 = 0.7
					C60 = 77
					C70 = 77
					C71 = 77
					C80 = 0.05315487571701721 * C60
					C82 = 0.3
					C90 = 0.007
					CC10 = 1
					CC11 = 1.8
					CC20 = 1
					CC21 = 1.75
					CC60 = 0.5
					CC61 = 0.6
					CC70 = 1
					CC71 = 1.1
					CC73 = 1
					CC74 = 1.1
					X21 = 0.5
					X30 = 0.6
					X31 = 0.65
					X32 = 0
					X33 = -0.025
					X34 = 0
					X35 = 0.23
					X40 = 0.84
					X41 = 1.6
					X42 = 0
					X70 = 0.8
					C2 = 1.2
					C3 = 1
					C4 = 1
					E1 = 0.8
					E2 = 1.25
					E3 = 1
					E4 = 1
				End If
			' C60 = 46.5 gives C80 ≈ 2.4717, and C90 is 0.008, between the 0722 and 2522 values.
			Case "0822", "0822R"
				C100 = 1
				C20 = 0.05
				C30 = 41
				C31 = 42
				C40 = 1.95
				C41 = 2.6
				C1 = 0.7
				C60 = 46.5
				C70 = 46.5
				C71 = 46.5
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.008
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.75
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.32
				X32 = 0.42
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 1.009
				X41 = 1.75
				X42 = 1.74
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
				If Fins = "K" Or Fins = "T" Then    'x0822
					C100 = 1
					C20 = 0.05
					C30 = 10.7
					C31 = 0
					C40 = 4.7
					C41 = 6.1
					C1 = 0.7
					C60 = 46.5
					C70 = 46.5
					C71 = 46.5
					C80 = 0.05315487571701721 * C60
					C82 = 0.3
					C90 = 0.008
					CC10 = 1
					CC11 = 1.8
					CC20 = 1
					CC21 = 1.75
					CC60 = 0.5
					CC61 = 0.6
					CC70 = 1
					CC71 = 1.1
					CC73 = 1
					CC74 = 1.1
					X21 = 0.5
					X30 = 0.6
					X31 = 0.65
					X32 = 0
					X33 = -0.025
					X34 = 0
					X35 = 0.23
					X40 = 0.84
					X41 = 1.6
					X42 = 0
					X70 = 0.8
					C2 = 1.2
					C3 = 1
					C4 = 1
					E1 = 0.8
					E2 = 1.25
					E3 = 1
					E4 = 1
				End If
			' 1026 has no K/T override and, unlike 1226, keeps CC21 at 1.75.
			Case "1026", "1026R"
				C100 = 1
				C20 = 0.05
				C30 = 44
				C31 = 33
				C40 = 2.2
				C41 = 2.6
				C1 = 0.7
				C60 = 24
				C70 = 24
				C71 = 24
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.0094
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.75
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.29
				X32 = 0.46
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 1.009
				X41 = 1.7
				X42 = 1.8
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
			' 1226 and both 1235 cases use CC21 1.7 instead of 1.75, and C60 = 10.85, which gives
			' C80 ≈ 0.5767.
			Case "1226", "1226R"
				C100 = 1
				C20 = 0.05
				C30 = 46
				C31 = 38
				C40 = 2.4
				C41 = 3.2
				C1 = 0.7
				C60 = 10.85
				C70 = 10.85
				C71 = 10.85
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.012
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.7
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.3
				X32 = 0.5
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 1.009
				X41 = 1.75
				X42 = 1.9
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
			' 1235 and 1235R differ from 1226 in C31, C40, C41, X32 and X42.
			Case "1235", "1235R"
				C100 = 1
				C20 = 0.05
				C30 = 46
				C31 = 28
				C40 = 1.18
				C41 = 2.9
				C1 = 0.7
				C60 = 10.85
				C70 = 10.85
				C71 = 10.85
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.012
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.7
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.3
				X32 = 0.43
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 1.009
				X41 = 1.75
				X42 = 1.84
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
			' 1235S repeats the 1235 set except that X41 is 1.7 instead of 1.75. Edits to the 1235
			' coefficients must be repeated here.
			Case "1235S"
				C100 = 1
				C20 = 0.05
				C30 = 46
				C31 = 28
				C40 = 1.18
				C41 = 2.9
				C1 = 0.7
				C60 = 10.85
				C70 = 10.85
				C71 = 10.85
				C80 = 0.05315487571701721 * C60
				C82 = 0.3
				C90 = 0.012
				CC10 = 1
				CC11 = 1.8
				CC20 = 1
				CC21 = 1.7
				CC60 = 0.5
				CC61 = 0.6
				CC70 = 1
				CC71 = 1.1
				CC73 = 1
				CC74 = 1.1
				X21 = 0.5
				X30 = 0
				X31 = 0.3
				X32 = 0.43
				X33 = 0
				X34 = 0
				X35 = 0
				X40 = 1.009
				X41 = 1.7
				X42 = 1.84
				X70 = 0.8
				C2 = 1.2
				C3 = 1
				C4 = 1
				E1 = 0.8
				E2 = 1.25
				E3 = 1
				E4 = 1
		End Select

	End Sub

End Class
