Imports Spire.Doc

Partial Public Class obbeVikDLL

#Region "Algoritmo Coriolis v2 ObbeVik"

    ''' <summary>
    ''' Fills every coefficient array. Until this runs, all of them are Nothing and any index throws
    ''' NullReferenceException. Each ReDim drops Preserve, so a second call allocates fresh arrays
    ''' and refills them with the same constants. Each value is a Double literal boxed into an
    ''' Object slot, so reading one back gives Object and arithmetic on it needs CDbl or late
    ''' binding.
    ''' </summary>
    Private Sub Coefficienti()
        ' ReDim binds acoef2den to a brand-new array, so a variable that kept a reference from an
        ' earlier call still holds the old array and compares unequal by reference, even though
        ' the numbers match. While this routine runs, each array is already non-Nothing after its
        ' ReDim, but the slots not yet assigned still hold Nothing.
        ReDim acoef2den(20)
        ' acoef2den is the only a-array whose bound matches its last filled index. ReDim 20 gives
        ' 21 slots and all of 0 to 20 are set, so UBound can serve as the loop end here but not
        ' for the other a-arrays.
        acoef2den(0) = -0.942342
        ' Slot 0 has no b partner because the b-arrays start at 1. At -0.942342 it is several
        ' times larger in magnitude than any other order 2 den value. The others fall from
        ' 0.141279 at index 1 into the 1e-3 range near the end, so a slipped exponent in this
        ' table stands out.
        acoef2den(1) = 0.141279
        acoef2den(2) = 0.0925126
        acoef2den(3) = 0.060407
        acoef2den(4) = 0.0538871
        acoef2den(5) = 0.0265611
        acoef2den(6) = 0.0121115
        acoef2den(7) = 0.00214619
        acoef2den(8) = -0.00394891
        acoef2den(9) = -0.00531422
        acoef2den(10) = -0.00828741
        acoef2den(11) = -0.00634473
        acoef2den(12) = -0.00348051
        ' Index 13 of each den, cal and cond a-array holds a value about fifteen or more orders of
        ' magnitude below its neighbours, here 4.9106E-17 against entries near 1e-2. Added to
        ' numbers of that size, it changes nothing at Double precision.
        acoef2den(13) = 4.9106E-17
        acoef2den(14) = 0.00399874
        acoef2den(15) = 0.00670139
        acoef2den(16) = 0.00748464
        acoef2den(17) = 0.00745619
        acoef2den(18) = 0.00487896
        acoef2den(19) = 0.00212428
        ' acoef2den(20) is the last slot ReDim 20 allows. Writing acoef2den(21) here would throw
        ' IndexOutOfRangeException, so adding a term to any table in this routine means raising
        ' its ReDim bound as well.
        acoef2den(20) = -0.000564218
        ' Index 0 of every b-array is never assigned and stays Nothing. The series terms pair a(n)
        ' with b(n) for n from 1. A loop that runs both arrays from 0 reads Nothing on the b side,
        ' which CDbl turns into 0.
        ReDim bcoef2den(20)
        ' For every property and order, UBound of the b-array equals the number of pairs N, and
        ' the matching a-array holds real values at 0 through N. For example, with order 3 den,
        ' UBound(bcoef3den) is 20 but UBound(acoef3den) is 21. A loop from 1 to UBound(acoef3den)
        ' reads Nothing as 0 on the a side at 21, then throws IndexOutOfRangeException at
        ' bcoef3den(21). Taking the bound from the b-array avoids both.
        bcoef2den(1) = 0.150015
        bcoef2den(2) = 0.013369
        bcoef2den(3) = -0.00700834
        bcoef2den(4) = -0.0194553
        bcoef2den(5) = -0.0321174
        bcoef2den(6) = -0.0240567
        bcoef2den(7) = -0.0097198
        bcoef2den(8) = -0.00362295
        bcoef2den(9) = -0.00220928
        bcoef2den(10) = 0.00229715
        bcoef2den(11) = 0.00604847
        bcoef2den(12) = 0.00745913
        bcoef2den(13) = 0.00818038
        bcoef2den(14) = 0.00701094
        bcoef2den(15) = 0.00372808
        bcoef2den(16) = 0.000404551
        bcoef2den(17) = -0.00277343
        bcoef2den(18) = -0.00567204
        bcoef2den(19) = -0.00611732
        ' With bcoef2den(20) the order 2 den pairs end. Both order 2 den arrays have UBound 20, so
        ' this is the one pair where either array's UBound serves as a loop end for both.
        bcoef2den(20) = -0.00454646
        ' acoef3den is sized with ReDim 21, which gives 22 slots, but only 0 to 20 are filled, so
        ' acoef3den(21) stays Nothing. The same holds for every a-array below that is ReDimmed to
        ' 21. UBound is therefore one past the last real term, and the matching b-array ends at
        ' 20.
        ReDim acoef3den(21)
        ' Outside the near-zero slot 13, order 3 den values lie between about 5e-6 and 7.5e-4,
        ' roughly two orders below the order 2 den set. An entry far outside that band is easy to
        ' spot.
        acoef3den(0) = -0.00295919
        acoef3den(1) = -0.000582998
        acoef3den(2) = -0.000675506
        acoef3den(3) = -0.000364298
        acoef3den(4) = -0.000263956
        acoef3den(5) = -0.000165594
        acoef3den(6) = -3.74388E-05
        acoef3den(7) = -8.86874E-06
        acoef3den(8) = -2.51463E-05
        acoef3den(9) = -8.08985E-06
        acoef3den(10) = 5.09494E-06
        acoef3den(11) = 3.62382E-06
        acoef3den(12) = 8.26657E-06
        acoef3den(13) = 7.00561E-20
        acoef3den(14) = -1.20224E-05
        acoef3den(15) = -2.59668E-05
        acoef3den(16) = -2.76049E-05
        acoef3den(17) = -2.69596E-05
        acoef3den(18) = -2.05874E-05
        acoef3den(19) = -6.26323E-06
        ' acoef3den(20) is the last assignment. Slot 21 stays Nothing after the routine returns,
        ' and CDbl turns it into 0, so reading it adds nothing instead of failing.
        acoef3den(20) = 1.19665E-06
        ReDim bcoef3den(20)
        ' ReDim 20 matches the 20 pairs exactly, with slot 0 left unset as in the other b-arrays.
        bcoef3den(1) = -0.000746226
        bcoef3den(2) = 4.73454E-05
        bcoef3den(3) = 0.000185361
        bcoef3den(4) = 0.00011814
        bcoef3den(5) = 0.000237979
        bcoef3den(6) = 0.000140665
        bcoef3den(7) = -2.77312E-05
        bcoef3den(8) = -4.83306E-05
        bcoef3den(9) = -6.63054E-06
        bcoef3den(10) = -2.12822E-05
        bcoef3den(11) = -1.94803E-05
        bcoef3den(12) = -1.82825E-05
        bcoef3den(13) = -2.25799E-05
        bcoef3den(14) = -2.10466E-05
        bcoef3den(15) = -8.79268E-06
        bcoef3den(16) = 4.71986E-06
        bcoef3den(17) = 1.12229E-05
        bcoef3den(18) = 2.71784E-05
        bcoef3den(19) = 2.4291E-05
        bcoef3den(20) = 5.86572E-06
        ' The order 4 density arrays are longer than the rest. ReDim 31 gives 32 slots, with 0 to
        ' 30 filled and slot 31 Nothing. bcoef4den fills 1 to 30, so 31 a-terms pair with 30
        ' b-terms here against 21 and 20 for orders 2 and 3.
        ReDim acoef4den(31)
        ' Apart from the near-zero slots, order 4 den values run from about 1e-8 to 1.5e-6, far
        ' smaller than orders 2 and 3.
        acoef4den(0) = -7.4838E-07
        acoef4den(1) = -1.11021E-08
        acoef4den(2) = 1.44638E-06
        acoef4den(3) = 5.86514E-07
        acoef4den(4) = 3.11581E-07
        acoef4den(5) = 3.66644E-07
        acoef4den(6) = -1.894E-08
        acoef4den(7) = 6.45335E-08
        acoef4den(8) = 3.09647E-07
        acoef4den(9) = 2.46961E-07
        acoef4den(10) = 2.12239E-07
        acoef4den(11) = 1.57063E-07
        acoef4den(12) = 5.17601E-08
        acoef4den(13) = 3.25782E-23
        acoef4den(14) = -3.81411E-08
        acoef4den(15) = -3.30381E-08
        acoef4den(16) = -4.16666E-08
        acoef4den(17) = -3.47173E-08
        acoef4den(18) = -4.58407E-09
        acoef4den(19) = -1.25369E-08
        acoef4den(20) = 1.75153E-08
        ' Indices 21 to 30 exist in no other a-array. A fixed bound taken from any other property
        ' or order therefore stops ten terms short here.
        acoef4den(21) = 6.90901E-08
        acoef4den(22) = 7.23605E-08
        acoef4den(23) = 7.02631E-08
        acoef4den(24) = 5.59439E-08
        acoef4den(25) = 2.38688E-08
        ' acoef4den is the only a-array with a second near-zero slot: 1.62891E-23 at index 26,
        ' next to the one at 13.
        acoef4den(26) = 1.62891E-23
        acoef4den(27) = -2.04941E-08
        acoef4den(28) = -2.63427E-08
        acoef4den(29) = -3.16432E-08
        acoef4den(30) = -2.78354E-08
        ReDim bcoef4den(30)
        ' bcoef4den fills 1 through 30, giving 30 pairs, plus the unpaired acoef4den(0).
        bcoef4den(1) = 2.99114E-07
        bcoef4den(2) = -8.92773E-07
        bcoef4den(3) = -1.10597E-06
        bcoef4den(4) = -3.68017E-07
        bcoef4den(5) = -7.37305E-07
        bcoef4den(6) = -1.24098E-07
        bcoef4den(7) = 4.09452E-07
        bcoef4den(8) = 4.75867E-07
        bcoef4den(9) = 1.43013E-07
        bcoef4den(10) = 8.01761E-08
        bcoef4den(11) = -4.58957E-08
        bcoef4den(12) = -1.00845E-07
        bcoef4den(13) = -9.50437E-08
        bcoef4den(14) = -7.10379E-08
        bcoef4den(15) = -5.64247E-08
        bcoef4den(16) = -4.64446E-08
        bcoef4den(17) = -6.66005E-10
        bcoef4den(18) = -1.97832E-08
        bcoef4den(19) = 3.08258E-08
        bcoef4den(20) = 8.9147E-08
        bcoef4den(21) = 9.63228E-08
        bcoef4den(22) = 3.57022E-08
        bcoef4den(23) = 1.14962E-08
        bcoef4den(24) = -2.54824E-08
        bcoef4den(25) = -4.59907E-08
        bcoef4den(26) = -4.75218E-08
        bcoef4den(27) = -3.8609E-08
        bcoef4den(28) = -2.78317E-08
        bcoef4den(29) = -1.64399E-08
        ' bcoef4den(30) is the final value; its UBound of 30 is the largest of any b-array.
        bcoef4den(30) = 6.1148E-09
        ReDim acoef2cal(21)
        ' acoef2cal(0) at 8.01816 is the largest magnitude anywhere in this routine. The order 2
        ' cal values are larger overall than the order 2 den ones; for example, index 1 is -3.1174
        ' here against 0.141279 there.
        acoef2cal(0) = 8.01816
        acoef2cal(1) = -3.1174
        acoef2cal(2) = -0.447823
        acoef2cal(3) = -0.814484
        acoef2cal(4) = -0.939612
        acoef2cal(5) = -0.472151
        acoef2cal(6) = -0.0977977
        acoef2cal(7) = 0.0452732
        acoef2cal(8) = 0.0640436
        acoef2cal(9) = 0.0912238
        acoef2cal(10) = 0.164761
        acoef2cal(11) = 0.148305
        acoef2cal(12) = 0.0557449
        acoef2cal(13) = -4.62878E-17
        acoef2cal(14) = -0.0727657
        acoef2cal(15) = -0.0956779
        acoef2cal(16) = -0.121628
        acoef2cal(17) = -0.129608
        acoef2cal(18) = -0.0855133
        acoef2cal(19) = -0.0256505
        acoef2cal(20) = 0.0198937
        ' Like the other b-arrays, bcoef2cal leaves slot 0 Nothing and fills 1 through 20 to pair
        ' with acoef2cal(1 to 20).
        ReDim bcoef2cal(20)
        bcoef2cal(1) = -1.04115
        bcoef2cal(2) = -0.859451
        bcoef2cal(3) = -0.159076
        bcoef2cal(4) = 0.0426573
        bcoef2cal(5) = 0.334552
        bcoef2cal(6) = 0.358026
        bcoef2cal(7) = 0.212154
        bcoef2cal(8) = 0.149789
        bcoef2cal(9) = 0.0965602
        bcoef2cal(10) = -0.0145894
        bcoef2cal(11) = -0.0841747
        bcoef2cal(12) = -0.140231
        bcoef2cal(13) = -0.141901
        bcoef2cal(14) = -0.113651
        bcoef2cal(15) = -0.0758255
        bcoef2cal(16) = -0.016884
        bcoef2cal(17) = 0.0317869
        bcoef2cal(18) = 0.0812163
        bcoef2cal(19) = 0.100203
        bcoef2cal(20) = 0.0842
        ' ReDim 21 gives 22 slots for 21 values (0 to 20), so acoef3cal(21) stays Nothing, as in
        ' acoef3den.
        ReDim acoef3cal(21)
        acoef3cal(0) = -0.0171342
        acoef3cal(1) = 0.013056
        acoef3cal(2) = -0.00192755
        acoef3cal(3) = 0.00288005
        acoef3cal(4) = 0.00611961
        acoef3cal(5) = 0.00290914
        acoef3cal(6) = 4.52442E-05
        acoef3cal(7) = -6.98515E-05
        acoef3cal(8) = 0.000917674
        acoef3cal(9) = 0.000965152
        acoef3cal(10) = 4.96618E-05
        acoef3cal(11) = -0.000207288
        acoef3cal(12) = 2.25456E-05
        acoef3cal(13) = 1.41447E-18
        acoef3cal(14) = 0.000116661
        acoef3cal(15) = 4.294E-05
        acoef3cal(16) = 0.000183104
        acoef3cal(17) = 0.000407095
        acoef3cal(18) = 0.000267672
        acoef3cal(19) = 1.8505E-05
        acoef3cal(20) = -2.11856E-05
        ReDim bcoef3cal(20)
        ' bcoef3cal has the same 1 to 20 span as bcoef3den, so order 3 den and order 3 cal can
        ' share one loop bound of 20.
        bcoef3cal(1) = -0.00250992
        bcoef3cal(2) = -6.33691E-05
        bcoef3cal(3) = -0.00153281
        bcoef3cal(4) = -0.00123241
        bcoef3cal(5) = -0.00252715
        bcoef3cal(6) = -0.00164961
        bcoef3cal(7) = 0.000793698
        bcoef3cal(8) = 0.000740296
        bcoef3cal(9) = 0.000151032
        bcoef3cal(10) = 0.000163396
        bcoef3cal(11) = 0.000101192
        bcoef3cal(12) = 0.000147224
        bcoef3cal(13) = 0.0001249
        bcoef3cal(14) = 8.25533E-05
        bcoef3cal(15) = 5.21659E-05
        bcoef3cal(16) = -4.39491E-05
        bcoef3cal(17) = -9.41304E-05
        bcoef3cal(18) = -0.00024376
        bcoef3cal(19) = -0.000221276
        bcoef3cal(20) = 4.5991E-05
        ' The order 4 heat-capacity arrays are shorter than orders 2 and 3. ReDim 16 gives 17
        ' slots, and 0 to 15 are filled to match bcoef4cal(1 to 15). Code that assumes 20 terms
        ' for every order reads Nothing at index 16 and gets IndexOutOfRangeException from 17 up.
        ReDim acoef4cal(16)
        ' Besides the near-zero slot 13, order 4 cal values run from about 4e-7 to 6.4e-5.
        acoef4cal(0) = 6.31738E-05
        acoef4cal(1) = -1.96353E-05
        acoef4cal(2) = 1.23389E-05
        acoef4cal(3) = -3.04507E-06
        acoef4cal(4) = -1.47256E-05
        acoef4cal(5) = -6.32254E-06
        acoef4cal(6) = -4.28844E-07
        acoef4cal(7) = -1.33525E-06
        acoef4cal(8) = -4.63402E-06
        acoef4cal(9) = -5.31996E-06
        acoef4cal(10) = -2.34764E-06
        acoef4cal(11) = -1.01281E-06
        acoef4cal(12) = -8.10468E-07
        acoef4cal(13) = -4.27426E-21
        acoef4cal(14) = 3.95086E-07
        acoef4cal(15) = 9.83386E-07
        ' Bound 15 here and in bcoef4cond is the smallest of any b-array. A pairing loop that
        ' borrows the bound 20 from another cal array throws IndexOutOfRangeException at
        ' bcoef4cal(16).
        ReDim bcoef4cal(15)
        bcoef4cal(1) = 1.45424E-05
        bcoef4cal(2) = 1.30251E-05
        bcoef4cal(3) = 1.34788E-05
        bcoef4cal(4) = 9.05383E-06
        bcoef4cal(5) = 6.79007E-06
        bcoef4cal(6) = 2.46351E-06
        bcoef4cal(7) = -5.94894E-06
        bcoef4cal(8) = -5.09534E-06
        bcoef4cal(9) = -2.70286E-06
        bcoef4cal(10) = -9.61317E-07
        bcoef4cal(11) = 5.50065E-07
        bcoef4cal(12) = 1.18342E-06
        bcoef4cal(13) = 1.23599E-06
        bcoef4cal(14) = 1.01785E-06
        bcoef4cal(15) = 7.58927E-07
        ' Order 2 cond values are all below 5.5e-4 in magnitude, far smaller than the order 2 den
        ' and cal sets. acoef2cond(0), at -5.49753E-05, is not the largest entry here, unlike slot
        ' 0 of acoef2den and acoef2cal.
        ReDim acoef2cond(21)
        acoef2cond(0) = -5.49753E-05
        acoef2cond(1) = 0.000543181
        acoef2cond(2) = 0.000367978
        acoef2cond(3) = 0.000214356
        acoef2cond(4) = 0.000140226
        acoef2cond(5) = 8.91247E-05
        acoef2cond(6) = 4.62222E-05
        acoef2cond(7) = 7.05723E-06
        acoef2cond(8) = -2.22575E-05
        acoef2cond(9) = -3.58842E-05
        acoef2cond(10) = -3.53881E-05
        acoef2cond(11) = -2.52994E-05
        acoef2cond(12) = -1.40042E-05
        acoef2cond(13) = 3.83641E-20
        acoef2cond(14) = 1.58314E-05
        acoef2cond(15) = 2.66891E-05
        acoef2cond(16) = 2.88954E-05
        acoef2cond(17) = 2.55843E-05
        acoef2cond(18) = 1.81504E-05
        acoef2cond(19) = 8.26092E-06
        acoef2cond(20) = -2.43097E-06
        ' bcoef2cond spans 1 to 20, pairing with acoef2cond(1 to 20).
        ReDim bcoef2cond(20)
        bcoef2cond(1) = 0.000480577
        bcoef2cond(2) = 0.000128143
        bcoef2cond(3) = 1.73412E-05
        bcoef2cond(4) = -5.8438E-05
        bcoef2cond(5) = -8.35212E-05
        bcoef2cond(6) = -7.53662E-05
        bcoef2cond(7) = -5.37743E-05
        bcoef2cond(8) = -3.17954E-05
        bcoef2cond(9) = -1.25706E-05
        bcoef2cond(10) = 5.07867E-06
        bcoef2cond(11) = 2.16234E-05
        bcoef2cond(12) = 3.05325E-05
        bcoef2cond(13) = 3.25928E-05
        bcoef2cond(14) = 2.73359E-05
        bcoef2cond(15) = 1.61848E-05
        bcoef2cond(16) = 3.20316E-06
        bcoef2cond(17) = -9.9939E-06
        bcoef2cond(18) = -1.91696E-05
        bcoef2cond(19) = -2.23305E-05
        bcoef2cond(20) = -1.99577E-05
        ReDim acoef3cond(21)
        ' Outside slot 13, order 3 cond values lie roughly between 5e-9 and 4.5e-7.
        acoef3cond(0) = -4.50425E-07
        acoef3cond(1) = -2.14389E-07
        acoef3cond(2) = 8.83327E-09
        acoef3cond(3) = 1.24233E-07
        acoef3cond(4) = 1.42967E-07
        acoef3cond(5) = -6.91072E-09
        acoef3cond(6) = -7.68562E-08
        acoef3cond(7) = -7.06244E-08
        acoef3cond(8) = -3.27368E-08
        acoef3cond(9) = -5.2238E-09
        acoef3cond(10) = -1.75976E-08
        acoef3cond(11) = -1.94255E-08
        acoef3cond(12) = -1.08446E-08
        acoef3cond(13) = -7.33009E-24
        acoef3cond(14) = 5.7798E-09
        acoef3cond(15) = 1.07607E-08
        acoef3cond(16) = 1.56092E-08
        acoef3cond(17) = 1.72944E-08
        acoef3cond(18) = 5.40006E-09
        acoef3cond(19) = -5.74252E-09
        acoef3cond(20) = -1.03859E-08
        ReDim bcoef3cond(20)
        ' bcoef3cond spans 1 to 20 like the other order 3 b-arrays.
        bcoef3cond(1) = -3.61272E-08
        bcoef3cond(2) = 1.24947E-07
        bcoef3cond(3) = 1.54683E-07
        bcoef3cond(4) = 3.27766E-07
        bcoef3cond(5) = 2.08838E-07
        bcoef3cond(6) = 3.60248E-08
        bcoef3cond(7) = -8.39112E-08
        bcoef3cond(8) = -1.15483E-07
        bcoef3cond(9) = -7.74353E-08
        bcoef3cond(10) = -1.04271E-08
        bcoef3cond(11) = 9.47956E-09
        bcoef3cond(12) = 1.80768E-08
        bcoef3cond(13) = 1.71538E-08
        bcoef3cond(14) = 1.29123E-08
        bcoef3cond(15) = 9.54047E-09
        bcoef3cond(16) = 6.80306E-09
        bcoef3cond(17) = 1.45892E-08
        bcoef3cond(18) = 9.41677E-09
        bcoef3cond(19) = -4.2046E-09
        bcoef3cond(20) = -1.7316E-08
        ' The order 4 conductivity arrays have the same short length as order 4 heat capacity: 0
        ' to 15 in the a-array with slot 16 left Nothing, and 1 to 15 in the b-array.
        ReDim acoef4cond(16)
        ' Order 4 cond values, about 1.5e-11 to 2e-9 outside slot 13, are the smallest outside the
        ' viscosity tables.
        acoef4cond(0) = 1.93467E-09
        acoef4cond(1) = 8.94632E-10
        acoef4cond(2) = 1.8513E-10
        acoef4cond(3) = -4.69842E-10
        acoef4cond(4) = -7.90005E-10
        acoef4cond(5) = 4.27505E-11
        acoef4cond(6) = 3.29448E-10
        acoef4cond(7) = 3.01406E-10
        acoef4cond(8) = 1.42635E-10
        acoef4cond(9) = -1.57471E-11
        acoef4cond(10) = 7.83721E-11
        acoef4cond(11) = 8.87884E-11
        acoef4cond(12) = 4.5438E-11
        acoef4cond(13) = 1.27259E-26
        acoef4cond(14) = -2.42541E-11
        acoef4cond(15) = -4.11661E-11
        ' As with bcoef4cal, ReDim 15 here means index 16 and above throw IndexOutOfRangeException
        ' on this b-array.
        ReDim bcoef4cond(15)
        bcoef4cond(1) = 4.06003E-10
        bcoef4cond(2) = -4.6078E-10
        bcoef4cond(3) = -7.42602E-10
        bcoef4cond(4) = -1.42323E-09
        bcoef4cond(5) = -9.42419E-10
        bcoef4cond(6) = -9.98899E-11
        bcoef4cond(7) = 3.1423E-10
        bcoef4cond(8) = 5.10284E-10
        bcoef4cond(9) = 3.34343E-10
        bcoef4cond(10) = 5.21837E-11
        bcoef4cond(11) = -4.18295E-11
        bcoef4cond(12) = -7.75569E-11
        bcoef4cond(13) = -7.19196E-11
        bcoef4cond(14) = -5.28377E-11
        bcoef4cond(15) = -3.88783E-11
        ' Viscosity uses orders 2 to 6, the other properties only 2 to 4. Each viscosity a-array
        ' has 22 slots with 0 to 20 filled, and each b-array has 1 to 20 filled.
        ReDim acoef2visc(21)
        ' In every visc a-array, the near-zero value sits at index 14 instead of 13. Index 13
        ' holds an ordinary value, such as -0.000108045 here, so any special handling of slot 13
        ' taken from the den, cal or cond tables does not carry over to visc.
        acoef2visc(0) = -0.0389942
        acoef2visc(1) = 0.00328376
        acoef2visc(2) = 0.00190766
        acoef2visc(3) = -4.50352E-05
        acoef2visc(4) = -0.000435502
        acoef2visc(5) = -0.000118526
        acoef2visc(6) = -0.000224169
        acoef2visc(7) = -0.000136179
        acoef2visc(8) = 0.00021052
        acoef2visc(9) = 0.000295074
        acoef2visc(10) = 4.98764E-05
        acoef2visc(11) = -0.000102157
        acoef2visc(12) = -0.000133566
        acoef2visc(13) = -0.000108045
        acoef2visc(14) = 1.66967E-18
        acoef2visc(15) = 0.000110343
        acoef2visc(16) = 0.000134745
        acoef2visc(17) = 3.99667E-05
        acoef2visc(18) = -5.84065E-05
        acoef2visc(19) = -8.26242E-05
        acoef2visc(20) = -7.40337E-05
        ' bcoef2visc spans 1 to 20, pairing with acoef2visc(1 to 20).
        ReDim bcoef2visc(20)
        bcoef2visc(1) = 0.00325223
        bcoef2visc(2) = -0.000589934
        bcoef2visc(3) = -0.00110162
        bcoef2visc(4) = -0.000102508
        bcoef2visc(5) = 8.27085E-05
        bcoef2visc(6) = -4.41425E-05
        bcoef2visc(7) = 0.000281174
        bcoef2visc(8) = 0.000293272
        bcoef2visc(9) = -0.000101226
        bcoef2visc(10) = -0.000231861
        bcoef2visc(11) = -0.000123237
        bcoef2visc(12) = -2.61933E-05
        bcoef2visc(13) = 8.24145E-05
        bcoef2visc(14) = 0.000140587
        bcoef2visc(15) = 9.08112E-05
        bcoef2visc(16) = -3.31692E-05
        bcoef2visc(17) = -0.00012021
        bcoef2visc(18) = -8.16863E-05
        bcoef2visc(19) = -1.12572E-05
        bcoef2visc(20) = 3.89779E-05
        ReDim acoef3visc(21)
        ' Order 3 visc values fall mostly between 5e-9 and 3.3e-4, with slot 0 the largest.
        acoef3visc(0) = 0.000324313
        acoef3visc(1) = -2.468E-05
        acoef3visc(2) = -2.27425E-05
        acoef3visc(3) = 9.82361E-06
        acoef3visc(4) = 1.17842E-05
        acoef3visc(5) = -6.98466E-06
        acoef3visc(6) = 2.15067E-06
        acoef3visc(7) = 8.77255E-06
        acoef3visc(8) = -1.00199E-06
        acoef3visc(9) = -4.33492E-06
        acoef3visc(10) = 1.09992E-06
        acoef3visc(11) = 1.3799E-06
        acoef3visc(12) = 5.94039E-07
        acoef3visc(13) = 6.91546E-07
        acoef3visc(14) = -1.30685E-20
        acoef3visc(15) = -7.38805E-07
        acoef3visc(16) = -1.04485E-06
        acoef3visc(17) = 3.41089E-08
        acoef3visc(18) = 8.24389E-07
        acoef3visc(19) = 5.24912E-09
        acoef3visc(20) = 5.47438E-07
        ReDim bcoef3visc(20)
        ' bcoef3visc spans 1 to 20, matching the 21 real values in acoef3visc.
        bcoef3visc(1) = -4.57791E-05
        bcoef3visc(2) = 1.29292E-05
        bcoef3visc(3) = 2.14459E-05
        bcoef3visc(4) = -9.23461E-06
        bcoef3visc(5) = -5.4195E-06
        bcoef3visc(6) = 7.17092E-06
        bcoef3visc(7) = -1.84746E-06
        bcoef3visc(8) = -5.79745E-06
        bcoef3visc(9) = 2.17006E-06
        bcoef3visc(10) = 3.10875E-06
        bcoef3visc(11) = -2.47041E-07
        bcoef3visc(12) = -7.93685E-08
        bcoef3visc(13) = -3.97067E-07
        bcoef3visc(14) = -9.23729E-07
        bcoef3visc(15) = -7.05166E-07
        bcoef3visc(16) = 3.59392E-07
        bcoef3visc(17) = 1.2323E-06
        bcoef3visc(18) = 4.74303E-08
        bcoef3visc(19) = -2.63712E-07
        bcoef3visc(20) = 3.63175E-07
        ' Order 4 visc uses 20 pairs. Order 4 den uses 30 and order 4 cal and cond use 15, so the
        ' order 4 term count depends on the property and cannot be shared.
        ReDim acoef4visc(21)
        acoef4visc(0) = -2.39187E-06
        acoef4visc(1) = 1.35743E-07
        acoef4visc(2) = 2.58404E-07
        acoef4visc(3) = -1.78396E-07
        acoef4visc(4) = -2.10271E-07
        acoef4visc(5) = 1.49388E-07
        acoef4visc(6) = -3.9531E-08
        acoef4visc(7) = -1.75463E-07
        acoef4visc(8) = -2.28602E-08
        acoef4visc(9) = 4.54927E-08
        acoef4visc(10) = -3.3865E-08
        acoef4visc(11) = -1.3086E-08
        acoef4visc(12) = 7.52371E-09
        acoef4visc(13) = 1.03952E-09
        acoef4visc(14) = 7.56279E-23
        acoef4visc(15) = 4.25814E-10
        acoef4visc(16) = 3.84304E-09
        acoef4visc(17) = -5.63228E-09
        acoef4visc(18) = -1.03154E-08
        acoef4visc(19) = 1.04834E-08
        acoef4visc(20) = -3.45795E-09
        ReDim bcoef4visc(20)
        ' bcoef4visc fills 1 to 20; its smallest entry, -5.21216E-10 at index 7, still sits well
        ' above the near-zero acoef4visc(14).
        bcoef4visc(1) = 5.70422E-07
        bcoef4visc(2) = -2.1037E-07
        bcoef4visc(3) = -3.1454E-07
        bcoef4visc(4) = 2.14044E-07
        bcoef4visc(5) = 8.64828E-08
        bcoef4visc(6) = -1.17733E-07
        bcoef4visc(7) = -5.21216E-10
        bcoef4visc(8) = 6.57269E-08
        bcoef4visc(9) = -2.65519E-08
        bcoef4visc(10) = -3.37868E-08
        bcoef4visc(11) = 2.37759E-08
        bcoef4visc(12) = 5.92255E-09
        bcoef4visc(13) = -3.56372E-09
        bcoef4visc(14) = -2.60608E-10
        bcoef4visc(15) = 2.39366E-09
        bcoef4visc(16) = -3.24264E-09
        bcoef4visc(17) = -9.63612E-09
        bcoef4visc(18) = 1.07121E-08
        bcoef4visc(19) = 6.0206E-09
        bcoef4visc(20) = -1.06755E-08
        ReDim acoef5visc(21)
        ' Order 5 exists only for visc. Its values lie mostly between 1e-11 and 1.1e-8, with slot
        ' 0 again the largest.
        acoef5visc(0) = 1.09671E-08
        acoef5visc(1) = -2.88295E-10
        acoef5visc(2) = -1.56909E-09
        acoef5visc(3) = 1.29064E-09
        acoef5visc(4) = 1.61239E-09
        acoef5visc(5) = -1.11842E-09
        acoef5visc(6) = 3.66491E-10
        acoef5visc(7) = 1.39081E-09
        acoef5visc(8) = 3.28946E-10
        acoef5visc(9) = -2.24205E-10
        acoef5visc(10) = 3.01595E-10
        acoef5visc(11) = 5.99539E-11
        acoef5visc(12) = -1.1164E-10
        acoef5visc(13) = -4.8208E-11
        acoef5visc(14) = -1.29986E-25
        acoef5visc(15) = 3.3647E-11
        acoef5visc(16) = 1.37635E-11
        acoef5visc(17) = 5.52841E-11
        acoef5visc(18) = 6.61631E-11
        acoef5visc(19) = -1.04599E-10
        acoef5visc(20) = 1.3337E-11
        ReDim bcoef5visc(20)
        ' bcoef5visc fills 1 to 20, so the order 5 pairs share the bound 20 with orders 2 to 4 of
        ' visc.
        bcoef5visc(1) = -3.63648E-09
        bcoef5visc(2) = 1.53536E-09
        bcoef5visc(3) = 2.18949E-09
        bcoef5visc(4) = -1.76005E-09
        bcoef5visc(5) = -5.78862E-10
        bcoef5visc(6) = 7.94149E-10
        bcoef5visc(7) = 1.0257E-10
        bcoef5visc(8) = -3.48783E-10
        bcoef5visc(9) = 1.51047E-10
        bcoef5visc(10) = 1.91043E-10
        bcoef5visc(11) = -2.37701E-10
        bcoef5visc(12) = -5.81818E-11
        bcoef5visc(13) = 5.86018E-11
        bcoef5visc(14) = 5.1285E-11
        bcoef5visc(15) = 1.16923E-11
        bcoef5visc(16) = 1.52526E-11
        bcoef5visc(17) = 3.68478E-11
        bcoef5visc(18) = -1.14868E-10
        bcoef5visc(19) = -4.62834E-11
        bcoef5visc(20) = 8.71415E-11
        ReDim acoef6visc(21)
        ' Order 6 holds the smallest ordinary values in the routine, around 5e-14 to 2.2e-11, next
        ' to 4.84676E-28 at index 14.
        acoef6visc(0) = -2.14721E-11
        acoef6visc(1) = -5.43359E-14
        acoef6visc(2) = 3.69375E-12
        acoef6visc(3) = -3.29651E-12
        acoef6visc(4) = -4.35515E-12
        acoef6visc(5) = 2.90323E-12
        acoef6visc(6) = -1.13558E-12
        acoef6visc(7) = -3.85098E-12
        acoef6visc(8) = -1.11201E-12
        acoef6visc(9) = 4.2978E-13
        acoef6visc(10) = -8.6491E-13
        acoef6visc(11) = -1.06281E-13
        acoef6visc(12) = 3.64886E-13
        acoef6visc(13) = 1.78898E-13
        acoef6visc(14) = 4.84676E-28
        acoef6visc(15) = -1.34855E-13
        acoef6visc(16) = -8.98189E-14
        acoef6visc(17) = -1.60821E-13
        acoef6visc(18) = -1.63191E-13
        acoef6visc(19) = 3.05677E-13
        acoef6visc(20) = -2.64818E-14
        ReDim bcoef6visc(20)
        ' bcoef6visc spans 1 to 20, the last of the 28 arrays this routine allocates.
        bcoef6visc(1) = 8.91027E-12
        bcoef6visc(2) = -4.04817E-12
        bcoef6visc(3) = -5.58873E-12
        bcoef6visc(4) = 4.84263E-12
        bcoef6visc(5) = 1.42339E-12
        bcoef6visc(6) = -1.9453E-12
        bcoef6visc(7) = -3.95305E-13
        bcoef6visc(8) = 7.16826E-13
        bcoef6visc(9) = -3.32893E-13
        bcoef6visc(10) = -4.25785E-13
        bcoef6visc(11) = 7.04149E-13
        bcoef6visc(12) = 1.72313E-13
        bcoef6visc(13) = -1.95646E-13
        bcoef6visc(14) = -1.97653E-13
        bcoef6visc(15) = -6.77497E-14
        bcoef6visc(16) = -2.95791E-14
        bcoef6visc(17) = -5.32703E-14
        bcoef6visc(18) = 3.46869E-13
        bcoef6visc(19) = 1.22452E-13
        ' Once this assignment runs, every array holds its full set of constants. The routine
        ' returns nothing, so callers can rely on the arrays only after the call has returned.
        bcoef6visc(20) = -2.35462E-13
    End Sub

#End Region

    ''' <summary>
    ''' Private to obbeVikDLL, so only code in this class can declare or pass a CustomerRecord. Field
    ''' order and types set the layout that VB file I/O such as FilePut and FileGet writes.
    ''' Reordering or retyping a field makes existing record files read back into the wrong fields.
    ''' </summary>
    Private Structure CustomerRecord
        ''' <summary>
        ''' VBFixedString(100) only takes effect in VB file I/O. There the name is written as
        ''' exactly 100, padded with spaces when shorter and cut when longer. Assigning a longer
        ''' string in memory is never truncated, so a name can differ after a write and read.
        ''' </summary>
        <VBFixedString(100)> Public CustomerName As String
        ''' <summary>
        ''' A record whose date was never set holds DateTime.MinValue, which compares earlier than
        ''' any real date.
        ''' </summary>
        Public DateExpired As System.DateTime
        ''' <summary>
        ''' A fresh record starts with False here and 0 in TipoCliente. The structure enforces no
        ''' range on TipoCliente, so any Integer is accepted.
        ''' </summary>
        Public Prezzo As Boolean
        ''' <summary>
        ''' VB file I/O reads this field back as whatever Integer the file holds. A value read with
        ''' FileGet is therefore no more limited than one assigned in memory.
        ''' </summary>
        Public TipoCliente As Integer
    End Structure

End Class
