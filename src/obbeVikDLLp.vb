' Prices one finned-tube coil: PriceSingle takes its geometry, materials and process options,
' returns a price as Single and hands back derived values through its ByRef parameters. It first
' reads one record of rates and coefficients from a fixed-length file beside the running assembly.
' It then derives sizes, header diameters, weights and part counts from local copies of the
' inputs, and turns them into material costs and labour minutes. Minutes become labour cost at
' ValoreW5 per 60 minutes, and painting is priced on its own. The three groups then get their
' margins and the ValoreR11 factor. Option Compare Text makes every string =, <> and Select Case
' test here ignore letter case.
Option Compare Text

Imports obbeVik.main

''' <summary>
''' Has no fields, so nothing carries over between calls; each price depends only on the arguments
''' and on the rate file read at the start of that call.
''' </summary>
Public Class obbeVikDLLp

    Public Function PriceSingle1(TipoManoDopera As String, TipoRefr As String, MaterialeFalsaSpalla As String, TempoPreparazioneMacchina As String, Geom As String, Funzionamento As String, Flusso As String, TubiPerRango As Single, Ranghi As Single, PassoAlette As Single, Lunghezza As Single, Circuiti As Single, Circuitazioni As Single, FinsType As String, FinThickness As Single, POTENZA As Single, NumeroSpalle As Single, NumeroCoperchi As Single, NumeroConvogliatori As Single, NumeroPiegheBatteria As Single, SviluppoRanghi As String, Spezzoni As Single, SpessoreCurvette As Single, SpessoreTelaio As Single, ProfonditaTelaio As Single, PiegaSpalla As Single, NumeroPiegheSpalle As Single, PiegaCoperchio As Single, NumeroPiegheCoperchi As Single, Coll48 As Single, MaterialeTelaio As String, PunzonaturaSpalla As String, PunzonaturaCoperchio As String, PunzonaturaConvogliatore As String, CircuitiImbricati As String, TubiSaltati As Single, TipoVerniciatura As String, CollettoreManuale As String, CostoAltro1 As Single, CostoAltro2 As Single, CostoAltro3 As Single, Quantity As Single, TipoMandrinatura As String, TipoSaldatura As String, TempoAggiuntivo1 As Single, TempoAggiuntivo2 As Single, Margine As Single, ByRef Info1 As String, ByRef Info2 As String, ByRef Info3 As String, ByRef Info4 As String, ByRef Info5 As String, ByRef Info6 As String, ByRef Info7 As String, ByRef Info8 As String, ByRef Info9 As String, ByRef Info10 As String, ByRef CollIn As String, ByRef CollOut As String, ByRef DescrizioneLamiera As String, ByRef FrameThickness As Single, ByRef DescrizioneTubo As String, ByRef TubeThickness As Single, ByRef DescrizioneAletta As String, ByRef FinsThickness As Single, ByRef SE As Single, ByRef VI As Single, ByRef DiametroDistributoreConCapillari As Single) As Single

    End Function

    ''' <summary>
    ''' Works as one long pipeline: rate record, local copies of the inputs, geometry lookups,
    ''' header sizes, part weights, labour minutes, cost groups, price. ProfLamiera is ByRef because
    ''' it can be raised to a standard depth for C and E coils, and the caller sees the raised
    ''' value. DiaDistr serves as scratch space while sizing the evaporator distributor and is set
    ''' to 0 before returning. CollIn, CollOut, FrameType, TubeType, FinsType, their thicknesses,
    ''' SupEst and VolInt describe the priced coil.
    ''' </summary>
    Public Function PriceSingle(TipoCliente As String, RicaricoGenerale As Single, TipoRefr As String, Articolo As String, FalsaSpalla As String, Imballo As String, CalcoloImballo As String, TPM As Single, Geometria As String, Funzionamento As String, Flusso As String, Tpr As Single, R As Single, PAL As Single, L As Single, C As Single, Ctot As Single, TipoAletta As String, SpessAletta As Single, NSpalle As Single, NCoperchi As Single, NConv As Single, nPieghe As Single, SviluppoRanghi As String, Spezzoni As Single, SpessCurve As Single, SpessLamiera As Single, ByRef ProfLamiera As Single, PiegaSpalla As Single, NumPiegheSpalla As Single, PiegaCop As Single, NumPiegheCop As Single, Coll48 As Single, MatLamiera As String, PunzSpalla As String, PunzCop As String, PunzConv As String, CircEmbSov As String, Cavallotti As String, TubiSaltati As Single, Vern As String, KappaVern As Single, CollAuto As String, Altro1 As Single, Altro2 As Single, Altro3 As Single, Qta As Single, Mandr As String, Sald As String, KappaSaldMan As Single, Tempo1 As Single, Tempo2 As Single, Marg As Single, ByRef Info1 As String, ByRef Info2 As String, ByRef Info3 As String, ByRef Info4 As String, ByRef Info5 As String, ByRef Info6 As String, ByRef Info7 As String, ByRef Info8 As String, ByRef Info9 As String, ByRef Info10 As String, ByRef CollIn As String, ByRef CollOut As String, ByRef FrameType As String, ByRef FrameThickness As Single, ByRef TubeType As String, ByRef TubeThickness As Single, ByRef FinsType As String, ByRef FinsThickness As Single, ByRef SupEst As Single, ByRef VolInt As Single, ByRef DiaDistr As Single) As Single
        ' Each Valore local receives the rate-record field with the same suffix; when the file is
        ' absent they keep their defaults, 0 for the Single values and Nothing for ValoreN11.
        Dim ValoreB5, ValoreC5, ValoreD5, ValoreE5, ValoreF5, ValoreG5, ValoreH5, ValoreJ5, ValoreK5, ValoreL5, ValoreM5, ValoreN5, ValoreO5, ValoreP5, ValoreQ5, ValoreR5, ValoreS5, ValoreT5, ValoreU5, ValoreV5, ValoreW5, ValoreX5 As Single
        Dim ValoreA6, ValoreB6, ValoreC6, ValoreD6, ValoreE6, ValoreF6, ValoreG6, ValoreH6, ValoreI6, ValoreJ6, ValoreK6, ValoreL6, ValoreM6, ValoreN6, ValoreO6, ValoreP6, ValoreQ6, ValoreR6, ValoreS6, ValoreT6, ValoreU6, ValoreV6, ValoreW6, ValoreX6 As Single
        Dim ValoreN11 As String
        Dim ValoreR11, TempoTotaleStandardSpec, ValoreR12, ValoreE19, ValoreK19, ValoreP19, ValoreJ21, ValoreK24, ValoreP25 As Single

        ' The rate file is looked up in the folder of the executing assembly's own file, not the
        ' working directory, so it has to sit next to the DLL.
        Dim CustomerFile As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\obbeVikLicense6.DAT"
        ' When the file is missing no error is raised; pricing goes on with every Valore at its
        ' default.
        If My.Computer.FileSystem.FileExists(CustomerFile) Then
            Dim custrec As New main.CustomerRecord
            ' Random mode with the record length taken from Len of the structure makes record 1
            ' the first Len(custrec) bytes of the file. File number 1 is fixed, so no other code
            ' in the process may hold number 1 open while this runs; FileClose releases it after
            ' the fields are copied.
            FileOpen(1, CustomerFile, OpenMode.Random, OpenAccess.Read, , Len(custrec))
            ' FileGet fills structures through a ByRef System.ValueType argument, so the record is
            ' boxed into recContent, filled by FileGet and unboxed back into custrec with CType.
            Dim recContent As System.ValueType
            recContent = custrec
            FileGet(1, recContent, 1)
            custrec = CType(recContent, CustomerRecord)
            With custrec
                ValoreB5 = .B5
                ValoreC5 = .C5
                ValoreD5 = .D5
                ValoreE5 = .E5
                ValoreF5 = .F5
                ValoreG5 = .G5
                ValoreH5 = .H5
                ValoreJ5 = .J5
                ValoreK5 = .K5
                ValoreL5 = .L5
                ValoreM5 = .M5
                ValoreN5 = .N5
                ValoreO5 = .O5
                ValoreP5 = .P5
                ValoreQ5 = .Q5
                ValoreR5 = .R5
                ValoreS5 = .S5
                ValoreT5 = .T5
                ValoreU5 = .U5
                ValoreV5 = .V5
                ValoreW5 = .W5
                ValoreX5 = .X5
                ValoreA6 = .A6
                ValoreB6 = .B6
                ValoreC6 = .C6
                ValoreD6 = .D6
                ValoreE6 = .E6
                ValoreF6 = .F6
                ValoreG6 = .G6
                ValoreH6 = .H6
                ValoreI6 = .I6
                ValoreJ6 = .J6
                ValoreK6 = .K6
                ValoreL6 = .L6
                ValoreM6 = .M6
                ValoreN6 = .N6
                ValoreO6 = .O6
                ValoreP6 = .P6
                ValoreQ6 = .Q6
                ValoreR6 = .R6
                ValoreS6 = .S6
                ValoreT6 = .T6
                ValoreU6 = .U6
                ValoreV6 = .V6
                ValoreW6 = .W6
                ValoreX6 = .X6
                ValoreN11 = .N11
                ValoreR11 = .R11
                ' O12 lands in TempoTotaleStandardSpec, but that value is replaced by the computed
                ' TempoBase before anything reads it.
                TempoTotaleStandardSpec = .O12
                ValoreR12 = .R12
                ValoreE19 = .E19
                ValoreK19 = .K19
                ValoreP19 = .P19
                ValoreJ21 = .J21
                ValoreK24 = .K24
                ValoreP25 = .P25
                PriceValidity = .PriceValidity
            End With
            FileClose(1)

        End If

        Dim SpessoreCuLamiera, SpessoreCuTelaio, SpessoreCuSpalla, SpessoreCuCoperchio, SpessoreCuConvogliatore, SpessoreCuStaffone, SpessoreCuBocchettone, SpessoreAlLamiera, SpessoreAlTelaio, SpessoreAlSpalla, SpessoreAlCoperchio, SpessoreAlConvogliatore, SpessoreAlStaffone, SpessoreAlBocchettone, SpessoreOtTelaio, SpessoreOtSpalla, SpessoreInTelaio As Single
        Dim CostoVernice, CostoPolveri, CostoBarra58, CostoBarra38, CostoTubo8_14 As Single
        Dim CollSpec, ArticoloSpec, Geom, DSpec, FlussoSpec, FlussoCircSpec As String
        Dim tprSpec, rSpec, palSpec, LSpec, cSpec, CtotSpec As Single
        Dim TipoAlettaSpec As String
        Dim NSpalleSpec, NCoperchiSpec, NConvolSpec, NpiegheSpec As Single
        Dim SviluppoRanghiSpec As String
        Dim NVasiSpec, ProfVasiSpec, KCalMisceleSpec, KCalMisceleCopSpec, KCalMisceleConvSpec, KCalMisceleStaffSpec, DiaEsternoVasoSpec, SpessVasiSpec, TubeDiameterSpec, TubeDiameterCoperchioSpec, TubeDiameterConvogliatoreSpec, TubeDiameterStaffSpec As Single
        Dim SpezzoniSpec, SpessAlettaSpec, KImbrFittiziSpec, SpessCurvetteSpec, SpessLamiereSpec, ProfLamiereSpec, PiegaSpallaSpec, NPiegheSpallaSpec, PiegaCoperchioSpec, NPiegheCoperchioSpec, Coll48Spec As Single
        Dim MatLamiereSpec, PunzSpallaSpec, PunzCopSpec, PunzConvSpec, ImbrSpec As String
        Dim AltezzaVascaSpec, LVascaSpec, SpessTubiSpec, SpessTubiCoperchioSpec, SpessTubiConvogliatoreSpec, SpessTubiStaffSpec As Single
        Dim CollettoreAutoSpec As String
        Dim TubiSaltatiSpec As Single
        Dim FalsaSpallaSpec As String
        Dim CVascaSpec, EVascaSpec, LTuboSpec, LTuboCoperchioSpec, LTuboConvogliatoreSpec, LTuboStaffSpec As Single
        Dim ImballoSpec As String
        Dim IncCollAutoSpec, IncFalseSpallaeDistAAutoSpec, KRapportoCircSpec, KRapportoCircCopSpec, KRapportoCircConvSpec, KRapportoCircStaffSpec As Single
        Dim Altro1Spec, Altro2Spec, Altro3Spec As Single
        Dim MandrSpec, SaldSpec As String
        Dim tempo1Spec, tempo2Spec As Single
        Dim CalcoloImballoSpec As String
        Dim KNumeroSpec, KNumeroCopSpec, KNumeroConvSpec, KNumeroStaffSpec As Single
        Dim CavallottiSpec, VerniciaturaSpec As String
        Dim TempoCollManualeSpec, ScalaColoriSpec As Single

        SpessoreCuLamiera = 8900
        SpessoreCuTelaio = 8900
        SpessoreCuSpalla = 8900
        SpessoreCuCoperchio = 8900
        SpessoreCuConvogliatore = 8900
        SpessoreCuStaffone = 8900
        SpessoreCuBocchettone = 7800
        SpessoreAlLamiera = 2730
        SpessoreAlTelaio = 2730
        SpessoreAlSpalla = 2730
        SpessoreAlCoperchio = 2730
        SpessoreAlConvogliatore = 8900
        SpessoreAlStaffone = 7850
        SpessoreAlBocchettone = 2730
        SpessoreOtTelaio = 8900
        SpessoreOtSpalla = 8600
        SpessoreInTelaio = 7850
        CostoVernice = 0
        ' CostoPolveri is used as a labour multiplier, not as a paint price: it scales labour for
        ' AUTO packaging "Assente" and for every MANUALE packaging.
        CostoPolveri = 0.96
        CostoBarra58 = 2.1
        CostoBarra38 = 10.4
        CostoTubo8_14 = 1.1
        ' Default pressure class; a refrigerant not listed in the Select below keeps "Altro <
        ' 35bar".
        CollSpec = "Altro < 35bar"
        ' Inputs are copied into *Spec locals, and later steps read only the copies. The vessel
        ' and tube-header sizes and the K factors are fixed at 0 here. NSpalleSpec, SpezzoniSpec,
        ' CavallottiSpec and ProfLamiereSpec are recomputed further down, so changing those inputs
        ' alone may not change the price.
        ArticoloSpec = Articolo
        Geom = Geometria
        DSpec = ""
        ' FlussoSpec carries Funzionamento, the flow code tested everywhere below, while
        ' FlussoCircSpec carries Flusso; the C22 depth and the depth raise test Funzionamento
        ' directly.
        FlussoSpec = Funzionamento
        FlussoCircSpec = Flusso
        tprSpec = Tpr
        rSpec = R
        palSpec = PAL * 10 'Calcolo interno in cm (eg. p.al 23mm -> 23.20 pari a 2,32cm poichè solo al primo decimale)
        LSpec = L
        cSpec = C
        CtotSpec = Ctot
        TipoAlettaSpec = TipoAletta
        NSpalleSpec = NSpalle
        NCoperchiSpec = NCoperchi
        NConvolSpec = NConv
        NpiegheSpec = nPieghe
        SviluppoRanghiSpec = SviluppoRanghi
        NVasiSpec = 0
        ProfVasiSpec = 0
        KCalMisceleSpec = 0
        KCalMisceleCopSpec = 0
        KCalMisceleConvSpec = 0
        KCalMisceleStaffSpec = 0
        DiaEsternoVasoSpec = 0
        SpessVasiSpec = 0
        TubeDiameterSpec = 0
        TubeDiameterCoperchioSpec = 0
        TubeDiameterConvogliatoreSpec = 0
        TubeDiameterStaffSpec = 0
        SpezzoniSpec = Spezzoni
        SpessAlettaSpec = SpessAletta
        KImbrFittiziSpec = 0
        SpessCurvetteSpec = SpessCurve
        SpessLamiereSpec = SpessLamiera
        ProfLamiereSpec = ProfLamiera
        PiegaSpallaSpec = PiegaSpalla
        NPiegheSpallaSpec = NumPiegheSpalla
        PiegaCoperchioSpec = PiegaCop
        NPiegheCoperchioSpec = NumPiegheCop
        Coll48Spec = Coll48
        MatLamiereSpec = MatLamiera
        PunzSpallaSpec = PunzSpalla
        PunzCopSpec = PunzCop
        PunzConvSpec = PunzConv
        ImbrSpec = CircEmbSov
        AltezzaVascaSpec = 0
        LVascaSpec = 0
        SpessTubiSpec = 0
        SpessTubiCoperchioSpec = 0
        SpessTubiConvogliatoreSpec = 0
        SpessTubiStaffSpec = 0
        CollettoreAutoSpec = CollAuto
        TubiSaltatiSpec = TubiSaltati
        FalsaSpallaSpec = FalsaSpalla
        CVascaSpec = 0
        EVascaSpec = 0
        LTuboSpec = 0
        LTuboCoperchioSpec = 0
        LTuboConvogliatoreSpec = 0
        LTuboStaffSpec = 0
        ImballoSpec = Imballo
        IncCollAutoSpec = 0
        IncFalseSpallaeDistAAutoSpec = 0
        KRapportoCircSpec = 0
        KRapportoCircCopSpec = 0
        KRapportoCircConvSpec = 0
        KRapportoCircStaffSpec = 0
        Altro1Spec = Altro1
        Altro2Spec = Altro2
        Altro3Spec = Altro3
        MandrSpec = Mandr
        SaldSpec = Sald
        tempo1Spec = Tempo1
        tempo2Spec = Tempo2
        CalcoloImballoSpec = CalcoloImballo
        KNumeroSpec = 0
        KNumeroCopSpec = 0
        KNumeroConvSpec = 0
        KNumeroStaffSpec = 0
        CavallottiSpec = Cavallotti
        VerniciaturaSpec = Vern
        TempoCollManualeSpec = 0
        ' Minutes charged once per batch for coils with convogliatori, in CostoAgganci.
        ScalaColoriSpec = 20
        ' For flows other than C, W, H and S, more than 64 circuits force Cavallotti to "Sì",
        ' which halves SFTrasp so the circuit count fits the 64 rows of the circuito table.
        If FlussoSpec <> "C" And FlussoSpec <> "W" And FlussoSpec <> "H" And FlussoSpec <> "S" Then
            If cSpec > 64 Then
                CavallottiSpec = "Sì"
            End If
        End If
        ' Maps the geometry code to the tube letter DSpec (L, R, K, N, S) and the tube wall
        ' KImbrFittiziSpec. An unlisted code leaves DSpec empty and the wall 0, so every later
        ' Select on DSpec or Geom falls through and its cost stays 0.
        Select Case Geom
            Case "0517"
                DSpec = "L"
                KImbrFittiziSpec = 0.25
            Case "0517R"
                DSpec = "R"
                KImbrFittiziSpec = 0.21
            Case "0722"
                DSpec = "L"
                KImbrFittiziSpec = 0.25
            Case "0722R"
                DSpec = "R"
                KImbrFittiziSpec = 0.25
            Case "0822"
                DSpec = "L"
                KImbrFittiziSpec = 0.28
            Case "0822R"
                DSpec = "R"
                KImbrFittiziSpec = 0.28
            Case "0822K"
                DSpec = "K"
                KImbrFittiziSpec = 0.5
            Case "2512"
                DSpec = "L"
                KImbrFittiziSpec = 0.3
            Case "2512R"
                DSpec = "R"
                KImbrFittiziSpec = 0.3
            Case "2522"
                DSpec = "L"
                KImbrFittiziSpec = 0.3
            Case "2522R"
                DSpec = "R"
                KImbrFittiziSpec = 0.3
            Case "2522N"
                DSpec = "N"
                KImbrFittiziSpec = 0.5
            Case "2525"
                DSpec = "L"
                KImbrFittiziSpec = 0.3
            Case "2525R"
                DSpec = "R"
                KImbrFittiziSpec = 0.3
            Case "1026"
                DSpec = "L"
                KImbrFittiziSpec = 0.3
            Case "1026R"
                DSpec = "R"
                KImbrFittiziSpec = 0.3
            Case "1226"
                DSpec = "L"
                KImbrFittiziSpec = 0.32
            Case "1226R"
                DSpec = "R"
                KImbrFittiziSpec = 0.32
            Case "1235"
                ' The lowercase "l" still matches every later "L" test because comparisons ignore
                ' case.
                DSpec = "l"
                KImbrFittiziSpec = 0.32
            Case "1235R"
                DSpec = "R"
                KImbrFittiziSpec = 0.32
            Case "1235S"
                DSpec = "S"
                KImbrFittiziSpec = 0.5
        End Select
        ' Groups refrigerants into the classes "A2L-A3", "R410A" and "Altro < 35bar" that pick
        ' header wall tables and collector surcharges; names are matched whole, so "R410a" matches
        ' but "R-410A" falls to the default.
        Select Case TipoRefr
            Case "1234yf"
                CollSpec = "A2L-A3"
            Case "1234ze"
                CollSpec = "A2L-A3"
            Case "R152a"
                CollSpec = "Altro < 35bar"
            Case "R22"
                CollSpec = "Altro < 35bar"
            Case "R290"
                CollSpec = "A2L-A3"
            Case "R32"
                CollSpec = "A2L-A3"
            Case "R404A"
                CollSpec = "Altro < 35bar"
            Case "R407C"
                CollSpec = "Altro < 35bar"
            Case "R410A"
                CollSpec = "R410A"
            Case "R448A"
                CollSpec = "R410A"
            Case "R449A"
                CollSpec = "R410A"
            Case "R450A"
                CollSpec = "R410A"
            Case "R452B"
                CollSpec = "A2L-A3"
            Case "R454B"
                CollSpec = "A2L-A3"
            Case "R454C"
                CollSpec = "A2L-A3"
            Case "R507"
                CollSpec = "Altro < 35bar"
            Case "R513A"
                CollSpec = "Altro < 35bar"
            Case "R515B"
                CollSpec = "Altro < 35bar"

        End Select
        Dim NotaPressione As String = ""
        ' For the 1226 geometries in the R410A class, the note "Att. PS MAX 39 bar!" is prepared.
        If (Geom = "1226" Or Geom = "1226R") And CollSpec = "R410A" Then
            NotaPressione = "Att. PS MAX 39 bar!"

        End If

        Dim passoObliquo As Single = 0
        Dim DiaSpec As Single = 0
        ' Sets the oblique row pitch and tube diameter per geometry. It also recomputes
        ' SpezzoniSpec as the number of tubes in use once L passes the geometry's limit, and 0
        ' below it. Example: 0822 with Tpr 20, R 4, 2 skipped tubes and L 3000 gives 78; at L 2000
        ' it gives 0. For 1026, 1226 and 1235 any positive L counts. An unlisted geometry keeps
        ' the input Spezzoni and leaves passoObliquo at 0.
        Select Case Geom
            Case "0517", "0517R"
                passoObliquo = 17.32
                DiaSpec = 5
                SpezzoniSpec = IIf(L > 4000, Tpr * R - TubiSaltati, 0)
            Case "0722", "0722R"
                passoObliquo = 21.65
                DiaSpec = 7
                SpezzoniSpec = IIf(L > 3150, Tpr * R - TubiSaltati, 0)
            Case "0822", "0822R", "0822K"
                passoObliquo = 21.65
                DiaSpec = 7.94
                SpezzoniSpec = IIf(L > 2700, Tpr * R - TubiSaltati, 0)
            Case "2522", "2522R", "2522N"
                passoObliquo = 21.65
                DiaSpec = 9.52
                SpezzoniSpec = IIf(L > 2700, Tpr * R - TubiSaltati, 0)
            Case "2525", "2525R"
                passoObliquo = 25
                DiaSpec = 9.52
                SpezzoniSpec = IIf(L > 2700, Tpr * R - TubiSaltati, 0)
            Case "2512", "2512R"
                passoObliquo = 12.5
                DiaSpec = 9.52
                SpezzoniSpec = IIf(L > 2700, Tpr * R - TubiSaltati, 0)
            Case "1026", "1026R"
                passoObliquo = 25.98
                DiaSpec = 9.52
                SpezzoniSpec = IIf(L > 0, Tpr * R - TubiSaltati, 0)
            Case "1226", "1226R"
                passoObliquo = 25.98
                DiaSpec = 12
                SpezzoniSpec = IIf(L > 0, Tpr * R - TubiSaltati, 0)
            Case "1235", "1235R", "1235S"
                passoObliquo = 34.64
                DiaSpec = 12
                SpezzoniSpec = IIf(L > 0, Tpr * R - TubiSaltati, 0)

        End Select

        ' Shoulder count replaces the NSpalle input: two ends plus one intermediate per full 1249
        ' of length, e.g. L 1000 gives 2 and L 2500 gives 4.
        NSpalleSpec = 2 + Int(LSpec / 1249)
        ' Per-bend rates for return bends, each mixing a labour share (ValoreW5 over 73.4) with a
        ' tube-price share. CostoCurve uses LtotnSpec for tube letter S, LtotcSpec for N and
        ' LcollSpec for every other letter.
        Dim LtotnSpec As Single = 0.8 * ValoreW5 / 73.4 + 0.08 * ValoreH5
        Dim LtotcSpec As Single = 0.28 * ValoreW5 / 73.4 + ValoreF5 * 0.028
        Dim LcollSpec As Single = 0.07 * ValoreW5 / 73.4 + ValoreB5 * 0.006
        Dim normv As Single = CostoBarra58 + 4.2
        Dim CalcolonormoMore As Single = CostoTubo8_14 - CostoBarra38 * 0.06
        Dim LzSpec As Single = 0
        ' Second-row length: LzSpec equals LSpec unless the coil is bent and the rows are
        ' developed (SviluppoRanghi "S"). In that case each bend adds 34 scaled by
        ' passoObliquo/21.65, e.g. one bend on 1026 gives L + 40.8.
        If NpiegheSpec = 0 Then
            LzSpec = LSpec + passoObliquo / 21.65 * 34 * NpiegheSpec
        Else
            If SviluppoRanghiSpec = "S" Then
                LzSpec = LSpec + passoObliquo / 21.65 * 34 * NpiegheSpec
            Else
                LzSpec = LSpec
            End If
        End If
        Dim LtSpec As Single = 0
        ' Third-row length adds the same step again on top of LzSpec, so 0822 with one bend and
        ' "S" gives rows of L, L + 34 and L + 68.
        If NpiegheSpec = 0 Then
            LtSpec = LzSpec + passoObliquo / 21.65 * 34 * NpiegheSpec
        Else
            If SviluppoRanghiSpec = "S" Then
                LtSpec = LzSpec + passoObliquo / 21.65 * 34 * NpiegheSpec
            Else
                LtSpec = LzSpec
            End If
        End If
        ' Circuit layout as text: the row count, or "1+1" and "1+1+1" for bent coils with 2 or 3
        ' rows. Assigning the Single to a String converts it with the current culture.
        Dim CircuitazioniSpec As String = ""
        If NpiegheSpec = 0 Then
            CircuitazioniSpec = rSpec
        Else
            If rSpec = 2 Then
                CircuitazioniSpec = "1+1"
            Else
                If rSpec = 3 Then
                    CircuitazioniSpec = "1+1+1"
                Else
                    CircuitazioniSpec = rSpec

                End If
            End If
        End If
        ' Bar lengths as text. With "S" and 2 or 3 rows the row lengths are joined with "+"; Str
        ' puts a leading space before positive numbers, so L 1000 and Lz 1034 give " 1000+ 1034".
        ' A SviluppoRanghi other than "N" or "S" leaves the empty string.
        Dim LunBarreSpec As String = ""
        If SviluppoRanghiSpec = "N" Then
            LunBarreSpec = LSpec
        Else
            If SviluppoRanghiSpec = "S" Then
                If rSpec = 1 Then
                    LunBarreSpec = LSpec
                Else
                    If rSpec = 2 Then
                        LunBarreSpec = Str(LSpec) & "+" & Str(LzSpec)
                    Else
                        If rSpec = 3 Then
                            LunBarreSpec = Str(LSpec) & "+" & Str(LzSpec) & "+" & Str(LtSpec)
                        Else
                            LunBarreSpec = LSpec
                        End If
                    End If
                End If
            End If
        End If
        Dim NumColonneSpec As String = cSpec
        ' Fixed setup minutes for the order: 200 for fin types C and S, 120 otherwise, plus 30 for
        ' INTERNA or BORDI painting, 60 for the CO2 class and 15 for bent coils with developed
        ' rows. Example: fin A, BORDI, bends with "S" gives 120 + 30 + 15 = 165. It is divided by
        ' ValoreE19 when added to the labour minutes.
        Dim TempoBase As Single = 0
        If TipoAlettaSpec = "C" Or TipoAlettaSpec = "S" Then
            TempoBase = 200
        Else
            TempoBase = 120
        End If
        If VerniciaturaSpec = "INTERNA" Or VerniciaturaSpec = "BORDI" Then
            TempoBase = TempoBase + 30
        Else
            TempoBase = TempoBase
        End If
        If CollSpec = "CO2" Then
            TempoBase = TempoBase + 60
        Else
            TempoBase = TempoBase
        End If
        If NpiegheSpec > 0 Then
            If SviluppoRanghiSpec = "S" Then
                TempoBase = TempoBase + 15
            Else
                TempoBase = TempoBase + 0

            End If
        Else
            TempoBase = TempoBase + 0

        End If
        TempoTotaleStandardSpec = TempoBase
        ' Per-circuit distributor values, rows 1 to 64 by circuits per distributor, columns 4 and
        ' 5 by DiaTubo; row 0 and columns 0 to 3 stay 0. CostoCircuito indexes it with the Single
        ' SFTrasp, which VB rounds to the nearest integer with halves going to the even one, so
        ' 6.5 reads row 6 and 7.5 reads row 8.
        Dim circuito(64, 6) As Single
        circuito(1, 4) = 0
        circuito(1, 5) = 0
        circuito(1, 6) = 0
        circuito(2, 4) = 0.52
        circuito(2, 5) = 0.53
        circuito(2, 6) = 0.66
        circuito(3, 4) = 0.54
        circuito(3, 5) = 0.55
        circuito(3, 6) = 0.69
        circuito(4, 4) = 0.67
        circuito(4, 5) = 0.73
        circuito(4, 6) = 1.42
        circuito(5, 4) = 0.96
        circuito(5, 5) = 0.96
        circuito(5, 6) = 1.87
        circuito(6, 4) = 1.23
        circuito(6, 5) = 1.21
        circuito(6, 6) = 2.28
        circuito(7, 4) = 1.33
        circuito(7, 5) = 1.28
        circuito(7, 6) = 2.62
        circuito(8, 4) = 1.44
        circuito(8, 5) = 2.03
        circuito(8, 6) = 3.61
        circuito(9, 4) = 1.56
        circuito(9, 5) = 2.31
        circuito(9, 6) = 4.34
        circuito(10, 4) = 1.61
        circuito(10, 5) = 2.38
        circuito(10, 6) = 4.37
        circuito(11, 4) = 1.82
        circuito(11, 5) = 3.43
        circuito(11, 6) = 5.51
        circuito(12, 4) = 2.21
        circuito(12, 5) = 3.47
        circuito(12, 6) = 5.56
        circuito(13, 4) = 4.19
        circuito(13, 5) = 5
        circuito(13, 6) = 8.24
        circuito(14, 4) = 4.5
        circuito(14, 5) = 5.03
        circuito(14, 6) = 8.31
        circuito(15, 4) = 4.56
        circuito(15, 5) = 6.21
        circuito(15, 6) = 8.38
        circuito(16, 4) = 4.75
        circuito(16, 5) = 6.29
        circuito(16, 6) = 9.59
        circuito(17, 4) = 6.3
        circuito(17, 5) = 8.34
        circuito(17, 6) = 9.89
        circuito(18, 4) = 6.4
        circuito(18, 5) = 8.47
        circuito(18, 6) = 12.28
        circuito(19, 4) = 7.48
        circuito(19, 5) = 9.91
        circuito(19, 6) = 12.48
        circuito(20, 4) = 7.53
        circuito(20, 5) = 9.97
        circuito(20, 6) = 12.56
        circuito(21, 4) = 7.57
        circuito(21, 5) = 10.03
        circuito(21, 6) = 12.63
        circuito(22, 4) = 7.59
        circuito(22, 5) = 10.05
        circuito(22, 6) = 12.66
        circuito(23, 4) = 10.44
        circuito(23, 5) = 13.83
        circuito(23, 6) = 17.42
        circuito(24, 4) = 10.5
        circuito(24, 5) = 13.91
        circuito(24, 6) = 17.52
        circuito(25, 4) = 11.31
        circuito(25, 5) = 14.98
        circuito(25, 6) = 18.86
        circuito(26, 4) = 11.38
        circuito(26, 5) = 15.07
        circuito(26, 6) = 18.98
        circuito(27, 4) = 13.99
        circuito(27, 5) = 18.53
        circuito(27, 6) = 24.65
        circuito(28, 4) = 14.07
        circuito(28, 5) = 18.63
        circuito(28, 6) = 24.78
        circuito(29, 4) = 18.28
        circuito(29, 5) = 24.2
        circuito(29, 6) = 32.19
        circuito(30, 4) = 18.33
        circuito(30, 5) = 24.27
        circuito(30, 6) = 32.28
        circuito(31, 4) = 22.62
        circuito(31, 5) = 29.95
        circuito(31, 6) = 31.75
        circuito(32, 4) = 23.03
        circuito(32, 5) = 30.49
        circuito(32, 6) = 32.33
        circuito(33, 4) = 31.69
        circuito(33, 5) = 30.64
        circuito(33, 6) = 37.93
        circuito(34, 4) = 32.01
        circuito(34, 5) = 34.5
        circuito(34, 6) = 42.7
        circuito(35, 4) = 35.96
        circuito(35, 5) = 34.9
        circuito(35, 6) = 43.2
        circuito(36, 4) = 36.32
        circuito(36, 5) = 35.66
        circuito(36, 6) = 44.14
        circuito(37, 4) = 37.47
        circuito(37, 5) = 36.17
        circuito(37, 6) = 44.77
        circuito(38, 4) = 38.83
        circuito(38, 5) = 37.65
        circuito(38, 6) = 46.6
        circuito(39, 4) = 39.39
        circuito(39, 5) = 49.66
        circuito(39, 6) = 61.49
        circuito(40, 4) = 39.72
        circuito(40, 5) = 50.08
        circuito(40, 6) = 62.01
        circuito(41, 4) = 39.84
        circuito(41, 5) = 50.22
        circuito(41, 6) = 62.18
        circuito(42, 4) = 40.18
        circuito(42, 5) = 50.65
        circuito(42, 6) = 62.72
        circuito(43, 4) = 43.54
        circuito(43, 5) = 54.89
        circuito(43, 6) = 64.29
        circuito(44, 4) = 44.37
        circuito(44, 5) = 55.94
        circuito(44, 6) = 65.52
        circuito(45, 4) = 44.7
        circuito(45, 5) = 56.35
        circuito(45, 6) = 66
        circuito(46, 4) = 44.96
        circuito(46, 5) = 56.68
        circuito(46, 6) = 9999
        circuito(47, 4) = 47.91
        circuito(47, 5) = 56.77
        circuito(47, 6) = 9999
        circuito(48, 4) = 50.11
        circuito(48, 5) = 57.27
        circuito(48, 6) = 9999
        circuito(49, 4) = 74.6
        circuito(49, 5) = 87.5
        circuito(49, 6) = 9999
        circuito(50, 4) = 75.87
        circuito(50, 5) = 88.99
        circuito(50, 6) = 9999
        circuito(51, 4) = 77.16
        circuito(51, 5) = 90.5
        circuito(51, 6) = 9999
        circuito(52, 4) = 78.43
        circuito(52, 5) = 91.99
        circuito(52, 6) = 9999
        circuito(53, 4) = 79.72
        circuito(53, 5) = 93.5
        circuito(53, 6) = 9999
        circuito(54, 4) = 80.99
        circuito(54, 5) = 94.99
        circuito(54, 6) = 9999
        circuito(55, 4) = 82.28
        circuito(55, 5) = 96.5
        circuito(55, 6) = 9999
        circuito(56, 4) = 83.55
        circuito(56, 5) = 97.99
        circuito(56, 6) = 9999
        circuito(57, 4) = 87.59
        circuito(57, 5) = 102.73
        circuito(57, 6) = 9999
        circuito(58, 4) = 91.06
        circuito(58, 5) = 106.8
        circuito(58, 6) = 9999
        circuito(59, 4) = 94.53
        circuito(59, 5) = 110.87
        circuito(59, 6) = 9999
        circuito(60, 4) = 98
        circuito(60, 5) = 114.94
        circuito(60, 6) = 9999
        circuito(61, 4) = 102.28
        circuito(61, 5) = 119.96
        circuito(61, 6) = 9999
        circuito(62, 4) = 106.55
        circuito(62, 5) = 124.97
        circuito(62, 6) = 9999
        circuito(63, 4) = 110.83
        circuito(63, 5) = 129.99
        circuito(63, 6) = 9999
        circuito(64, 4) = 115.1
        circuito(64, 5) = 135
        circuito(64, 6) = 9999
        Dim MiscOverQtaManualeSpec As Single = 0
        If DSpec = "S" Then
            MiscOverQtaManualeSpec = MiscOverQtaManualeSpec * 2.5
        End If
        Dim MiscPerUnicoSpec As Single = 0
        If DSpec = "S" Then
            MiscPerUnicoSpec = MiscPerUnicoSpec * 2.5
        End If
        ' Face pitch per geometry: 20 for 0517, 40 for 1235, 30 for 1026 and 1226, 25 for the
        ' rest; DiaSpec is set again to the same values as before. An unlisted geometry leaves
        ' passo at 0, which zeroes every face-height product tprSpec * passo below.
        Dim passo As Single = 0
        Select Case Geometria
            Case "0517"
                passo = 20
                DiaSpec = 5
            Case "0722"
                passo = 25
                DiaSpec = 7
            Case "0822"
                passo = 25
                DiaSpec = 7.94
            Case "2512", "2522", "2525"
                passo = 25
                DiaSpec = 9.52
            Case "1026"
                passo = 30
                DiaSpec = 9.52
            Case "1226"
                passo = 30
                DiaSpec = 12
            Case "1235"
                passo = 40
                DiaSpec = 12
            Case "0517R"
                passo = 20
                DiaSpec = 5
            Case "0722R"
                passo = 25
                DiaSpec = 7
            Case "0822R", "0822K"
                passo = 25
                DiaSpec = 7.94
            Case "2512R", "2522R", "2522N", "2525R"
                passo = 25
                DiaSpec = 9.52
            Case "1026R"
                passo = 30
                DiaSpec = 9.52
            Case "1226R"
                passo = 30
                DiaSpec = 12
            Case "1235R", "1235S"
                passo = 40
                DiaSpec = 12
        End Select
        ' Header tube weight times ValoreE5, from length, outside diameter and wall: (D² − (D −
        ' 2s)²)·π/4 is the wall section. Tube letter S rescales it by
        ' SpessoreCuBocchettone·ValoreH5·1.15 over the copper price and then by 3.5. ValoreW5/47
        ' is added as a fixed share before the circuit factors.
        Dim MVascaSpec As Single = LTuboSpec / 1000 * (Math.Pow(TubeDiameterSpec, 2) - Math.Pow(TubeDiameterSpec - 2 * SpessTubiSpec, 2)) * Math.PI / 4 / 1000 * SpessoreCuCoperchio * ValoreE5 / 1000
        If DSpec = "S" Then
            MVascaSpec = MVascaSpec * (SpessoreCuBocchettone * ValoreH5 * 1.15 / SpessoreCuCoperchio / ValoreE5) + ValoreW5 / 47
        Else
            MVascaSpec = MVascaSpec + ValoreW5 / 47
        End If
        If DSpec = "S" Then
            MVascaSpec = MVascaSpec * 3.5
        Else
            MVascaSpec = MVascaSpec * 1
        End If
        MVascaSpec = MVascaSpec * (0.55 * KRapportoCircSpec * (DiaSpec / 9.52) ^ 0.3 + KNumeroSpec * (TubeDiameterSpec / 42) ^ 0.3)
        ' Size scaling: above 42 the diameter ratio to 42 is raised to 0.7, below 20 the ratio to
        ' 20, and in between only (1 + ValoreR12) and the mixing factor apply.
        If TubeDiameterSpec > 42 Then
            MVascaSpec = MVascaSpec * ((TubeDiameterSpec / 42) ^ 0.7 * (1 + ValoreR12)) * KCalMisceleSpec
        Else
            If TubeDiameterSpec < 20 Then
                MVascaSpec = MVascaSpec * ((TubeDiameterSpec / 20) ^ 0.7 * (1 + ValoreR12)) * KCalMisceleSpec
            Else
                MVascaSpec = MVascaSpec * (1 + ValoreR12) * KCalMisceleSpec
            End If
        End If
        ' Same pipeline as MVascaSpec, repeated with the cover, convogliatore and staffone tube
        ' inputs; a change to the formula has to be made in all four blocks.
        Dim MCoperchioSpec As Single = LTuboCoperchioSpec / 1000 * (Math.Pow(TubeDiameterCoperchioSpec, 2) - Math.Pow(TubeDiameterCoperchioSpec - 2 * SpessTubiCoperchioSpec, 2)) * Math.PI / 4 / 1000 * SpessoreCuCoperchio * ValoreE5 / 1000
        If DSpec = "S" Then
            MCoperchioSpec = MCoperchioSpec * (SpessoreCuBocchettone * ValoreH5 * 1.15 / SpessoreCuCoperchio / ValoreE5) + ValoreW5 / 47
        Else
            MCoperchioSpec = MCoperchioSpec + ValoreW5 / 47

        End If
        If DSpec = "S" Then
            MCoperchioSpec = MCoperchioSpec * 3.5
        Else
            MCoperchioSpec = MCoperchioSpec * 1

        End If
        MCoperchioSpec = MCoperchioSpec * (0.55 * KRapportoCircCopSpec * (DiaSpec / 9.52) ^ 0.3 + KNumeroCopSpec * (TubeDiameterCoperchioSpec / 42) ^ 0.3)
        If TubeDiameterCoperchioSpec > 42 Then
            MCoperchioSpec = MCoperchioSpec * ((TubeDiameterCoperchioSpec / 42) ^ 0.7 * (1 + ValoreR12)) * KCalMisceleCopSpec
        Else
            If TubeDiameterCoperchioSpec < 20 Then
                MCoperchioSpec = MCoperchioSpec * ((TubeDiameterCoperchioSpec / 20) ^ 0.7 * (1 + ValoreR12)) * KCalMisceleCopSpec
            Else
                MCoperchioSpec = MCoperchioSpec * (1 + ValoreR12) * KCalMisceleCopSpec

            End If
        End If
        Dim MConvogliatoreSpec As Single = LTuboConvogliatoreSpec / 1000 * (Math.Pow(TubeDiameterConvogliatoreSpec, 2) - Math.Pow(TubeDiameterConvogliatoreSpec - 2 * SpessTubiConvogliatoreSpec, 2)) * Math.PI / 4 / 1000 * SpessoreCuCoperchio * ValoreE5 / 1000
        If DSpec = "S" Then
            MConvogliatoreSpec = MConvogliatoreSpec * (SpessoreCuBocchettone * ValoreH5 * 1.15 / SpessoreCuCoperchio / ValoreE5) + ValoreW5 / 47
        Else
            MConvogliatoreSpec = MConvogliatoreSpec + ValoreW5 / 47
        End If
        If DSpec = "S" Then
            MConvogliatoreSpec = MConvogliatoreSpec * 3.5
        Else
            MConvogliatoreSpec = MConvogliatoreSpec * 1
        End If
        MConvogliatoreSpec = MConvogliatoreSpec * (0.55 * KRapportoCircConvSpec * (DiaSpec / 9.52) ^ 0.3 + KNumeroConvSpec * (TubeDiameterConvogliatoreSpec / 42) ^ 0.3)
        If TubeDiameterConvogliatoreSpec > 42 Then
            MConvogliatoreSpec = MConvogliatoreSpec * ((TubeDiameterConvogliatoreSpec / 42) ^ 0.7 * (1 + ValoreR12)) * KCalMisceleConvSpec
        Else
            If TubeDiameterConvogliatoreSpec < 20 Then
                MConvogliatoreSpec = MConvogliatoreSpec * ((TubeDiameterConvogliatoreSpec / 20) ^ 0.7 * (1 + ValoreR12)) * KCalMisceleConvSpec
            Else
                MConvogliatoreSpec = MConvogliatoreSpec * (1 + ValoreR12) * KCalMisceleConvSpec
            End If

        End If
        Dim MStaffoneSpec As Single = LTuboStaffSpec / 1000 * (Math.Pow(TubeDiameterStaffSpec, 2) - Math.Pow(TubeDiameterStaffSpec - 2 * SpessTubiStaffSpec, 2)) * Math.PI / 4 / 1000 * SpessoreCuCoperchio * ValoreE5 / 1000
        If DSpec = "S" Then
            MStaffoneSpec = MStaffoneSpec * (SpessoreCuBocchettone * ValoreH5 * 1.15 / SpessoreCuCoperchio / ValoreE5) + ValoreW5 / 47
        Else
            MStaffoneSpec = MStaffoneSpec + ValoreW5 / 47
        End If
        If DSpec = "S" Then
            MStaffoneSpec = MStaffoneSpec * 3.5
        Else
            MStaffoneSpec = MStaffoneSpec * 1
        End If
        MStaffoneSpec = MStaffoneSpec * (0.55 * KRapportoCircStaffSpec * (DiaSpec / 9.52) ^ 0.3 + KNumeroStaffSpec * (TubeDiameterStaffSpec / 42) ^ 0.3)
        If TubeDiameterStaffSpec > 42 Then
            MStaffoneSpec = MStaffoneSpec * ((TubeDiameterStaffSpec / 42) ^ 0.7 * (1 + ValoreR12)) * KCalMisceleStaffSpec
        Else
            If TubeDiameterStaffSpec < 20 Then
                MStaffoneSpec = MStaffoneSpec * ((TubeDiameterStaffSpec / 20) ^ 0.7 * (1 + ValoreR12)) * KCalMisceleStaffSpec
            Else
                MStaffoneSpec = MStaffoneSpec * (1 + ValoreR12) * KCalMisceleStaffSpec
            End If
        End If
        ' L of 2500 and up, or either 1226 geometry, sets the note "Spezzoni-setti intermedi?".
        Dim NotePolvereSecca As String = ""
        If LSpec >= 2500 Or Geom = "1226" Or Geom = "1226R" Then
            NotePolvereSecca = "Spezzoni-setti intermedi?"

        End If
        Dim NotePrimaLav As String = ""
        ' Booleans in VB arithmetic are −1 for True and 0 for False, so each product of conditions
        ' is ±1 when all of them hold and 0 otherwise. Only one Geom factor can be true, and the
        ' sums inside a term add products of equal sign, so the total is nonzero exactly when the
        ' coil fits one geometry's limits. Example: 0822, 40 tubes, L 1500, 4 rows, letter L
        ' passes and the note stays empty; 8 rows gives "Mand. orizzontale!". R-suffixed
        ' geometries match no term and always get the note.
        If (Geom = "0822") * (tprSpec <= 60) * (LSpec <= 2500) * (rSpec <= 6) * (LSpec >= 200) * (DSpec <> "K") + (Geom = "2522") * ((tprSpec <= 60) * (LSpec <= 2500) * (rSpec <= 6) + (tprSpec <= 50) * (LSpec <= 2040) * (rSpec <= 8)) * (LSpec >= 160) + (Geom = "2525") * (tprSpec <= 40) * (rSpec <= 6) * (LSpec <= 1600) * (LSpec >= 190) + (Geom = "2512") * (tprSpec <= 30) * (LSpec <= 1600) * (rSpec <= 12) * (LSpec >= 190) + (Geom = "0517") * (LSpec <= 2200) * (LSpec >= 120) * ((tprSpec <= 66) * (rSpec <= 4) + (tprSpec <= 55) * (rSpec <= 5) + (tprSpec <= 40) * (rSpec <= 6)) <> 0 Then
            NotePrimaLav = ""
        Else
            NotePrimaLav = "Mand. orizzontale!"

        End If
        Dim NoteSecondaLav As String = ""
        ' Any one of these conditions sets the manual-welding note: fin types K, I, P, G,
        ' aluminium frames, the base 0517 geometry, tube letters K or N, or L above 2000.
        If TipoAlettaSpec = "K" Or TipoAlettaSpec = "I" Or TipoAlettaSpec = "P" Or TipoAlettaSpec = "G" Or MatLamiereSpec = "AL" Or Geom = "0517" Or DSpec = "K" Or DSpec = "N" Or LSpec > 2000 Then
            NoteSecondaLav = "Sald. manuale!"

        End If
        ' Coil depth, rows × oblique pitch, e.g. 4 × 21.65 = 86.6.
        Dim ProfonditaPacco As Single = rSpec * passoObliquo
        Dim PesoFalsaSpalla As Single = 0
        If FalsaSpallaSpec = "" Or FalsaSpallaSpec = "NO" Then
            PesoFalsaSpalla = 0
        Else
            ' False-shoulder weight: shoulders × (depth + 10) × face height × sheet thickness,
            ' each scaled by 1000, then times the material factor. Example: 2 shoulders, depth
            ' 86.6, 20 tubes at 25, thickness 1.5, material Z gives 2 × 0.0966 × 0.5 × 0.0015 ×
            ' 7850 ≈ 1.14. A code outside the five leaves only the volume.
            PesoFalsaSpalla = NSpalleSpec * ((ProfonditaPacco + 10) / 1000) * (tprSpec * passo / 1000) * SpessLamiereSpec / 1000
            Select Case FalsaSpallaSpec
                Case "Z"
                    PesoFalsaSpalla = PesoFalsaSpalla * SpessoreAlStaffone
                Case "AL"
                    PesoFalsaSpalla = PesoFalsaSpalla * SpessoreAlBocchettone
                Case "CO"
                    PesoFalsaSpalla = PesoFalsaSpalla * SpessoreOtTelaio
                Case "OT"
                    PesoFalsaSpalla = PesoFalsaSpalla * SpessoreOtSpalla
                Case "IN"
                    PesoFalsaSpalla = PesoFalsaSpalla * SpessoreInTelaio
            End Select
        End If
        ' False-shoulder cost has three parts. First, the weight × 1.2 × the material price
        ' (ValoreR5 for Z, S5 AL, T5 CO, U5 OT, V5 IN). Second, a punching term 12000 × weight /
        ' thickness / factor, scaled by the price ratio to ValoreR5 raised to 0.2. Third, per
        ' shoulder, one minute plus 0.1 per 25 of doubled perimeter, at ValoreW5 per 60 minutes.
        ' "NO" or an empty code costs 0.
        Dim CostoFalsaSpalla As Single = 0
        If FalsaSpallaSpec = "" Or FalsaSpallaSpec = "NO" Then
            CostoFalsaSpalla = 0
        Else
            Select Case FalsaSpallaSpec
                Case "Z"
                    CostoFalsaSpalla = PesoFalsaSpalla * 1.2 * ValoreR5 + 12000 * PesoFalsaSpalla / SpessLamiereSpec / SpessoreAlStaffone * (ValoreR5 / ValoreR5) ^ 0.2 + NSpalleSpec * (1 + (ProfonditaPacco + 6 + tprSpec * passo) * 2 / 25 * 0.1) / 60 * ValoreW5
                Case "AL"
                    CostoFalsaSpalla = PesoFalsaSpalla * 1.2 * ValoreS5 + 12000 * PesoFalsaSpalla / SpessLamiereSpec / SpessoreAlBocchettone * (ValoreS5 / ValoreR5) ^ 0.2 + NSpalleSpec * (1 + (ProfonditaPacco + 6 + tprSpec * passo) * 2 / 25 * 0.1) / 60 * ValoreW5
                Case "CO"
                    CostoFalsaSpalla = PesoFalsaSpalla * 1.2 * ValoreT5 + 12000 * PesoFalsaSpalla / SpessLamiereSpec / SpessoreOtTelaio * (ValoreT5 / ValoreR5) ^ 0.2 + NSpalleSpec * (1 + (ProfonditaPacco + 6 + tprSpec * passo) * 2 / 25 * 0.1) / 60 * ValoreW5
                Case "OT"
                    CostoFalsaSpalla = PesoFalsaSpalla * 1.2 * ValoreU5 + 12000 * PesoFalsaSpalla / SpessLamiereSpec / SpessoreOtSpalla * (ValoreU5 / ValoreR5) ^ 0.2 + NSpalleSpec * (1 + (ProfonditaPacco + 6 + tprSpec * passo) * 2 / 25 * 0.1) / 60 * ValoreW5
                Case "IN"
                    CostoFalsaSpalla = PesoFalsaSpalla * 1.2 * ValoreV5 + 12000 * PesoFalsaSpalla / SpessLamiereSpec / SpessoreInTelaio * (ValoreV5 / ValoreR5) ^ 0.2 + NSpalleSpec * (1 + (ProfonditaPacco + 6 + tprSpec * passo) * 2 / 25 * 0.1) / 60 * ValoreW5
            End Select
        End If
        Dim NoteOverOverSecondaLav As String = ""
        ' Same boolean arithmetic as the horizontal-expansion note with the row limits reversed:
        ' within the length and tube limits, coils with more rows than one pass allows get "Mand.
        ' in + volte". The 0822 term here has no DSpec <> "K" factor.
        If (Geom = "0822") * (tprSpec <= 60) * (LSpec <= 2500) * (rSpec > 6) * (LSpec >= 200) + (Geom = "2522") * ((tprSpec <= 60) * (LSpec <= 2500) * (rSpec > 6) + (tprSpec <= 50) * (LSpec <= 2040) * (rSpec > 8)) * (LSpec >= 160) + (Geom = "2525") * (tprSpec <= 40) * (rSpec > 6) * (LSpec <= 1600) * (LSpec >= 190) + (Geom = "2512") * (tprSpec <= 30) * (LSpec <= 1600) * (rSpec > 12) * (LSpec >= 190) + (Geom = "0517") * (LSpec <= 2200) * (LSpec >= 120) * ((tprSpec <= 66) * (rSpec > 4) + (tprSpec <= 55) * (rSpec > 5) + (tprSpec <= 40) * (rSpec > 6)) <> 0 Then
            NoteOverOverSecondaLav = "Mand. in + volte"
        End If
        Dim NoteTipoTrasp As String = "Trasp.Blygold"
        ' Distributor count: CtotSpec for the evaporator-type flows E, E/C and C/E, and 0 for C,
        ' W, H, S, any other code, or when cSpec is 0.
        Dim PercTrasp As Single = 0
        If cSpec = 0 Then
            PercTrasp = 0
        Else
            Select Case FlussoSpec
                Case "C"
                    PercTrasp = 0 * CtotSpec
                Case "E"
                    PercTrasp = 1 * CtotSpec
                Case "E/C"
                    PercTrasp = 1 * CtotSpec
                Case "C/E"
                    PercTrasp = 1 * CtotSpec
                Case "W"
                    PercTrasp = 0 * CtotSpec
                Case "H"
                    PercTrasp = 0 * CtotSpec
                Case "S"
                    PercTrasp = 0 * CtotSpec
            End Select

        End If
        ' With Cavallotti each circuit set needs two distributors, so the count doubles.
        Dim NoteTrasp As Single = 0
        If CavallottiSpec = "Sì" Then
            NoteTrasp = PercTrasp * 2
        Else
            NoteTrasp = PercTrasp
        End If
        ' Circuits fed per distributor, cSpec / CtotSpec, halved with Cavallotti. Example: 80
        ' circuits, Ctot 1 and flow E force Cavallotti, so SFTrasp is 40 and stays inside the
        ' 64-row table.
        Dim SFTrasp As Single = 0
        If CavallottiSpec = "Sì" Then
            SFTrasp = cSpec / CtotSpec / 2
        Else
            SFTrasp = cSpec / CtotSpec / 1
        End If
        ' Only coils with distributors and Cavallotti get CtotSpec extra units, priced later in
        ' CostoDistributori.
        Dim PercFuoriPrezzo As Single = 0
        If PercTrasp > 0 Then
            If CavallottiSpec = "Sì" Then
                PercFuoriPrezzo = CtotSpec * 1
            Else
                PercFuoriPrezzo = CtotSpec * 0

            End If
        Else
            PercFuoriPrezzo = 0

        End If
        ' Face quantity tprSpec × L × passo scaled by 1e6, e.g. 20 × 2000 × 25 gives 1.0. The
        ' painting formulas use it, and Option3TS switches formula at 2.
        Dim MaterialeNecessario As Single = tprSpec * LSpec * passo / 1000000
        ' Frame height: the larger of the sheet depth and rows × oblique pitch + 6. Example: 4
        ' rows of 21.65 give 92.6, so a 120 sheet depth wins.
        Dim altez As Single = Math.Max(ProfLamiereSpec, passoObliquo * rSpec + 6)
        ' Computed with the depth as passed, then recomputed after ProfLamiereSpec may be raised,
        ' so only the second value reaches packaging; each bend adds 0.25 × L.
        Dim Interasse As Single = (300 + altez * Math.Min(ValoreJ21, ValoreE19) + 0.25 * LSpec * NpiegheSpec) / 1000
        Dim Dia As Single = 0
        Dim DiaTubo As Single = 0
        ' Dia is 0, so DiaTubo is 4 for the 5 tube of the 0517 geometries and 5 for all others; it
        ' is the tube size in TAD and the circuito column.
        If Dia = 0 Then
            If DiaSpec = 5 Then
                DiaTubo = 4
            Else
                DiaTubo = 5
            End If
        Else
            DiaTubo = Dia
        End If
        Dim CostoCircuito As Single = 0
        ' The SFTrasp <= 64 guard keeps the row index inside the table; above it CostoCircuito
        ' stays 0. The cost is distributors × table value × a blend of tube price (ValoreE5/9.8)
        ' and labour (ValoreW5/61.6) × (1 + SFTrasp/100).
        If SFTrasp <= 64 Then
            CostoCircuito = NoteTrasp * circuito(SFTrasp, DiaTubo) * (0.55 * ValoreE5 / 9.8 + 0.45 * ValoreW5 / 61.6) * (1 + SFTrasp / 100)
        End If
        Dim SpessMat As Single = 0
        Dim Spess As Integer = 0
        ' Spess is 0, so the tube wall is 0.5.
        If Spess = 0 Then
            SpessMat = 0.5
        Else
            SpessMat = Spess
        End If
        Dim LunghezzaColl As Single = 0
        Dim LunTuboColl As Single = 0
        ' LunghezzaColl is 0, so the tube length is tprSpec × passo × 0.75, e.g. 20 × 25 × 0.75 =
        ' 375.
        If LunghezzaColl = 0 Then
            LunTuboColl = tprSpec * passo * 0.75
        Else
            If ImbrSpec = "EMB" Then
                LunTuboColl = LunTuboColl / 1
            Else
                LunTuboColl = LunTuboColl / CtotSpec ^ 0.6
            End If
            LunTuboColl = LunghezzaColl
        End If
        ' Small-tube cost: wall section π(D²/4 − (D − 2s)²/4) × length × 1.1 × circuits ×
        ' SpessoreCuSpalla / 1e9 × ValoreD5. Example: D 5 and wall 0.5 give 7.07, and with 375
        ' length and 12 circuits the factor before ValoreD5 is about 0.311.
        Dim TAD As Single = Math.PI * (DiaTubo ^ 2 / 4 - (DiaTubo - SpessMat * 2) ^ 2 / 4) * LunTuboColl * 1.1 * cSpec * SpessoreCuSpalla / 1000000000 * ValoreD5
        Dim FC As Single
        Dim FC1 As Single
        ' Pressure factor: 1 for W, H and S flows; otherwise 1.2 for the "Altro < 35bar" class and
        ' 1 for the others. FC1 is written only on the second path.
        If FlussoSpec = "W" Or FlussoSpec = "H" Or FlussoSpec = "S" Then
            FC = 1
        Else
            If CollSpec = "Altro < 35bar" Then
                FC1 = 1.2
            Else
                FC1 = 1
            End If
            FC = FC1
        End If
        ' Header sizing load: circuits per Ctot × (DiaSpec/9.52)^1.75 × FC, e.g. 12 circuits, Ctot
        ' 2, D 9.52 and FC 1.2 give 7.2.
        Dim VI As Single = cSpec / CtotSpec * (DiaSpec / 9.52) ^ 1.75 * FC
        Dim H7 As Single = 0
        ' Inlet header size from VI, with one step table for W, H and S flows and another for the
        ' rest; cases are tried top-down, so VI 7.2 gives 22 in both. In the second table Case 1
        ' matches exactly 1, and any other VI up to 2 falls to the next case, giving 12.
        If FlussoSpec = "W" Or FlussoSpec = "H" Or FlussoSpec = "S" Then
            Select Case VI
                Case Is <= 3
                    H7 = 16
                Case Is <= 8
                    H7 = 22
                Case Is <= 14
                    H7 = 28
                Case Is <= 21
                    H7 = 35
                Case Is <= 30
                    H7 = 42
                Case Is <= 50
                    H7 = 54
                Case Is <= 75
                    H7 = 67
                Case Is <= 110
                    H7 = 76
                Case Is <= 200
                    H7 = 108
                Case Is > 200
                    H7 = 146
            End Select
        Else
            Select Case VI
                Case 1
                    H7 = 10
                Case Is <= 2
                    H7 = 12
                Case Is <= 3.5
                    H7 = 16
                Case Is <= 5.75
                    H7 = 18
                Case Is <= 8.75
                    H7 = 22
                Case Is <= 15
                    H7 = 28
                Case Is <= 27.5
                    H7 = 35
                Case Is <= 45
                    H7 = 42
                Case Is <= 70
                    H7 = 48
                Case Is <= 87.5
                    H7 = 54
                Case Is <= 125
                    H7 = 67
                Case Is <= 175
                    H7 = 76
                Case Is > 175
                    H7 = 108
            End Select
        End If

        Dim HD35 As Single = 0

        ' Inlet header wall by size H7, and the branch order picks the table. W, H and S flows
        ' come first whatever the refrigerant, then the "Altro < 35bar" class. The third test
        ' holds for R410A or any article other than "TS 150°C", so the last table is reached only
        ' by A2L-A3 with "TS 150°C"; it has thicker walls at most sizes from 42 up. Example: H7 22
        ' gives 0.9 everywhere, and H7 54 gives 1.5, 1.5, 2 and 2.
        If FlussoSpec = "W" Or FlussoSpec = "H" Or FlussoSpec = "S" Then
            Select Case H7
                Case Is <= 10
                    HD35 = 0.9
                Case Is <= 12
                    HD35 = 0.9
                Case Is <= 16
                    HD35 = 0.9
                Case Is <= 18
                    HD35 = 0.9
                Case Is <= 22
                    HD35 = 0.9
                Case Is <= 28
                    HD35 = 0.9
                Case Is <= 35
                    HD35 = 1
                Case Is <= 42
                    HD35 = 1
                Case Is <= 48
                    HD35 = 1
                Case Is <= 54
                    HD35 = 1.5
                Case Is <= 67
                    HD35 = 2
                Case Is <= 76
                    HD35 = 2
                Case Is <= 108
                    HD35 = 3
                Case Is <= 146
                    HD35 = 4
            End Select
        ElseIf CollSpec = "Altro < 35bar" Then
            Select Case H7
                Case Is <= 10
                    HD35 = 0.65
                Case Is <= 12
                    HD35 = 0.9
                Case Is <= 16
                    HD35 = 0.9
                Case Is <= 18
                    HD35 = 0.9
                Case Is <= 22
                    HD35 = 0.9
                Case Is <= 28
                    HD35 = 0.9
                Case Is <= 35
                    HD35 = 1.5
                Case Is <= 42
                    HD35 = 1.5
                Case Is <= 48
                    HD35 = 1.5
                Case Is <= 54
                    HD35 = 1.5
                Case Is <= 67
                    HD35 = 2
                Case Is <= 76
                    HD35 = 2.5
                Case Is <= 108
                    HD35 = 4
                Case Is <= 146
                    HD35 = 0
            End Select
        ElseIf (CollSpec = "R410A") Or (ArticoloSpec <> "TS 150°C") Then
            Select Case H7
                Case Is <= 10
                    HD35 = 0.65
                Case Is <= 12
                    HD35 = 0.9
                Case Is <= 16
                    HD35 = 0.9
                Case Is <= 18
                    HD35 = 0.9
                Case Is <= 22
                    HD35 = 0.9
                Case Is <= 28
                    HD35 = 1
                Case Is <= 35
                    HD35 = 1.5
                Case Is <= 42
                    HD35 = 1.5
                Case Is <= 48
                    HD35 = 1.5
                Case Is <= 54
                    HD35 = 2
                Case Is <= 67
                    HD35 = 2
                Case Is <= 76
                    HD35 = 2.5
                Case Is <= 108
                    HD35 = 4
                Case Is <= 146
                    HD35 = 0

            End Select

        Else
            Select Case H7
                Case Is <= 10
                    HD35 = 0.65
                Case Is <= 12
                    HD35 = 0.9
                Case Is <= 16
                    HD35 = 0.9
                Case Is <= 18
                    HD35 = 0.9
                Case Is <= 22
                    HD35 = 0.9
                Case Is <= 28
                    HD35 = 1
                Case Is <= 35
                    HD35 = 1.5
                Case Is <= 42
                    HD35 = 2
                Case Is <= 48
                    HD35 = 2.5
                Case Is <= 54
                    HD35 = 2
                Case Is <= 67
                    HD35 = 3
                Case Is <= 76
                    HD35 = 3.5
                Case Is <= 108
                    HD35 = 4
                Case Is <= 146
                    HD35 = 6
            End Select

        End If

        Dim HGG As Single = 0
        ' Header length: embedded circuits with more than one Ctot run the full face plus 200.
        ' Otherwise it is the face share per Ctot plus five header diameters, capped at 200.
        ' Example: 20 tubes at 25, Ctot 2, H7 22 gives 250 + 110 = 360, or 700 embedded.
        If ImbrSpec = "EMB" And CtotSpec > 1 Then
            HGG = tprSpec * passo + 200
        Else
            HGG = tprSpec * passo / CtotSpec + Math.Min(H7 * 5, 200)
        End If
        Dim HN6 As Single = 0
        ' Header count: two per Ctot for every listed flow except E, which gets one; no circuits
        ' or an unlisted code gives 0.
        If cSpec = 0 Then
            HN6 = 0
        Else
            Select Case FlussoSpec
                Case "C"

                    HN6 = 2 * CtotSpec
                Case "E"

                    HN6 = 1 * CtotSpec
                Case "E/C"

                    HN6 = 2 * CtotSpec
                Case "C/E"

                    HN6 = 2 * CtotSpec
                Case "W"

                    HN6 = 2 * CtotSpec
                Case "H"

                    HN6 = 2 * CtotSpec
                Case "S"

                    HN6 = 2 * CtotSpec

            End Select
        End If

        Dim HL As Single = 0
        ' C, C/E and E/C split the headers into inlets here and outlets in HF836. Example: C with
        ' Ctot 2 gives HN6 4, so two inlet and two outlet headers.
        If FlussoSpec = "C" Or FlussoSpec = "C/E" Or FlussoSpec = "E/C" Then
            HL = HN6 / 2
        Else
            HL = HN6
        End If
        Dim HB7 As Single = 0

        ' Outlet header size from VI. W, H and S flows use the same steps as H7, the others a
        ' table one size smaller, e.g. VI 7.2 gives HB7 16 against H7 22.
        If FlussoSpec = "W" Or FlussoSpec = "H" Or FlussoSpec = "S" Then
            Select Case VI
                Case Is <= 3
                    HB7 = 16
                Case Is <= 8
                    HB7 = 22
                Case Is <= 14
                    HB7 = 28
                Case Is <= 21
                    HB7 = 35
                Case Is <= 30
                    HB7 = 42
                Case Is <= 50
                    HB7 = 54
                Case Is <= 75
                    HB7 = 67
                Case Is <= 110
                    HB7 = 76
                Case Is <= 200
                    HB7 = 108
                Case Is > 200
                    HB7 = 146
            End Select
        Else
            Select Case VI
                Case Is <= 1
                    HB7 = 10
                Case Is <= 2
                    HB7 = 10
                Case Is <= 4
                    HB7 = 10
                Case Is <= 6
                    HB7 = 12
                Case Is <= 9
                    HB7 = 16
                Case Is <= 15
                    HB7 = 18
                Case Is <= 28
                    HB7 = 22
                Case Is <= 45
                    HB7 = 28
                Case Is <= 70
                    HB7 = 35
                Case Is <= 88
                    HB7 = 42
                Case Is <= 125
                    HB7 = 48
                Case Is <= 175
                    HB7 = 54
                Case Is > 175
                    HB7 = 67


            End Select
        End If

        Dim C22 As Single
        ' Minimum sheet depth C22. For W and C it is the depth between first and last row plus
        ' both header sizes, rounded up to 10, e.g. 3 × 21.65 + 22 + 16 = 102.95 becomes 110. Any
        ' Funzionamento other than W, C or E leaves C22 at 0.
        Select Case Funzionamento
            Case "W", "C"
                C22 = (Math.Ceiling(((R - 1) * passoObliquo + H7 + HB7) / 10)) * 10 ' arrotonda al 10 superiore
                If C22 < H7 + HB7 Then C22 = (Math.Ceiling((H7 + HB7 + 30) / 10)) * 10 ' arrotonda al 10 superiore
            Case "E"
                ' Distributor body size by circuit count C; a C outside the listed whole-number
                ' ranges, such as 1 or 10.5, leaves 0.
                DiaDistr = 0
                Select Case C
                    Case 2, 3
                        DiaDistr = 35
                    Case 4, 5
                        DiaDistr = 40
                    Case 6, 7
                        DiaDistr = 42
                    Case 8 To 10
                        DiaDistr = 48
                    Case 11 To 14
                        DiaDistr = 56
                    Case 15 To 18
                        DiaDistr = 65
                    Case 19 To 22
                        DiaDistr = 70
                    Case 23 To 26
                        DiaDistr = 80
                    Case 27 To 30
                        DiaDistr = 90
                    Case 31 To 33
                        DiaDistr = 95
                    Case 34 To 38
                        DiaDistr = 105
                    Case 39 To 42
                        DiaDistr = 110
                    Case 43 To 48
                        DiaDistr = 120
                    Case 49 To 57
                        DiaDistr = 140
                    Case 58 To 60
                        DiaDistr = 160
                    Case 61 To 76
                        DiaDistr = 210
                    Case 77 To 96
                        DiaDistr = 280
                    Case 97 To 120
                        DiaDistr = 320
                End Select
                ' Evaporator depth: row span plus outlet size, but at least outlet plus
                ' distributor. Example: C 12 gives 56, and 3 × 21.65 + 16 = 80.95 is above 16 +
                ' 56, so it stays 80.95.
                C22 = (rSpec - 1) * passoObliquo + HB7
                If C22 < Val(HB7) + DiaDistr Then C22 = Val(HB7) + DiaDistr

        End Select
        ' For C and E only, a sheet depth below C22 is raised to the next standard size (120, 180,
        ' 250, 300, then steps of 100 up to 1000). Example: C22 110 gives 120, and 115 gives 180.
        ' A C22 above 990 or a W coil keeps the input, and the raised value goes back through
        ' ByRef ProfLamiera.
        If ProfLamiera < C22 Then
            If Funzionamento = "C" Or Funzionamento = "E" Then
                Select Case C22
                    Case Is <= 110
                        ProfLamiera = 120
                    Case Is <= 170
                        ProfLamiera = 180
                    Case Is <= 240
                        ProfLamiera = 250
                    Case Is <= 290
                        ProfLamiera = 300
                    Case Is <= 390
                        ProfLamiera = 400
                    Case Is <= 490
                        ProfLamiera = 500
                    Case Is <= 590
                        ProfLamiera = 600
                    Case Is <= 690
                        ProfLamiera = 700
                    Case Is <= 790
                        ProfLamiera = 800
                    Case Is <= 890
                        ProfLamiera = 900
                    Case Is <= 990
                        ProfLamiera = 1000
                End Select
            End If
        End If
        ' ProfLamiereSpec was copied before the raise, so it is brought up here and altez and
        ' Interasse are recomputed; frame, cover, convogliatore and painting terms below read the
        ' updated values.
        If ProfLamiereSpec < ProfLamiera Then ProfLamiereSpec = ProfLamiera
        altez = Math.Max(ProfLamiereSpec, passoObliquo * rSpec + 6)
        Interasse = (300 + altez * Math.Min(ValoreJ21, ValoreE19) + 0.25 * LSpec * NpiegheSpec) / 1000

        Dim HJ7 As Single = 0
        ' Outlet header wall from HB7, with the same four tables and branch order as HD35.
        If FlussoSpec = "W" Or FlussoSpec = "H" Or FlussoSpec = "S" Then
            Select Case HB7
                Case Is <= 10
                    HJ7 = 0.9
                Case Is <= 12
                    HJ7 = 0.9
                Case Is <= 16
                    HJ7 = 0.9
                Case Is <= 18
                    HJ7 = 0.9
                Case Is <= 22
                    HJ7 = 0.9
                Case Is <= 28
                    HJ7 = 0.9
                Case Is <= 35
                    HJ7 = 1
                Case Is <= 42
                    HJ7 = 1
                Case Is <= 48
                    HJ7 = 1
                Case Is <= 54
                    HJ7 = 1.5
                Case Is <= 67
                    HJ7 = 2
                Case Is <= 76
                    HJ7 = 2
                Case Is <= 108
                    HJ7 = 3
                Case Is <= 146
                    HJ7 = 4
            End Select
        ElseIf CollSpec = "Altro < 35bar" Then
            Select Case HB7
                Case Is <= 10
                    HJ7 = 0.65
                Case Is <= 12
                    HJ7 = 0.9
                Case Is <= 16
                    HJ7 = 0.9
                Case Is <= 18
                    HJ7 = 0.9
                Case Is <= 22
                    HJ7 = 0.9
                Case Is <= 28
                    HJ7 = 0.9
                Case Is <= 35
                    HJ7 = 1.5
                Case Is <= 42
                    HJ7 = 1.5
                Case Is <= 48
                    HJ7 = 1.5
                Case Is <= 54
                    HJ7 = 1.5
                Case Is <= 67
                    HJ7 = 2
                Case Is <= 76
                    HJ7 = 2.5
                Case Is <= 108
                    HJ7 = 4
                Case Is <= 146
                    HJ7 = 0
            End Select
        ElseIf (CollSpec = "R410A") Or (ArticoloSpec <> "TS 150°C") Then
            Select Case HB7
                Case Is <= 10
                    HJ7 = 0.65
                Case Is <= 12
                    HJ7 = 0.9
                Case Is <= 16
                    HJ7 = 0.9
                Case Is <= 18
                    HJ7 = 0.9
                Case Is <= 22
                    HJ7 = 0.9
                Case Is <= 28
                    HJ7 = 1
                Case Is <= 35
                    HJ7 = 1.5
                Case Is <= 42
                    HJ7 = 1.5
                Case Is <= 48
                    HJ7 = 1.5
                Case Is <= 54
                    HJ7 = 2
                Case Is <= 67
                    HJ7 = 2
                Case Is <= 76
                    HJ7 = 2.5
                Case Is <= 108
                    HJ7 = 4
                Case Is <= 146
                    HJ7 = 0
            End Select

        Else
            Select Case HB7
                Case Is <= 10
                    HJ7 = 0.65
                Case Is <= 12
                    HJ7 = 0.9
                Case Is <= 16
                    HJ7 = 0.9
                Case Is <= 18
                    HJ7 = 0.9
                Case Is <= 22
                    HJ7 = 0.9
                Case Is <= 28
                    HJ7 = 1
                Case Is <= 35
                    HJ7 = 1.5
                Case Is <= 42
                    HJ7 = 2
                Case Is <= 48
                    HJ7 = 2.5
                Case Is <= 54
                    HJ7 = 2
                Case Is <= 67
                    HJ7 = 3
                Case Is <= 76
                    HJ7 = 3.5
                Case Is <= 108
                    HJ7 = 4
                Case Is <= 146
                    HJ7 = 6

            End Select

        End If
        Dim HF836 As Single = 0
        ' Outlet headers exist only for C, C/E and E/C, as the other half of HN6; other flows keep
        ' 0, which drops the outlet terms below.
        If FlussoSpec = "C" Or FlussoSpec = "C/E" Or FlussoSpec = "E/C" Then
            HF836 = HN6 / 2
        End If
        ' Extra weight added into SUP. It combines the small-tube weight without price and
        ' allowance (TAD / ValoreD5 / 1.1) plus 0.03 per circuit, times the distributor count,
        ' with the wall volumes of the inlet and outlet headers over HGG times their counts, at
        ' SpessoreCuSpalla.
        Dim MiscPerUnicoTelaio35 As Single = (TAD / ValoreD5 / 1.1 + 0.03 * cSpec) * PercTrasp + (Math.PI * (H7 ^ 2 / 4 - (H7 - HD35 * 2) ^ 2 / 4) * HGG * HL + Math.PI * (HB7 ^ 2 / 4 - (HB7 - HJ7 * 2) ^ 2 / 4) * HGG * HF836) * SpessoreCuSpalla / 1000000000
        Dim HG26 As Single = 0
        ' External surface, returned as SupEst. Each fin gives twice the face cell passo ×
        ' passoObliquo minus the tube hole (D + 0.37 for the base 0517, D + 0.5 otherwise), plus
        ' the collar over the gap palSpec/100 − fin thickness. The result is divided by the fin
        ' pitch and multiplied by tubes, rows and L; 0517R takes the 0.5 allowance.
        If Geom = "0517" Then
            HG26 = ((passo * passoObliquo - (DiaSpec + 0.37) ^ 2 * Math.PI / 4) * 2 + (DiaSpec + 0.37 + SpessAlettaSpec * 2) * Math.PI * (palSpec / 100 - SpessAlettaSpec)) * 1 / (palSpec / 100 * 1000) * tprSpec * rSpec * LSpec / 1000
        Else
            HG26 = ((passo * passoObliquo - (DiaSpec + 0.5) ^ 2 * Math.PI / 4) * 2 + (DiaSpec + 0.5 + SpessAlettaSpec * 2) * Math.PI * (palSpec / 100 - SpessAlettaSpec)) * 1 / (palSpec / 100 * 1000) * tprSpec * rSpec * LSpec / 1000
        End If
        ' Packaging height term, (300 + 2 × cover bend + face height)/1000, e.g. 300 + 40 + 500
        ' gives 0.84; Gabbia and Cassa packaging use it.
        Dim COLLCA As Single = (300 + PiegaCoperchioSpec * 2 + tprSpec * passo) / 1000
        Dim TI As Single = 0
        ' Welding-time factor: 2 for tube letter N, 1.4 for the CO2 class, 1 otherwise.
        If DSpec = "N" Then
            TI = 2
        Else
            If CollSpec = "CO2" Then
                TI = 1.4
            Else
                TI = 1
            End If

        End If
        Dim COLMOLT As Single = 0
        ' Header multiplier for welding: 1 for a single Ctot, otherwise 1 + 0.18 per Ctot when
        ' embedded and 0.06 when not, e.g. Ctot 3 gives 1.54 or 1.18.
        If CtotSpec <= 1 Then
            COLMOLT = 1
        Else
            If ImbrSpec = "EMB" Then
                COLMOLT = 1 + 0.18 * CtotSpec
            Else
                COLMOLT = 1 + 0.06 * CtotSpec
            End If
        End If
        Dim TUBI As Single = 0
        If Geom = "0517" Then
            TUBI = ((tprSpec * rSpec - TubiSaltatiSpec) * LSpec / 1000 * (DiaSpec + 0.37 - KImbrFittiziSpec * 2) * Math.PI / 1000)
        Else
            TUBI = ((tprSpec * rSpec - TubiSaltatiSpec) * LSpec / 1000 * (DiaSpec + 0.5 - KImbrFittiziSpec * 2) * Math.PI / 1000)

        End If

        ' Packaging length, (100 + 1.02 × L + H7)/1000, e.g. L 2000 and H7 22 give 2.162.
        Dim KAL As Single = (100 + LSpec * 1.02 + H7) / 1000
        ' Per-circuit labour share, 0.85 × ValoreW5/66.5 per circuit, added into the distributor
        ' cost.
        Dim POL As Single = 0.85 * ValoreW5 / 66.5 * cSpec

        Dim TELAI As Single = 0
        ' Frame (shoulder) weight with a 1.2 allowance: shoulders × (height + bend allowance) ×
        ' (face height + bend allowance + cover bends) × thickness × material factor. An unlisted
        ' material leaves 0.
        Select Case MatLamiereSpec
            Case "Z"
                TELAI = NSpalleSpec * (altez / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000) * (tprSpec * passo / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000 + PiegaCoperchioSpec * NCoperchiSpec / 1000) * SpessLamiereSpec / 1000 * SpessoreAlStaffone * 1.2
            Case "AL"
                TELAI = NSpalleSpec * (altez / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000) * (tprSpec * passo / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000 + PiegaCoperchioSpec * NCoperchiSpec / 1000) * SpessLamiereSpec / 1000 * SpessoreAlBocchettone * 1.2
            Case "CO"
                TELAI = NSpalleSpec * (altez / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000) * (tprSpec * passo / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000 + PiegaCoperchioSpec * NCoperchiSpec / 1000) * SpessLamiereSpec / 1000 * SpessoreOtTelaio * 1.2
            Case "OT"
                TELAI = NSpalleSpec * (altez / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000) * (tprSpec * passo / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000 + PiegaCoperchioSpec * NCoperchiSpec / 1000) * SpessLamiereSpec / 1000 * SpessoreOtSpalla * 1.2
            Case "IN"
                TELAI = NSpalleSpec * (altez / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000) * (tprSpec * passo / 1000 + 2 * PiegaSpallaSpec * NPiegheSpallaSpec / 4 / 1000 + PiegaCoperchioSpec * NCoperchiSpec / 1000) * SpessLamiereSpec / 1000 * SpessoreInTelaio * 1.2

        End Select

        Dim SPA As Single = 0

        ' Cover weight: covers × (height + bend allowance) × (L + bend allowance) × thickness ×
        ' factor × 1.2.
        Select Case MatLamiereSpec
            Case "Z"
                SPA = NCoperchiSpec * (altez / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * (LSpec / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * SpessLamiereSpec / 1000 * SpessoreAlStaffone * 1.2
            Case "AL"
                SPA = NCoperchiSpec * (altez / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * (LSpec / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * SpessLamiereSpec / 1000 * SpessoreAlBocchettone * 1.2
            Case "CO"
                SPA = NCoperchiSpec * (altez / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * (LSpec / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * SpessLamiereSpec / 1000 * SpessoreOtTelaio * 1.2
            Case "OT"
                SPA = NCoperchiSpec * (altez / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * (LSpec / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * SpessLamiereSpec / 1000 * SpessoreOtSpalla * 1.2
            Case "IN"
                SPA = NCoperchiSpec * (altez / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * (LSpec / 1000 + 2 * PiegaCoperchioSpec * NPiegheCoperchioSpec / 4 / 1000) * SpessLamiereSpec / 1000 * SpessoreInTelaio * 1.2

        End Select

        Dim SAGR As Single = 0

        ' Convogliatore weight: (2 heights + face height) × (L + shoulder bend) × thickness ×
        ' count × factor × 1.2.
        Select Case MatLamiereSpec
            Case "Z"
                SAGR = (altez / 1000 * 2 + tprSpec * passo / 1000) * (LSpec / 1000 + PiegaSpallaSpec / 1000) * SpessLamiereSpec / 1000 * NConvolSpec * SpessoreAlStaffone * 1.2
            Case "AL"
                SAGR = (altez / 1000 * 2 + tprSpec * passo / 1000) * (LSpec / 1000 + PiegaSpallaSpec / 1000) * SpessLamiereSpec / 1000 * NConvolSpec * SpessoreAlBocchettone * 1.2
            Case "CO"
                SAGR = (altez / 1000 * 2 + tprSpec * passo / 1000) * (LSpec / 1000 + PiegaSpallaSpec / 1000) * SpessLamiereSpec / 1000 * NConvolSpec * SpessoreOtTelaio * 1.2
            Case "OT"
                SAGR = (altez / 1000 * 2 + tprSpec * passo / 1000) * (LSpec / 1000 + PiegaSpallaSpec / 1000) * SpessLamiereSpec / 1000 * NConvolSpec * SpessoreOtSpalla * 1.2
            Case "IN"
                SAGR = (altez / 1000 * 2 + tprSpec * passo / 1000) * (LSpec / 1000 + PiegaSpallaSpec / 1000) * SpessLamiereSpec / 1000 * NConvolSpec * SpessoreInTelaio * 1.2
        End Select

        Dim LUG As Single = 0
        ' Total tube length: each tube counts L × 1.04 + 0.032 after scaling by 1000, e.g. 80
        ' tubes at L 1000 give 85.76. Bent coils with developed rows add each row's own length,
        ' e.g. 0822 with 2 rows gives 20 × (1.072 + 1.107) ≈ 43.6, with skipped tubes removed as a
        ' share.
        If NpiegheSpec = 0 Then
            LUG = ((tprSpec * rSpec - TubiSaltatiSpec) * (LSpec / 1000 * 1.04 + 0.032))

        Else

            If SviluppoRanghiSpec = "S" Then
                If rSpec = 1 Then
                    LUG = ((tprSpec * rSpec - TubiSaltatiSpec) * (LSpec / 1000 * 1.04 + 0.032))
                Else
                    If rSpec = 2 Then

                        LUG = tprSpec * (1 - TubiSaltatiSpec / tprSpec / rSpec) * (LSpec / 1000 * 1.04 + 0.032 + (LzSpec / 1000 * 1.04 + 0.032))
                    Else
                        If rSpec = 3 Then

                            LUG = tprSpec * (1 - TubiSaltatiSpec / tprSpec / rSpec) * (LSpec / 1000 * 1.04 + 0.032 + (LzSpec / 1000 * 1.04 + 0.032) + (LtSpec / 1000 * 1.04 + 0.032))
                        Else
                            LUG = ((tprSpec * rSpec - TubiSaltatiSpec) * (LSpec / 1000 * 1.04 + 0.032))
                        End If
                    End If
                End If

            Else

                LUG = ((tprSpec * rSpec - TubiSaltatiSpec) * (LSpec / 1000 * 1.04 + 0.032))

            End If
        End If


        Dim FI As Single = 0
        ' Tube letter R takes a wall 1.2 times KImbrFittiziSpec; an empty DSpec leaves both
        ' factors 0.
        If DSpec = "L" Or DSpec = "N" Or DSpec = "K" Or DSpec = "S" Then
            FI = 1
        ElseIf DSpec = "R" Then
            FI = 1.2
        End If

        Dim FI1 As Single = 0
        If DSpec = "L" Or DSpec = "N" Or DSpec = "K" Or DSpec = "S" Then
            FI1 = 1
        ElseIf DSpec = "R" Then
            FI1 = 1.2
        End If


        ' Turns tube length into wall volume with a 3% allowance, then weight by tube letter.
        ' Example: D 9.52, wall 0.3 and 85.76 give 85.76 × 11.06 × π/4 / 1e6 × 1.03 ≈ 7.7e-4, and
        ' about 6.8 after the L factor.
        LUG = LUG * (DiaSpec * DiaSpec - (DiaSpec - 2 * KImbrFittiziSpec * FI) * (DiaSpec - 2 * KImbrFittiziSpec * FI1)) * 3.1416 / 4 / 1000000 * 1.03
        Select Case DSpec
            Case "L"
                LUG = LUG * SpessoreCuLamiera
            Case "R"
                LUG = LUG * SpessoreCuTelaio
            Case "N"
                LUG = LUG * SpessoreCuConvogliatore
            Case "K"
                LUG = LUG * SpessoreCuStaffone
            Case "S"
                LUG = LUG * SpessoreCuBocchettone
        End Select

        Dim MAT As Single = 0
        ' Summed row length for the fins: L for 0 rows, L + Lz or L + Lz + Lt for 2 or 3 rows,
        ' otherwise L × rows.
        If rSpec = 0 Then
            MAT = LSpec
        Else

            If rSpec = 2 Then
                MAT = LSpec + LzSpec
            Else
                If rSpec = 3 Then
                    MAT = LSpec + LzSpec + LtSpec
                Else
                    MAT = LSpec * rSpec
                End If
            End If
        End If

        ' Fin weight: MAT/(palSpec/100) fins over all rows, times face height, row depth
        ' passoObliquo and SpessAlettaSpec/10000, plus 7%, times the fin type's factor. An
        ' unlisted fin type leaves MAT as a length, and that length is then priced.
        Select Case TipoAlettaSpec
            Case "A"
                MAT = MAT / (palSpec / 100) * tprSpec * passo / 1000 * passoObliquo / 1000 * SpessAlettaSpec / 10000 * 1.07 * SpessoreAlLamiera
            Case "T"
                MAT = MAT / (palSpec / 100) * tprSpec * passo / 1000 * passoObliquo / 1000 * SpessAlettaSpec / 10000 * 1.07 * SpessoreAlLamiera
            Case "I"
                MAT = MAT / (palSpec / 100) * tprSpec * passo / 1000 * passoObliquo / 1000 * SpessAlettaSpec / 10000 * 1.07 * SpessoreAlTelaio
            Case "K"
                MAT = MAT / (palSpec / 100) * tprSpec * passo / 1000 * passoObliquo / 1000 * SpessAlettaSpec / 10000 * 1.07 * SpessoreAlTelaio
            Case "P"
                MAT = MAT / (palSpec / 100) * tprSpec * passo / 1000 * passoObliquo / 1000 * SpessAlettaSpec / 10000 * 1.07 * SpessoreAlSpalla
            Case "G"
                MAT = MAT / (palSpec / 100) * tprSpec * passo / 1000 * passoObliquo / 1000 * SpessAlettaSpec / 10000 * 1.07 * SpessoreAlCoperchio
            Case "C"
                MAT = MAT / (palSpec / 100) * tprSpec * passo / 1000 * passoObliquo / 1000 * SpessAlettaSpec / 10000 * 1.07 * SpessoreAlConvogliatore
            Case "S"
                MAT = MAT / (palSpec / 100) * tprSpec * passo / 1000 * passoObliquo / 1000 * SpessAlettaSpec / 10000 * 1.07 * SpessoreAlConvogliatore

        End Select
        Dim SCS As Single = 0
        ' Return bends to buy: half the tubes plus half the spezzoni, minus the circuits, floored.
        ' It is 0 when the circuits reach that half-count, or exceed the tube count. Example: 80
        ' tubes, no spezzoni, 12 circuits gives 40 − 12 = 28.
        If ((tprSpec * rSpec - TubiSaltatiSpec) / 2 + SpezzoniSpec / 2) <= cSpec And cSpec <= (tprSpec * rSpec - TubiSaltatiSpec) Then

            SCS = 0
        Else
            If cSpec > (tprSpec * rSpec - TubiSaltatiSpec) Then
                SCS = 0
            Else
                SCS = Math.Floor((tprSpec * rSpec - TubiSaltatiSpec) / 2 + SpezzoniSpec / 2 - cSpec)
            End If

        End If
        ' Net coil weight: the 1.2, 1.03 and 1.07 allowances are divided back out, then 0.0065 per
        ' return bend, the extra header weight and the false shoulder are added; SUP drives most
        ' labour times below.
        Dim SUP As Single = TELAI / 1.2 + SPA / 1.2 + SAGR / 1.2 + LUG / 1.03 + MAT / 1.07 + SCS * 0.0065 + MiscPerUnicoTelaio35 + PesoFalsaSpalla
        Dim DPI As Single = 0

        Select Case MatLamiereSpec
            Case "Z"
                DPI = SpessoreAlStaffone
            Case "AL"
                DPI = SpessoreAlBocchettone
            Case "CO"
                DPI = SpessoreOtTelaio
            Case "OT"
                DPI = SpessoreOtSpalla
            Case "IN"
                DPI = SpessoreInTelaio
        End Select

        ' Frame and cover working minutes: 0.09 per bend plus 0.25 (0.15 for covers) × the weight
        ' normalised to the 7850 factor, times that weight^0.2. DPI first holds the material
        ' factor, so different sheet materials are compared on the same basis.
        DPI = (0.09 * NPiegheSpallaSpec + 0.25 * TELAI * 7850 / DPI) * (TELAI * 7850 / DPI) ^ 0.2 + (0.09 * NPiegheCoperchioSpec + 0.15 * SPA * 7850 / DPI) * (SPA * 7850 / DPI) ^ 0.2

        ' Half the tubes scaled by √(L/1000) × 0.08.
        Dim Oc36 As Single = 0.08 * (LSpec / 1000) ^ 0.5 * (tprSpec * rSpec - TubiSaltatiSpec) / 2

        Dim Opzione2 As Single = 0
        ' Assembly minutes: covers or convogliatori are each charged per shoulder from height and
        ' face height plus 0.06 × SUP^0.8 + 0.2. Convogliatori take priority over covers, and a
        ' coil with neither gets 0.
        If NConvolSpec = 0 Then
            If NCoperchiSpec = 0 Then
                Opzione2 = 0
            Else
                Opzione2 = NCoperchiSpec * NSpalleSpec * (altez / 25 * 0.12 + 0.5) + 0.06 * SUP ^ 0.8 + 0.2
            End If
        Else
            Opzione2 = NConvolSpec * NSpalleSpec * ((altez / 25 * 2 + tprSpec * passo / 25 * 0.5) * 0.12 + 0.5) + 0.06 * SUP ^ 0.8 + 0.2

        End If

        If NpiegheSpec = 0 Then
            Opzione2 = Opzione2 + 0
        Else
            ' Bent coils add 0.2 + 0.02 × SUP^0.8 plus the face height × 0.001 per extra row.
            Opzione2 = Opzione2 + 0.2 + 0.02 * SUP ^ 0.8 + tprSpec * passo * 0.001 * (rSpec - 1)

        End If
        Dim LavMaccWS As Single = 0


        ' Tube insertion: 7 per pair of tubes, with spezzoni counted whole, × (L/1000)^0.7, plus
        ' handling 3 × SUP + 13 weighted by 2/√rows up to four rows. Example: 80 tubes, L 1000,
        ' SUP 50, 4 rows gives 280 + 163 = 443, then 7.38 after the division by 60; bent coils add
        ' 30% per extra row.
        If rSpec <= 4 Then
            LavMaccWS = 7 * ((tprSpec * rSpec - TubiSaltatiSpec) / 2 - SpezzoniSpec / 2 + SpezzoniSpec) * (LSpec / 1000) ^ 0.7 + (3 * SUP + 13) * 2 / rSpec ^ 0.5
        Else
            LavMaccWS = 7 * ((tprSpec * rSpec - TubiSaltatiSpec) / 2 - SpezzoniSpec / 2 + SpezzoniSpec) * (LSpec / 1000) ^ 0.7 + (3 * SUP + 13) * 1

        End If
        If NpiegheSpec = 0 Then
            LavMaccWS = LavMaccWS / 60 * 1
        Else
            LavMaccWS = LavMaccWS / 60 * (1 + 0.3 * (rSpec - 1))
        End If

        Dim LavMaccES As Single = 0
        ' Fin stacking: fins over all rows / 3900 / 10, doubled for tube letter N. Example: 80
        ' tubes, L 1000, palSpec 23.2 gives 344828 / 3900 / 10 ≈ 8.84.
        If DSpec = "N" Then
            LavMaccES = tprSpec * rSpec * LSpec / (palSpec / 100) / 3900 * 2 / 10
        Else
            LavMaccES = tprSpec * rSpec * LSpec / (palSpec / 100) / 3900 * 1 / 10
        End If
        If NpiegheSpec = 0 Then
            LavMaccES = LavMaccES * 1
        Else
            LavMaccES = LavMaccES * (1 + 0.1 * (rSpec - 1))
        End If
        ' Row counts 5, 7, 11 and above 12 take 10% more.
        If rSpec = 5 Or rSpec = 7 Or rSpec = 11 Or rSpec > 12 Then
            LavMaccES = LavMaccES * 1.1
        Else
            LavMaccES = LavMaccES * 1
        End If

        Dim LavolanteSpall As Single = 0
        ' Header work: (0.15 × SUP + 0.45) × √Ctot for E, C, E/C, C/E and 0.14 × SUP for W, S, H;
        ' other flow codes give 0.
        If FlussoSpec = "E" Or FlussoSpec = "C" Or FlussoSpec = "E/C" Or FlussoSpec = "C/E" Then
            LavolanteSpall = (0.15 * SUP + 0.45) * CtotSpec ^ 0.5
        Else
            If FlussoSpec = "W" Or FlussoSpec = "S" Or FlussoSpec = "H" Then
                LavolanteSpall = (0.14 * SUP + 0.45) * CtotSpec ^ 0.5
            Else
                LavolanteSpall = 0
            End If
        End If
        ' Doubled for tube letters N and S, six times for the CO2 class.
        If DSpec = "N" Or DSpec = "S" Then
            LavolanteSpall = LavolanteSpall * 2
        Else
            If CollSpec = "CO2" Then
                LavolanteSpall = LavolanteSpall * 6
            Else
                LavolanteSpall = LavolanteSpall * 1
            End If
        End If
        ' Only the slower of fin stacking and tube insertion counts.
        Dim LER As Single = DPI + Oc36 + Opzione2 + Math.Max(LavMaccES, LavMaccWS) + LavolanteSpall
        Dim CH36 As Single = 0
        ' Manual welding minutes per return bend: 0.4, or for letter S a blend of 3.5 and 8
        ' weighted by ValoreP19.
        If DSpec = "S" Then
            CH36 = SCS * ((1 - ValoreP19) * 3.5 + ValoreP19 * 8)
        Else
            CH36 = SCS * 0.4

        End If
        Dim AVZ5 As Single = 0
        ' Internal volume, returned as VolInt. The 1.2 wall factor for R is held in AVZ5 first,
        ' then replaced by (L + 40) × tubes × bore area / 1e6. Example: 2522, L 1000, 80 tubes
        ' gives 1040 × 80 × 9.42² × π/4 / 1e6 ≈ 5.80.
        If DSpec = "R" Then
            AVZ5 = 1.2
        Else
            AVZ5 = 1
        End If
        If Geom = "0517" Then
            AVZ5 = (LSpec + 40) * (tprSpec * rSpec - TubiSaltatiSpec) * (DiaSpec + 0.37 - KImbrFittiziSpec * 2 * AVZ5) ^ 2 * Math.PI / 4 / 1000000
        Else
            AVZ5 = (LSpec + 40) * (tprSpec * rSpec - TubiSaltatiSpec) * (DiaSpec + 0.5 - KImbrFittiziSpec * 2 * AVZ5) ^ 2 * Math.PI / 4 / 1000000

        End If
        Dim SEM As Single = 0

        ' Punching cost for shoulders by punch type P, PP or I; any other code gives 0. It scales
        ' with labour rate, frame weight per thickness and the material's price ratio to 0.85
        ' raised to 0.2.
        Select Case PunzSpallaSpec
            Case "P"
                SEM = 6.7139
            Case "PP"
                SEM = 10.3291
            Case "I"
                SEM = 15
        End Select
        SEM = SEM * ValoreW5 / 43 * 1200 * TELAI / SpessLamiereSpec

        Select Case MatLamiereSpec
            Case "Z"
                SEM = SEM / SpessoreAlStaffone * (ValoreR5 / 0.85) ^ 0.2
            Case "AL"
                SEM = SEM / SpessoreAlBocchettone * (ValoreS5 / 0.85) ^ 0.2
            Case "CO"
                SEM = SEM / SpessoreOtTelaio * (ValoreT5 / 0.85) ^ 0.2
            Case "OT"
                SEM = SEM / SpessoreOtSpalla * (ValoreU5 / 0.85) ^ 0.2
            Case "IN"
                SEM = SEM / SpessoreInTelaio * (ValoreV5 / 0.85) ^ 0.2
        End Select

        Dim SEM1 As Single = 0
        ' Same punching formula for covers from SPA, and below for convogliatori from SAGR.
        Select Case PunzCopSpec
            Case "P"
                SEM1 = 6.7139
            Case "PP"
                SEM1 = 10.3291
            Case "I"
                SEM1 = 15
        End Select
        SEM1 = SEM1 * ValoreW5 / 43 * 1200 * SPA / SpessLamiereSpec

        Select Case MatLamiereSpec
            Case "Z"
                SEM1 = SEM1 / SpessoreAlStaffone * (ValoreR5 / 0.85) ^ 0.2
            Case "AL"
                SEM1 = SEM1 / SpessoreAlBocchettone * (ValoreS5 / 0.85) ^ 0.2
            Case "CO"
                SEM1 = SEM1 / SpessoreOtTelaio * (ValoreT5 / 0.85) ^ 0.2
            Case "OT"
                SEM1 = SEM1 / SpessoreOtSpalla * (ValoreU5 / 0.85) ^ 0.2
            Case "IN"
                SEM1 = SEM1 / SpessoreInTelaio * (ValoreV5 / 0.85) ^ 0.2
        End Select


        Dim SEM2 As Single = 0
        Select Case PunzConvSpec
            Case "P"
                SEM2 = 6.7139
            Case "PP"
                SEM2 = 10.3291
            Case "I"
                SEM2 = 15
        End Select
        SEM2 = SEM2 * ValoreW5 / 43 * 1200 * SAGR / SpessLamiereSpec

        Select Case MatLamiereSpec
            Case "Z"
                SEM2 = SEM2 / SpessoreAlStaffone * (ValoreR5 / 0.85) ^ 0.2
            Case "AL"
                SEM2 = SEM2 / SpessoreAlBocchettone * (ValoreS5 / 0.85) ^ 0.2
            Case "CO"
                SEM2 = SEM2 / SpessoreOtTelaio * (ValoreT5 / 0.85) ^ 0.2
            Case "OT"
                SEM2 = SEM2 / SpessoreOtSpalla * (ValoreU5 / 0.85) ^ 0.2
            Case "IN"
                SEM2 = SEM2 / SpessoreInTelaio * (ValoreV5 / 0.85) ^ 0.2
        End Select

        ' Inlet header cost per header: tube wall weight over HGG × ValoreE5, plus ValoreW5/47 ×
        ' circuit and size terms. It is scaled by (H7/42)^0.7 above 42 or (H7/20)^0.7 below 20,
        ' then by the header count HL; MCollOut repeats it for the outlet with HB7, HJ7 and HF836.
        Dim MCollIn As Single = (HGG / 1000 * (H7 ^ 2 - (H7 - 2 * HD35) ^ 2) * Math.PI / 4 / 1000 * SpessoreCuCoperchio * ValoreE5 / 1000 + ValoreW5 / 47 * (0.55 * (cSpec / CtotSpec) * (DiaSpec / 9.52) ^ 0.3 + 4 * (H7 / 42) ^ 0.3) * IIf(H7 > 42, (H7 / 42) ^ 0.7, IIf(H7 < 20, (H7 / 20) ^ 0.7, 1))) * HL
        Dim MCollOut As Single = (HGG / 1000 * (HB7 ^ 2 - (HB7 - 2 * HJ7) ^ 2) * Math.PI / 4 / 1000 * SpessoreCuCoperchio * ValoreE5 / 1000 + ValoreW5 / 47 * (0.55 * (cSpec / CtotSpec) * (DiaSpec / 9.52) ^ 0.3 + 4 * (HB7 / 42) ^ 0.3) * IIf(HB7 > 42, (HB7 / 42) ^ 0.7, IIf(HB7 < 20, (HB7 / 20) ^ 0.7, 1))) * HF836

        Dim AF49 As Single = 0
        ' Evaporator welding minutes: per circuit 0.8, or 0.96 outside the 0517 geometries, plus
        ' 0.0004 × tube length 0.75 × face and 0.05 per distributor. Example: 0822, 20 tubes at
        ' 25, 2 distributors, 12 circuits gives (0.96 + 0.15 + 0.1) × 12 = 14.52.
        If Geom = "0517" Or Geom = "0517R" Then
            AF49 = (0.8 + 0.0004 * tprSpec * passo * 0.75 + 0.05 * NoteTrasp) * cSpec
        Else
            AF49 = (0.9600000000000001 + 0.0004 * tprSpec * passo * 0.75 + 0.05 * NoteTrasp) * cSpec
        End If

        Dim AG49 As String = ""
        ' "NO CAT." is set when the surface × depth per fin-pitch unit tops 9000, palSpec is below
        ' 20 or the surface tops 300.
        If HG26 * ProfonditaPacco / (palSpec / 10) > 9000 Or palSpec < 20 Or HG26 > 300 Then
            AG49 = "NO CAT."
        Else
            AG49 = ""

        End If
        ' Internal painting cost from the ValoreG6 to ValoreK6 coefficients: fixed, per weight,
        ' and power terms of the face quantity and of face × sheet depth, converted at ValoreW5
        ' per 60 minutes.
        Dim Option3 As Single = (ValoreG6 + ValoreH6 * SUP + ValoreI6 * (MaterialeNecessario ^ ValoreJ6 + (MaterialeNecessario * ProfLamiereSpec / 1000) ^ ValoreK6)) * ValoreW5 / 60

        ' CATAFORESI base: ValoreT6 × twice the swept fin area (face × depth × L / fin pitch) ×
        ' ValoreU6.
        Dim Option3Integr As Single = ValoreT6 * (tprSpec * passo * rSpec * passoObliquo * LSpec / palSpec * 100 * 2 / 1000000) * ValoreU6

        Dim Option3TS As Single = 0
        ' AIAX base switches at a face quantity of 2: above it ValoreB6 per unit, below it
        ' ValoreD6 per unit plus the fixed ValoreE6, each with a fin-area term.
        If MaterialeNecessario >= 2 Then
            Option3TS = MaterialeNecessario * ValoreB6 + ValoreC6 * MaterialeNecessario * 10000 / palSpec * ProfonditaPacco / 1000 * 2
        Else
            Option3TS = MaterialeNecessario * ValoreD6 + ValoreE6 + ValoreF6 * MaterialeNecessario * 10000 / palSpec * ProfonditaPacco / 1000 * 2

        End If
        Dim Option3Spall As Single = (ValoreL6 + ValoreM6 * SUP + ValoreN6 * MaterialeNecessario ^ ValoreO6) * ValoreW5 / 60
        Dim Option3NpiegheC As Single = ValoreP6 + ValoreQ6 * ValoreW5 / ValoreR6 * MaterialeNecessario ^ ValoreS6
        ' Minutes per circuit, doubled: 4.5 for letter S, 0.4 otherwise; the welding time uses
        ' them for flows other than E, E/C and C/E.
        Dim MinutiOption3NpiegheC As Single = 0
        If DSpec = "S" Then
            MinutiOption3NpiegheC = 4.5 * cSpec * 2
        Else
            MinutiOption3NpiegheC = 0.4 * cSpec * 2
        End If

        Dim CostoTelai As Single = 0
        ' Frame cost: weight × material price + punching + per-shoulder handling spread over
        ' ValoreE19.
        Select Case MatLamiereSpec
            Case "Z"
                CostoTelai = TELAI * 1 * ValoreR5 + SEM + NSpalleSpec / ValoreE19 * ValoreW5 / 43
            Case "AL"
                CostoTelai = TELAI * 1 * ValoreS5 + SEM + NSpalleSpec / ValoreE19 * ValoreW5 / 43
            Case "CO"
                CostoTelai = TELAI * 1 * ValoreT5 + SEM + NSpalleSpec / ValoreE19 * ValoreW5 / 43
            Case "OT"
                CostoTelai = TELAI * 1 * ValoreU5 + SEM + NSpalleSpec / ValoreE19 * ValoreW5 / 43
            Case "IN"
                CostoTelai = TELAI * 1 * ValoreV5 + SEM + NSpalleSpec / ValoreE19 * ValoreW5 / 43
        End Select
        Dim CostoSpalle As Single = 0
        ' Covers add a fixed 10 minutes per batch, then weight, punching and handling per cover.
        If NCoperchiSpec = 0 Then
            CostoSpalle = 0 / ValoreE19
        Else
            CostoSpalle = 10 * ValoreW5 / 60 / ValoreE19
        End If
        Select Case MatLamiereSpec
            Case "Z"
                CostoSpalle = CostoSpalle + SPA * 1 * ValoreR5 + SEM1 + NCoperchiSpec / ValoreE19 * ValoreW5 / 43
            Case "AL"
                CostoSpalle = CostoSpalle + SPA * 1 * ValoreS5 + SEM1 + NCoperchiSpec / ValoreE19 * ValoreW5 / 43
            Case "CO"
                CostoSpalle = CostoSpalle + SPA * 1 * ValoreT5 + SEM1 + NCoperchiSpec / ValoreE19 * ValoreW5 / 43
            Case "OT"
                CostoSpalle = CostoSpalle + SPA * 1 * ValoreU5 + SEM1 + NCoperchiSpec / ValoreE19 * ValoreW5 / 43
            Case "IN"
                CostoSpalle = CostoSpalle + SPA * 1 * ValoreV5 + SEM1 + NCoperchiSpec / ValoreE19 * ValoreW5 / 43
        End Select
        Dim CostoAgganci As Single = 0
        ' Convogliatori count two handling units each, and any present adds ScalaColoriSpec
        ' minutes per batch.
        Select Case MatLamiereSpec
            Case "Z"
                CostoAgganci = SAGR * 1 * ValoreR5 + SEM2 + 2 * NConvolSpec / ValoreE19 * ValoreW5 / 43
            Case "AL"
                CostoAgganci = SAGR * 1 * ValoreS5 + SEM2 + 2 * NConvolSpec / ValoreE19 * ValoreW5 / 43
            Case "CO"
                CostoAgganci = SAGR * 1 * ValoreT5 + SEM2 + 2 * NConvolSpec / ValoreE19 * ValoreW5 / 43
            Case "OT"
                CostoAgganci = SAGR * 1 * ValoreU5 + SEM2 + 2 * NConvolSpec / ValoreE19 * ValoreW5 / 43
            Case "IN"
                CostoAgganci = SAGR * 1 * ValoreV5 + SEM2 + 2 * NConvolSpec / ValoreE19 * ValoreW5 / 43
        End Select
        If NConvolSpec = 0 Then
            CostoAgganci = CostoAgganci + 0.0
        Else
            CostoAgganci = CostoAgganci + ScalaColoriSpec * ValoreW5 / 60 / ValoreE19
        End If
        Dim CostoTubi As Single = 0
        ' Tube cost: weight × price by tube letter (ValoreB5 for L, C5 R, F5 N, G5 K, H5 S) plus a
        ' surcharge for small tubes. The surcharge is 0.25 or 0.9 for 0517 L and R, 0.2 or 0.15
        ' for 0722 and 0822, and 0.33 for 0822 K.
        Select Case Geom
            Case "0517", "0517R"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0.25)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0.9)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
            Case "0722", "0722R"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0.2)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0.15)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
            Case "0822", "0822R", "0822K"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0.2)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0.15)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0.33)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
            Case "2522", "2522R", "2522N"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
            Case "2525", "2525R"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
            Case "2512", "2512R"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
            Case "1026", "1026R"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
            Case "1226", "1226R"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
            Case "1235", "1235R", "1235S"
                Select Case DSpec
                    Case "L"
                        CostoTubi = LUG * (ValoreB5 + 0)
                    Case "R"
                        CostoTubi = LUG * (ValoreC5 + 0)
                    Case "N"
                        CostoTubi = LUG * (ValoreF5 + 0)
                    Case "K"
                        CostoTubi = LUG * (ValoreG5 + 0)
                    Case "S"
                        CostoTubi = LUG * (ValoreH5 + 0)
                End Select
        End Select
        Dim CostoAlette As Single = 0
        ' Fin cost: fin weight × price by fin type, ValoreJ5 to ValoreQ5 in the order A, T, I, K,
        ' P, G, C, S.
        Select Case TipoAlettaSpec
            Case "A"
                CostoAlette = MAT * ValoreJ5
            Case "T"
                CostoAlette = MAT * ValoreK5
            Case "I"
                CostoAlette = MAT * ValoreL5
            Case "K"
                CostoAlette = MAT * ValoreM5
            Case "P"
                CostoAlette = MAT * ValoreN5
            Case "G"
                CostoAlette = MAT * ValoreO5
            Case "C"
                CostoAlette = MAT * ValoreP5
            Case "S"
                CostoAlette = MAT * ValoreQ5
        End Select
        Dim CostoCurve As Single = 0
        ' Return-bend cost: wall/0.3, at least 1, × 1.5 for 0.75 bends, × bend count × the
        ' per-bend rate for the tube letter. Example: wall 0.32, 0.75 bends and 28 bends give
        ' 1.067 × 1.5 × 28 ≈ 44.8 rates.
        If KImbrFittiziSpec < 0.3 Then
            CostoCurve = 1
        Else
            CostoCurve = KImbrFittiziSpec / 0.3
        End If
        If SpessCurvetteSpec = 0.75 Then
            CostoCurve = CostoCurve * 1.5
        Else
            CostoCurve = CostoCurve
        End If
        CostoCurve = CostoCurve * SCS
        Select Case DSpec
            Case "N"
                CostoCurve = CostoCurve * LtotcSpec
            Case "S"
                CostoCurve = CostoCurve * LtotnSpec
            Case Else
                CostoCurve = CostoCurve * LcollSpec
        End Select
        Select Case Geom
            Case "0517", "0517R"
                CostoCurve = CostoCurve + 0
            Case "0722", "0722R"
                CostoCurve = CostoCurve + 0
            Case "0822", "0822R", "0822K"
                CostoCurve = CostoCurve + 0
            Case "2522", "2522R", "2522N"
                CostoCurve = CostoCurve + 0
            Case "2525", "2525R"
                CostoCurve = CostoCurve + 0
            Case "2512", "2512R"
                CostoCurve = CostoCurve + 0
            Case "1026", "1026R"
                CostoCurve = CostoCurve + 0
            Case "1226", "1226R"
                CostoCurve = CostoCurve + 0
            Case "1235", "1235R", "1235S"
                CostoCurve = CostoCurve + 0
        End Select
        ' Letter K rescales the bend cost by the price ratio ValoreG5/ValoreB5.
        If DSpec = "K" Then
            CostoCurve = CostoCurve * ValoreG5 / ValoreB5
        Else
            CostoCurve = CostoCurve
        End If
        Dim CostoCollettori As Single = 0
        ' Collector cost only with automatic collectors. A base factor by tube letter (2 for N,
        ' 2.5 for S, 1 for the rest) is raised by class and by article for A2L-A3, then 10% more.
        ' It multiplies the inlet and outlet collector costs plus √(header count) handling terms.
        If CollettoreAutoSpec = "AUTO" Then
            Select Case DSpec
                Case "L"
                    CostoCollettori = 1
                Case "R"
                    CostoCollettori = 1
                Case "N"
                    CostoCollettori = 2
                Case "K"
                    CostoCollettori = 1
                Case "S"
                    CostoCollettori = 2.5
            End Select
            Select Case CollSpec
                Case "CO2"
                    CostoCollettori = CostoCollettori * 2.5
                Case "R410A"
                    CostoCollettori = CostoCollettori * 1
                Case "A2L-A3"
                    CostoCollettori = CostoCollettori * 1
                Case "Altro < 35bar"
                    CostoCollettori = CostoCollettori * 1
            End Select
            If CollSpec = "A2L-A3" Then
                Select Case ArticoloSpec
                    Case "Art. 4.3"
                        CostoCollettori = CostoCollettori * 1
                    Case "TS 125°C"
                        CostoCollettori = CostoCollettori * 1.1
                    Case "TS 150°C"
                        CostoCollettori = CostoCollettori * 1.15
                End Select
            Else
                CostoCollettori = CostoCollettori * 1
            End If
            CostoCollettori = CostoCollettori * 1.1
            If HF836 = 0 Then
                CostoCollettori = CostoCollettori * (MCollIn + MCollOut + HL ^ 0.5 * (2 * (cSpec / CtotSpec) ^ 0.8) / ValoreE19 + 0)
            Else
                CostoCollettori = CostoCollettori * (MCollIn + MCollOut + HL ^ 0.5 * (2 * (cSpec / CtotSpec) ^ 0.8) / ValoreE19 + HF836 ^ 0.5 * (2 * (cSpec / CtotSpec) ^ 0.8) / ValoreE19)
            End If
            ' A set Coll48 rescales by √(Coll48/H7), e.g. 54 over 22 gives ×1.567.
            If Coll48Spec = 0 Then
                CostoCollettori = CostoCollettori * 1
            Else
                CostoCollettori = CostoCollettori * (Coll48Spec / H7) ^ 0.5
            End If
        End If
        Dim CostoDistributori As Single = 0
        ' Distributor cost only with automatic collectors and distributors: 1.1 × (circuit,
        ' small-tube and labour shares) + handling + the extra Cavallotti units.
        If CollettoreAutoSpec = "AUTO" Then
            If NoteTrasp = 0 Then
                CostoDistributori = 0
            Else
                CostoDistributori = 1.1 * (CostoCircuito + TAD + POL) + NoteTrasp ^ 0.5 * (2 * SFTrasp ^ 0.8) / ValoreE19 + PercFuoriPrezzo * 10 * SFTrasp ^ 0.15 * (0.5 * ValoreW5 / 66.5 + 0.5 * ValoreE5 / 12.9)
            End If
        End If
        ' Letter S multiplies the distributor cost by 2.5, which leaves a zero cost at zero.
        If DSpec = "S" Then
            CostoDistributori = CostoDistributori * 2.5
        Else
            CostoDistributori = CostoDistributori * 1
        End If
        If CollSpec = "A2L-A3" Then
            Select Case ArticoloSpec
                Case "Art. 4.3"
                    CostoDistributori = CostoDistributori * 1
                Case "TS 125°C"
                    CostoDistributori = CostoDistributori * 1.05
                Case "TS 150°C"
                    CostoDistributori = CostoDistributori * 1.05
            End Select
        End If
        Dim CostoImballo As Single = 0
        ' AUTO packaging costs nothing here because its share enters the labour multiplier
        ' instead. MANUALE starts from ValoreX5 and scales it by Interasse × KAL for Bancale,
        ' Gabbia and Cassa, with frame terms at 3.5 or 7. Any other packaging name under MANUALE
        ' keeps ValoreX5 as it stands.
        If CalcoloImballoSpec = "AUTO" Then
            CostoImballo = 0
        Else
            If CalcoloImballoSpec = "MANUALE" Then
                CostoImballo = ValoreX5
                If ImballoSpec = "Assente" Then
                    CostoImballo = CostoImballo * 0
                Else
                    If ImballoSpec = "Bancale" Then
                        CostoImballo = CostoImballo * Interasse * KAL * 17.5
                    Else
                        If ImballoSpec = "Gabbia" Then
                            CostoImballo = CostoImballo * Interasse * KAL * 17.5 + (Interasse * COLLCA * 2 + KAL * COLLCA * 2 + COLLCA * 4) * 3.5
                        Else
                            If ImballoSpec = "Cassa" Then
                                CostoImballo = CostoImballo * Interasse * KAL * 17.5 + (Interasse * COLLCA * 2 + KAL * COLLCA * 2 + COLLCA * 4) * 7
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Packaging is spread over the smaller of ValoreJ21 and ValoreE19.
        CostoImballo = CostoImballo / Math.Min(ValoreJ21, ValoreE19)
        Dim CostoVerniciatura As Single = 0
        ' Material group; the three Altro inputs are added as they are.
        Dim CostoMateriali As Single = CostoTelai + CostoSpalle + CostoAgganci + CostoTubi + CostoAlette + CostoCurve + CostoCollettori + CostoDistributori + CostoImballo + CostoFalsaSpalla + (Altro1Spec + Altro2Spec + Altro3Spec)
        Dim TempoMandrinatura As Single = 0
        Dim KMandr, KMandrLung, TubiPerPassata, TempoMandrO, TempoMandrI, TempoMandrM As Single
        ' Expansion factor: 1.1 for K, doubled for N; letter S uses 5 tubes per pass with a longer
        ' stroke factor instead of 8.
        If DSpec = "K" Then
            KMandr = 1.1
        Else
            KMandr = 1
        End If
        If DSpec = "N" Then
            KMandr = KMandr * 2
        Else
            KMandr = KMandr * 1
        End If
        If DSpec = "S" Then
            KMandrLung = 3
            TubiPerPassata = 5
        Else
            KMandrLung = 1
            TubiPerPassata = 8
        End If
        ' Mode O: setup per batch + handling + passes × rows × stroke time, e.g. 20 tubes at 8 per
        ' pass is 3 passes.
        If MandrSpec = "O" Then
            TempoMandrO = 0.25 / ValoreE19 + (0.1 * SUP + 1) / 60 + Math.Ceiling(tprSpec / TubiPerPassata) * rSpec * (1 - TubiSaltatiSpec / tprSpec / rSpec) * (0.002 + 0.000004 * (LSpec + 2000) * KMandrLung)
        End If
        If MandrSpec = "I" Then
            TempoMandrI = 0.1 * SUP / 60 + (tprSpec * rSpec - TubiSaltatiSpec) * 0.0000045 * (LSpec + 200) * (KImbrFittiziSpec / 0.3) ^ 0.7
        Else
            TempoMandrI = TempoMandrO
        End If
        If MandrSpec = "M" Then
            TempoMandrM = 0.6 / ValoreE19 + (0.08 * SUP + 0.25) / 60 + 0.00002 * (LSpec + 500)
        Else
            TempoMandrM = TempoMandrI
        End If
        ' The chosen time is multiplied by 60, and then by the expansion factor.
        TempoMandrinatura = TempoMandrM * 60 * KMandr
        ' Test minutes: setup per batch + 0.1 × SUP, doubled for N or CO2, × (1 + √(bends/2)).
        ' Example: ValoreE19 10, SUP 50, 2 bends gives 6.5 × 2 = 13.
        Dim TempoCollaudo As Single = (15 / ValoreE19 + SUP * 0.1) * IIf(DSpec = "N" Or CollSpec = "CO2", 2, 1) * (1 + (NpiegheSpec / 2) ^ 0.5)
        ' Bending minutes only for bent coils, doubled for N; IIf evaluates both branches, so both
        ' are computed in any case.
        Dim TempoPiegatura As Single = IIf(NpiegheSpec = 0, 0, 12 / ValoreE19 + (3 + 12 * NpiegheSpec) * (SUP / 30) ^ 0.4) * IIf(DSpec = "N", 2, 1)
        ' Welding minutes: header welds (AF49 for evaporator flows, else the per-circuit minutes)
        ' × COLMOLT, plus bend welding: CH36 when manual, otherwise setup + face height + 0.1 per
        ' bend; all × TI.
        Dim TempoSaldatura As Single = TI * (IIf(FlussoSpec = "E" Or FlussoSpec = "E/C" Or FlussoSpec = "C/E", AF49, MinutiOption3NpiegheC) * COLMOLT + IIf(SaldSpec = "M", CH36, 30 / ValoreE19 + 6 * tprSpec * passo / 1000 + SCS * 0.1))
        Dim TempoLavorazione As Single = LER + TempoMandrinatura + TempoCollaudo + TempoPiegatura + TempoSaldatura + tempo1Spec + tempo2Spec
        ' Setup minutes are spread over ValoreE19 and added to the per-coil minutes.
        Dim TempoTotale As Single = TempoTotaleStandardSpec / ValoreE19 + TempoLavorazione
        ' Minutes at ValoreW5 per 60, e.g. 90 minutes at 30 gives 45.
        Dim CostoManodopera As Single = TempoTotale / 60 * ValoreW5
        ' Any country other than "ITALIA", including Nothing when the file is missing, adds 1.5%.
        If ValoreN11 = "ITALIA" Then
            CostoManodopera = CostoManodopera * 1
        Else
            CostoManodopera = CostoManodopera * 1.015
        End If
        ' AUTO packaging folds its cost into labour: ValoreV6 for Bancale, ValoreW6 for Gabbia,
        ' CostoPolveri for Assente, ValoreX6 for anything else.
        If CalcoloImballoSpec = "AUTO" Then
            If ImballoSpec = "Bancale" Then
                CostoManodopera = CostoManodopera * ValoreV6
            Else
                If ImballoSpec = "Gabbia" Then
                    CostoManodopera = CostoManodopera * ValoreW6
                Else
                    If ImballoSpec = "Assente" Then
                        CostoManodopera = CostoManodopera * CostoPolveri
                    Else
                        CostoManodopera = CostoManodopera * ValoreX6
                    End If
                End If
            End If
        End If
        ' Each bend adds 0.02 to labour after the packaging factor.
        CostoManodopera = CostoManodopera + NpiegheSpec * 2 / 100
        If CalcoloImballoSpec = "MANUALE" Then CostoManodopera = CostoManodopera * CostoPolveri
        ' Cost before painting; POLVERI, CATAFORESI, AIAX and fin type S take a share of it as
        ' their minimum.
        Dim CostoTotale As Single = CostoMateriali + CostoManodopera
        ' Painting by type, each of the three dip types charged at least a fixed batch amount or a
        ' share of CostoTotale. Example: POLVERI on a cost of 4000 adds max(100, 80 ×
        ' ValoreW5/48/ValoreE19).
        If VerniciaturaSpec = "NO" Then
            CostoVerniciatura = 0
        Else
            If VerniciaturaSpec = "INTERNA" Then
                CostoVerniciatura = Option3
            Else
                If VerniciaturaSpec = "BORDI" Then
                    CostoVerniciatura = Option3Spall
                Else
                    If VerniciaturaSpec = "POLVERI" Then
                        CostoVerniciatura = Option3NpiegheC + Math.Max(CostoTotale * 0.025, 80 * ValoreW5 / 48 / ValoreE19)
                    Else
                        If VerniciaturaSpec = "CATAFORESI" Then
                            CostoVerniciatura = Option3Integr + Math.Max(CostoTotale * 0.05, 150 * ValoreW5 / 48 / ValoreE19)
                        Else
                            If VerniciaturaSpec = "AIAX" Then
                                CostoVerniciatura = Option3TS + Math.Max(CostoTotale * 0.07, 200 * ValoreW5 / 48 / ValoreE19)
                            Else
                                ' Any other painting name, including empty, charges ValoreK19.
                                CostoVerniciatura = TempoCollManualeSpec + ValoreK19
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Fin type S adds a CATAFORESI-like minimum plus ValoreA6 × 1.1 per unit of SUP.
        If TipoAlettaSpec = "S" Then
            CostoVerniciatura = CostoVerniciatura + Math.Max(CostoTotale * 0.05, 150 * ValoreW5 / 48 / ValoreE19) + ValoreA6 * 1.1 * SUP
        Else
            CostoVerniciatura = CostoVerniciatura + 0
        End If
        ' Materials take the same margin ValoreP25 as labour, painting takes ValoreK24, and
        ' ValoreR11 scales the sum. Example: labour 100, materials 200, painting 10, P25 0.2, K24
        ' 0.3, R11 1.1 gives (120 + 240 + 13) × 1.1 = 410.3.
        Dim MargineMateriali As Single = ValoreP25
        Dim Prezzo As Single = (CostoManodopera * (1 + ValoreP25) + CostoMateriali * (1 + MargineMateriali) + CostoVerniciatura * (1 + ValoreK24)) * ValoreR11
        PriceSingle = Prezzo
        ' Header sizes are rounded to whole numbers as text.
        CollIn = Format(H7, "0")
        CollOut = Format(HB7, "0")
        FrameType = MatLamiereSpec
        FrameThickness = SpessLamiereSpec
        ' Tube diameter as text with two decimals, e.g. 7 becomes "7.00", with the current
        ' culture's decimal separator; the tube thickness output is KImbrFittiziSpec.
        TubeType = Format(DiaSpec, "0.00")
        TubeThickness = KImbrFittiziSpec
        FinsType = TipoAlettaSpec
        FinsThickness = SpessAlettaSpec
        SupEst = HG26
        VolInt = AVZ5
        ' DiaDistr goes back to the caller as 0 whatever the evaporator sizing found.
        DiaDistr = 0
    End Function

End Class
