' Two private functions turn a refrigerant name and a temperature t into one liquid-phase property
' value each, by evaluating a polynomial in t chosen per refrigerant. RConLiq divides its
' polynomial by 1000 before returning, while RVisLiq returns the raw polynomial, so their results
' sit on different scales. Option Compare Text makes the Select Case name matching
' case-insensitive, so "r134a" selects the "R134a" branch. Neither function keeps state; each call
' depends only on its two arguments. A name that matches no case makes either function return 0
' without raising an error.
Option Compare Text

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Each branch evaluates a polynomial of degree 3 to 6 in t. VB's ^ works in Double, so each
    ''' term is computed as Double and the sum is stored as Single when assigned to the function
    ''' name. The final division reads that stored value, so every branch has to assign RConLiq for
    ''' the scaling to apply. Being Private, it can only be called from members of obbeVikDLL.
    ''' </summary>
    Private Function RConLiq(t As Single, Refri As String) As Single

        ' If no Case matches, RConLiq keeps its default value 0, and 0 / 1000 is still 0. A caller
        ' cannot tell this apart from a real computed zero.
        Select Case Refri
            ' The name is matched as written, without an "R" prefix, so "R1234yf" matches no case
            ' here and returns 0.
            Case "1234yf"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C754127&Units=SI&Mask=4#Thermo-Phase/	
                RConLiq = 0.00000000004 * t ^ 6 - 0.000000003 * t ^ 5 - 0.0000001 * t ^ 4 + 0.00001 * t ^ 3 + 0.0006 * t ^ 2 - 0.3346 * t + 71.435

            Case "1234ze"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C29118245&Units=SI&Mask=4#Thermo-Phase
                RConLiq = 0.000000000007556281179599880 * t ^ 6 - 0.000000000872665571277965 * t ^ 5 + 0.0000000357336106273342 * t ^ 4 + 0.00000135670873352405 * t ^ 3 + 0.000502241382709169 * t ^ 2 - 0.335496964341502 * t + 86.1106739237274

            ' Because ^ binds tighter than *, 10 ^ -12 is evaluated first, and the term becomes
            ' coefficient × 1E-12 × t^6. The same pattern appears in the R290 branch.
            Case "R134a"
                'https://webbook.nist.gov/cgi/cbook.cgi?Name=134a&Units=SI
                RConLiq = 1.27906658683625 * 10 ^ -12 * t ^ 6 - 2.89604630628959 * 10 ^ -10 * t ^ 5 + 7.31104356655236 * 10 ^ -9 * t ^ 4 - 0.00000341431978040345 * t ^ 3 + 0.00041359235285214 * t ^ 2 - 0.443378167985086 * t + 92.0133480233836

            Case "R152a"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=75-37-6&Units=SI&Mask=4#Thermo-Phase
                RConLiq = 0.0000000000008 * t ^ 6 + 0.00000000006 * t ^ 5 - 0.00000001 * t ^ 4 - 0.000004 * t ^ 3 + 0.0007 * t ^ 2 - 0.4512 * t + 108.92

            Case "R22"
                'https://webbook.nist.gov/cgi/cbook.cgi?Name=R22&Units=SI

                RConLiq = -0.000000000000757798802843929 * t ^ 6 - 0.000000000211510001702753 * t ^ 5 + 0.00000000103783528056458 * t ^ 4 - 0.00000344997563555718 * t ^ 3 + 0.0000604860787889397 * t ^ 2 - 0.44982565713042 * t + 94.7428614755407

            Case "R290"
                'https://webbook.nist.gov/cgi/cbook.cgi?Name=R290&Units=SI
                RConLiq = 5.36767135410974 * 10 ^ -13 * t ^ 6 - 3.21021439105672 * 10 ^ -10 * t ^ 5 - 2.21839204095544 * 10 ^ -9 * t ^ 4 + 0.000000476301329296156 * t ^ 3 + 0.00095061822335582 * t ^ 2 - 0.514100823987445 * t + 105.972408928696
            Case "R32"

                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C75105&Units=SI&Mask=4#Thermo-Phase
                RConLiq = 0.000000000390923386600312 * t ^ 6 - 0.0000000647938356570318 * t ^ 5 + 0.00000370224209587248 * t ^ 4 - 0.0000897451595868654 * t ^ 3 + 0.00140664500594306 * t ^ 2 - 0.789952710435386 * t + 145.237287649222
            ' The terms are written in ascending powers of t, unlike most branches, but the order
            ' does not change the sum.
            Case "R404A"
                'https://coolprop.org/fluid_properties/fluids/R404A.html
                RConLiq = 100.164 - 0.508089 * t + 0.0000388346 * t ^ 2 + 0.00000971885 * t ^ 3 + 0.0000000379641 * t ^ 4 - 0.00000000170467 * t ^ 5 - 0.0000000000127852 * t ^ 6

            Case "R407C"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C0026&Units=SI&Mask=4#ref-28
                RConLiq = 0.0000000000423918281803757 * t ^ 6 - 0.00000000665620083010010 * t ^ 5 + 0.000000359976442363804 * t ^ 4 - 0.0000101924511405591 * t ^ 3 + 0.000565672615962906 * t ^ 2 - 0.498563077594664 * t + 96.2537025309517

            ' This is the only cubic fit. Worked example at t = 10: 100.1 − 4.71 + 0.0686 − 0.0129
            ' = 95.4457, and after the division by 1000 below the function returns about
            ' 0.0954457.
            Case "R410A"
                RConLiq = 100.1 - 0.471 * t + 0.000686 * t ^ 2 - 0.0000129 * t ^ 3
            Case "R448A"
                'https://coolprop.org/fluid_properties/fluids/R448A.html
                'https://webbook.nist.gov/cgi/cbook.cgi?Name=R448a&Units=SI
                RConLiq = 0.000000000125250752164131 * t ^ 6 - 0.0000000200641589495773 * t ^ 5 + 0.00000113240336377282 * t ^ 4 - 0.0000273968627920478 * t ^ 3 + 0.000779814180762467 * t ^ 2 - 0.490572713524207 * t + 93.1181113775311
            Case "R449A"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C1632306&Mask=0#Thermo-Phase

                RConLiq = 0.000000000132003429508439 * t ^ 6 - 0.0000000212994740848103 * t ^ 5 + 0.00000120586923706296 * t ^ 4 - 0.0000293273974217766 * t ^ 3 + 0.000765938561363574 * t ^ 2 - 0.482582395766777 * t + 91.7507892962328
            ' The doubled "+ +" is a unary plus on 0.0004, so that term is simply added.
            Case "R450A"
                'https://www.arpnjournals.org/jeas/research_papers/rp_2017/jeas_1217_6695.pdf
                RConLiq = (0.0000000009 * t ^ 4 - 0.0000008 * t ^ 3 + +0.0004 * t ^ 2 - 0.3997 * t + 86.261)
            Case "R452B"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C0032&Units=SI&Mask=4#ref-282
                RConLiq = 0.000000000587491138540095 * t ^ 6 - 0.0000000960453324640364 * t ^ 5 + 0.00000553464268856344 * t ^ 4 - 0.000133555274115394 * t ^ 3 + 0.00173348739595132 * t ^ 2 - 0.64743980757616 * t + 119.302078694462
            Case "R454B"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C3486469&Units=SI&Mask=4#Thermo-Phase
                RConLiq = 0.00000000044492949051659 * t ^ 6 - 0.0000000725357107911253 * t ^ 5 + 0.00000413984010716019 * t ^ 4 - 0.0000990717458742257 * t ^ 3 + 0.00147420914781691 * t ^ 2 - 0.657929254630521 * t + 121.45493561006
            Case "R454C"
                'https://www.koreascience.or.kr/article/JAKO202215750850538.pdf
                RConLiq = (0.000000001 * t ^ 4 + 0.000002 * t ^ 3 + 0.0005 * t ^ 2 - 0.4421 * t + 86.2)
            ' These coefficients are identical to the R404A branch, so "R507" and "R404A" give the
            ' same result for any t.
            Case "R507"
                'https://coolprop.org/fluid_properties/fluids/R507A.html
                RConLiq = 100.164 - 0.508089 * t + 0.0000388346 * t ^ 2 + 0.00000971885 * t ^ 3 + 0.0000000379641 * t ^ 4 - 0.00000000170467 * t ^ 5 - 0.0000000000127852 * t ^ 6
            Case "R513A"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C1629086
                RConLiq = 0.00000000000339361418866925 * t ^ 6 - 0.000000000948534505073249 * t ^ 5 + 0.0000000581333395972643 * t ^ 4 - 0.00000278246981128660 * t ^ 3 + 0.000422377836835448 * t ^ 2 - 0.377501558475344 * t + 79.2285111379043
            ' This is a quartic fit with a negative leading coefficient, so at large |t| the t^4
            ' term pulls the value down.
            Case "R515B"
                'https://www.ewa.at/en/technik/product/refrigerants/refrigerant_data/r-515b.html
                RConLiq = -0.000000004 * t ^ 4 + 0.0000006 * t ^ 3 + 0.0004 * t ^ 2 - 0.3591 * t + 81.76
            ' This is a quartic fit; the doubled parentheses do not change the evaluation.
            Case "R744"
                'https://coolprop.org/fluid_properties/fluids/CO2.html
                RConLiq = ((0.000020 * t ^ 4 - 0.000600 * t ^ 3 + 0.0014 * t ^ 2 - 1.1993 * t + 110.38))

        End Select

        ' The division applies to every matched branch after the Select. Example: "1234yf" at t =
        ' 0 leaves only the constant 71.435, which becomes 0.071435.
        RConLiq = RConLiq / 1000

    End Function

    ''' <summary>
    ''' This works like RConLiq, one polynomial per refrigerant name, but there is no final scaling,
    ''' so results stay in the polynomial's own range. Example: "1234yf" at t = 10 gives 208.4 −
    ''' 25.552 + 1.91 − 0.2 + 0.02 − 0.0009 − 0.000003 ≈ 184.577097.
    ''' </summary>
    Private Function RVisLiq(t As Single, Refri As String) As Single
        ' Unmatched names fall through every Case, so RVisLiq returns its default value 0.
        Select Case Refri
            Case "1234yf"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C754127&Units=SI&Mask=4#Thermo-Phase
                RVisLiq = -0.000000000003 * t ^ 6 - 0.000000009 * t ^ 5 + 0.000002 * t ^ 4 - 0.0002 * t ^ 3 + 0.0191 * t ^ 2 - 2.5552 * t + 208.4
            Case "1234ze"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C29118245&Units=SI&Mask=4#Thermo-Phase
                RVisLiq = 0.0000000000160267509152746 * t ^ 6 - 0.00000000767050513371572 * t ^ 5 + 0.00000149322018975212 * t ^ 4 - 0.000215637966726464 * t ^ 3 + 0.0258137246081997 * t ^ 2 - 3.31366397234989 * t + 268.946255801024
            ' At t = 0 every term vanishes except the constant, so the result is 266.527285937677
            ' rounded to Single precision.
            Case "R134a"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C811972&Units=SI&Mask=4#Thermo-Phase
                RVisLiq = 0.00000000000649731094295152 * t ^ 6 - 0.00000000674974210012737 * t ^ 5 + 0.00000149835125600171 * t ^ 4 - 0.000224401017447351 * t ^ 3 + 0.0265989946445225 * t ^ 2 - 3.41118186049311 * t + 266.527285937677
            Case "R152a"

                'https://webbook.nist.gov/cgi/cbook.cgi?ID=75-37-6&Units=SI&Mask=4#Thermo-Phase
                RVisLiq = 0.0000000002 * t ^ 6 - 0.00000002 * t ^ 5 - 0.0000008 * t ^ 4 - 0.00002 * t ^ 3 + 0.0251 * t ^ 2 - 2.8651 * t + 217.05

            Case "R22"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C75456&Units=SI&Mask=4#Thermo-Phase
                RVisLiq = -0.0000000000258172625259095 * t ^ 6 + 0.000000000833177928644603 * t ^ 5 + 0.000000418916817623514 * t ^ 4 - 0.000100896644007074 * t ^ 3 + 0.0139862833677191 * t ^ 2 - 2.35694111452438 * t + 215.979251708979
            Case "R290"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C0074986&Units=SI&Mask=4#Thermo-Phase
                RVisLiq = -0.0000000000155407339892281 * t ^ 6 + 0.00000000126150401358090 * t ^ 5 + 0.0000000823482832966737 * t ^ 4 - 0.0000446311540597083 * t ^ 3 + 0.00719250643062485 * t ^ 2 - 1.29183834509933 * t + 125.589179968197

            Case "R32"
                'https://webbook.nist.gov/cgi/cbook.cgi?Name=R32&Units=SI
                RVisLiq = -0.000000000314355742674717 * t ^ 6 + 0.0000000451932733277425 * t ^ 5 - 0.00000231564854192456 * t ^ 4 - 0.0000112158507446063 * t ^ 3 + 0.00929797353146043 * t ^ 2 - 1.67723577820177 * t + 150.498194675408
            ' The terms are written in ascending powers of t; the same coefficients are reused in
            ' the R507 branch.
            Case "R404A"
                'https://coolprop.org/fluid_properties/fluids/R404A.html
                RVisLiq = 235.342 - 1.68503 * t + 0.0136308 * t ^ 2 - 0.0000661758 * t ^ 3 - 0.000000066557 * t ^ 4 - 0.0000000102501 * t ^ 5 + 0.0000000000255572 * t ^ 6
            Case "R407C"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C0026&Units=SI&Mask=4#ref-28

                RVisLiq = -0.000000000125903290511572 * t ^ 6 + 0.0000000149494997200934 * t ^ 5 - 0.000000196659731586737 * t ^ 4 - 0.000119537694821387 * t ^ 3 + 0.01782577702949 * t ^ 2 - 2.63415297755129 * t + 210.738878463184
            ' Nothing in the code clamps t to the range named in the comment above, so
            ' temperatures outside it are extrapolated by the sixth-degree fit.
            Case "R410A"
                'Valid -20-80 C
                'https://www.researchgate.net/publication/349806808_Refrigerant_R-410A_Follow-Up_for_Performance_Investigation_of_Heat_Transfer_in_HVAC_System
                RVisLiq = (-0.00000000283607551178855 * t ^ 6 + 0.000000449174858681157 * t ^ 5 - 0.0000254890290470988 * t ^ 4 + 0.000524744222375862 * t ^ 3 + 0.00703213257980523 * t ^ 2 - 1.99487827998142 * t + 161.602822523199)
            Case "R448A"
                'https://coolprop.org/fluid_properties/fluids/R448A.html
                RVisLiq = -0.000000000191025975240843 * t ^ 6 + 0.0000000243307051463437 * t ^ 5 - 0.000000790445994248272 * t ^ 4 - 0.0000899970310018329 * t ^ 3 + 0.0152628322731333 * t ^ 2 - 2.34643960846255 * t + 189.700424690676
            Case "R449A"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C1632306&Mask=0#Thermo-Phase
                RVisLiq = -0.000000000201890224848576 * t ^ 6 + 0.0000000257731985389009 * t ^ 5 - 0.000000853094478973172 * t ^ 4 - 0.0000904372099838610 * t ^ 3 + 0.0154421927542101 * t ^ 2 - 2.35982438491004 * t + 190.20139864128
            ' At t = 0 this returns the constant 260.46.
            Case "R450A"
                'https://www.arpnjournals.org/jeas/research_papers/rp_2017/jeas_1217_6695.pdf
                RVisLiq = (0.0000000006 * t ^ 6 - 0.00000005 * t ^ 5 - 0.000003 * t ^ 4 + 0.00002 * t ^ 3 + 0.0364 * t ^ 2 - 3.6466 * t + 260.46)
            Case "R452B"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C0032&Units=SI&Mask=4#ref-282
                RVisLiq = -0.000000000426724554322045 * t ^ 6 + 0.0000000620984427737742 * t ^ 5 - 0.00000319288472377006 * t ^ 4 + 0.000000645169044986914 * t ^ 3 + 0.00999324519686355 * t ^ 2 - 1.77719570771907 * t + 153.844538354859
            Case "R454B"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C3486469&Units=SI&Mask=4#Thermo-Phase
                RVisLiq = -0.000000000325059771793589 * t ^ 6 + 0.0000000463175294634947 * t ^ 5 - 0.00000231289893616067 * t ^ 4 - 0.0000186957850799942 * t ^ 3 + 0.0100687435478422 * t ^ 2 - 1.76013397399018 * t + 153.347734222708
            Case "R454C"
                'https://www.koreascience.or.kr/article/JAKO202215750850538.pdf
                RVisLiq = (-0.0000000003 * t ^ 6 + 0.000000008 * t ^ 5 + 0.000002 * t ^ 4 - 0.0001 * t ^ 3 + 0.0082 * t ^ 2 - 1.9882 * t + 175.16)
            ' This is the same polynomial as the R404A branch, so both names return the same value
            ' for any t.
            Case "R507"
                'https://coolprop.org/fluid_properties/fluids/R507A.html
                RVisLiq = 235.342 - 1.68503 * t + 0.0136308 * t ^ 2 - 0.0000661758 * t ^ 3 - 0.000000066557 * t ^ 4 - 0.0000000102501 * t ^ 5 + 0.0000000000255572 * t ^ 6
            Case "R513A"
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C1629086
                RVisLiq = -0.0000000000164585224987019 * t ^ 6 - 0.00000000262490202071293 * t ^ 5 + 0.00000104795998307050 * t ^ 4 - 0.000177441871562104 * t ^ 3 + 0.021502409064236 * t ^ 2 - 2.84517259447314 * t + 227.282252247786
            ' The "+ -0.00001" term is added as a negative value, which is the same as subtracting
            ' 0.00001 × t^3.
            Case "R515B"
                'https://www.ewa.at/en/technik/product/refrigerants/refrigerant_data/r-515b.html
                RVisLiq = (0.0000000005 * t ^ 6 - 0.00000005 * t ^ 5 - 0.000002 * t ^ 4 + -0.00001 * t ^ 3 + 0.0341 * t ^ 2 - 3.6411 * t + 268.76)
            Case "R744"
                'Coolprop viscosity
                'https://webbook.nist.gov/cgi/cbook.cgi?ID=C3486469&Units=SI&Mask=4#Thermo-Phase
                RVisLiq = -0.000000000201890224848576 * t ^ 6 + 0.0000000257731985389009 * t ^ 5 - 0.000000853094478973172 * t ^ 4 - 0.0000904372099838610 * t ^ 3 + 0.0154421927542101 * t ^ 2 - 2.35982438491004 * t + 190.20139864128
        End Select

    End Function

End Class
