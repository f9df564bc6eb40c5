' Program-wide state that every form shares: the current record number, the price record being
' worked on, a price-validity date, the program's own folder, two shared calculation objects,
' culture settings and two info strings. It also defines three data structures. Record keeps a
' block of dimensioning fields with a Dim suffix, followed by a matching block without the suffix.
' CustomerRecord holds customer and licence data, and RecordPrezzo holds the inputs and results of
' one price calculation. String fields marked VBFixedString get a fixed width in VB file I/O. A
' helper turns decimal points into commas.
Option Compare Text

Imports System.Globalization
Imports System.Threading


Module main


    ''' <summary>
    ''' Module members are global, so this value is shared by every form and has no per-form copy.
    ''' </summary>
    Public CurrentRecord As Long


    ''' <summary>
    ''' The single price record shared across the program; as a structure it is copied on
    ''' assignment, so changes to a copy do not reach it.
    ''' </summary>
    Public Datiprezzo As RecordPrezzo


    ''' <summary>
    ''' Module-level date, separate from the PriceValidity field of CustomerRecord; setting one
    ''' never updates the other.
    ''' </summary>
    Public PriceValidity As Date


    ''' <summary>
    ''' Folder of the running assembly, computed once when the module is first used. The fully
    ''' qualified System.IO.Path is needed because inside this module the bare name Path means this
    ''' field.
    ''' </summary>
    Public Path As String = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)

    ''' <summary>
    ''' Opens a document with the program the shell associates with it, without waiting; under
    ''' Linux with the desktop's opener (xdg-open) and a "/" path. Errors go to the caller.
    ''' </summary>
    Public Sub OpenDocument(FileName As String)
        ' Wrapping the name in double quotes passes a path with spaces to xdg-open as one
        ' argument, e.g. cfg\a b.pdf becomes "cfg/a b.pdf".
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & Replace(FileName, "\", "/") & """") Else Process.Start(FileName)
    End Sub

    ''' <summary>
    ''' Both objects are created once, when the module is first touched, and then shared by every
    ''' caller for the rest of the run.
    ''' </summary>
    Public Calcola As New obbeVikDLL
    Public CalcolaPrezzo As New obbeVikDLLp

    ''' <summary>
    ''' Settings record in two halves: fields ending in Dim, then the same quantities without the
    ''' suffix, many of them as Min/Max/Stp triples.
    ''' </summary>
    Public Structure Record
        ''' <summary>
        ''' With VBFixedString, file I/O writes exactly this many characters, padding shorter text
        ''' and cutting longer text.
        ''' </summary>
        <VBFixedString(2)> Public Lang As String
        Public DimVer As Integer
        <VBFixedString(30)> Public Cli As String '.\cfg\file.set
        <VBFixedString(30)> Public Prj As String '.\cfg\file.set
        Public EvapCondHeatCoolDim As Integer  'flgEvapCondHeatCool(Verify&Dimensioning) -> Evap 0 Cond 1 Heat 2 Cool 3  ' Heat 10 Cool 11
        Public L0500Dim As Integer
        Public R0500Dim As Integer
        Public L0700Dim As Integer
        Public R0700Dim As Integer
        Public L0794Dim As Integer
        Public R0794Dim As Integer
        Public L0952Dim As Integer
        Public R0952Dim As Integer
        Public L1200Dim As Integer
        Public R1200Dim As Integer
        Public F1200Dim As Integer
        Public G2017Dim As Integer
        Public G2512Dim As Integer
        Public G2522Dim As Integer
        Public G2525Dim As Integer
        Public G3026Dim As Integer
        Public G4035Dim As Integer
        Public ADim As Integer
        Public CDim As Integer
        Public GDim As Integer
        Public IDim As Integer
        Public KDim As Integer
        Public PDim As Integer
        Public SDim As Integer
        Public TDim As Integer
        Public A50Dim As Integer
        Public A48Dim As Integer
        Public A45Dim As Integer
        Public A42Dim As Integer
        Public A40Dim As Integer
        Public A38Dim As Integer
        Public A36Dim As Integer ' 25/10/2016
        Public A32Dim As Integer
        Public A30Dim As Integer
        Public A28Dim As Integer
        Public A25Dim As Integer
        Public A23Dim As Integer
        Public A21Dim As Integer
        Public A20Dim As Integer
        Public A19Dim As Integer
        Public A18Dim As Integer
        Public A17Dim As Integer
        Public A16Dim As Integer
        Public A15Dim As Integer
        Public A14Dim As Integer
        Public FinThicknessDim As Single                 '[0.08, 0.6]
        Public HDim As Integer ' 4
        Public LDim As Integer ' 4
        Public flgMatDim As Integer
        Public flgTQDim As Integer
        Public TuaQrDim As Single
        Public TiaDim As Single
        Public UiaDim As Integer
        Public flgAFVDim As Integer
        Public AFVDim As Single
        Public AltitudeDim As Integer
        Public flgRefrDim As Integer
        Public TeDim As Single
        Public TcDim As Single
        Public TsurDim As Single
        Public TsubDim As Single
        Public TcCondDim As Single
        Public TeCondDim As Single
        Public TsubCondDim As Single
        Public TsurCondDim As Single
        Public flgRefrCondDim As Integer   ' < > = to Dim
        Public TwiDim As Single
        Public flgTwuFVDim As Integer
        Public TwuFVDim As Single
        Public GliDim As Single ' %
        Public MaxDPWDim As Single ' m H2O
        ' 26/02/2020
        Public TwiCoolDim As Single
        Public flgTwuFVCoolDim As Integer
        Public TwuFVCoolDim As Single
        Public GliCoolDim As Single ' %
        Public MaxDPWCoolDim As Single ' m H2O
        ' 09/07/2021
        Public flgPrintLanguage As Integer

        ''' <summary>
        ''' From here the fields mirror the Dim block above, but without the suffix.
        ''' </summary>
        Public EvapCondHeatCoolVer As Integer ' Heat 10 Cool 11
        Public L0500 As Integer
        Public R0500 As Integer
        Public L0700 As Integer
        Public R0700 As Integer
        Public L0794 As Integer
        Public R0794 As Integer
        Public L0952 As Integer
        Public R0952 As Integer
        Public L1200 As Integer
        Public R1200 As Integer
        Public F1200 As Integer
        Public G2017 As Integer
        Public G2512 As Integer
        Public G2522 As Integer
        Public G2525 As Integer
        Public G3026 As Integer
        Public G4035 As Integer
        Public A As Integer
        Public C As Integer
        Public G As Integer
        Public I As Integer
        Public K As Integer
        Public P As Integer
        Public S As Integer
        Public T As Integer
        Public A50 As Integer
        Public A48 As Integer
        Public A45 As Integer
        Public A42 As Integer
        Public A40 As Integer
        Public A38 As Integer
        Public A36 As Integer ' 30/11/2017
        Public A32 As Integer
        Public A30 As Integer
        Public A28 As Integer
        Public A25 As Integer
        Public A23 As Integer
        Public A21 As Integer
        Public A20 As Integer
        Public A19 As Integer
        Public A18 As Integer
        Public A17 As Integer
        Public A16 As Integer
        Public A15 As Integer
        Public A14 As Integer
        Public FinThicknessVerify As Single
        Public H As Integer ' 4
        Public L As Integer ' 4
        Public Row As Integer ' 4
        Public Circ As Integer ' 1
        Public UnTube As Integer ' 1 | 2 blend modello
        Public flgMat As Integer
        ''' <summary>
        ''' Min, Max and Stp come in threes here and below; keep each triple together when adding or
        ''' moving fields, so the layout stays in step with the Dim block.
        ''' </summary>
        Public TiaMin As Single '  17/10/2016
        Public TiaMax As Single
        Public TiaStp As Single
        Public UiaMin As Integer
        Public UiaMax As Integer
        Public UiaStp As Single
        Public flgAFV As Integer
        Public AFVmin As Single
        Public AFVmax As Single
        Public AFVstp As Single
        Public Altitude As Integer
        Public flgRefr As Integer
        Public TeMin As Single
        Public TeMax As Single
        Public TeStp As Single
        Public Tc As Single
        Public Tsur As Single
        Public Tsub As Single
        Public TcMin As Single
        Public TcMax As Single
        Public TcStp As Single
        Public Te As Single
        Public TsubCond As Single
        Public TsurCond As Single
        Public flgRefrCond As Integer ' <> = to Dim
        Public TwiMin As Single
        Public TwiMax As Single
        Public TwiStp As Single
        ' 26/02/2020
        Public TwiCoolMin As Single
        Public TwiCoolMax As Single
        Public TwiCoolStp As Single
        ''' <summary>
        ''' The flgTwuFV and TwuFVCool fields carry a "cannot be modified" note, so screens should
        ''' show them without letting the user change them.
        ''' </summary>
        Public flgTwuFV As Integer ' cannot be modified
        Public TwuFVmin As Single ' cannot be modified
        Public TwuFVmax As Single ' cannot be modified
        Public TwuFVstp As Single ' cannot be modified
        Public flgTwuFVCool As Integer ' cannot be modified
        Public TwuFVCoolmin As Single ' cannot be modified
        Public TwuFVCoolmax As Single ' cannot be modified
        Public TwuFVCoolstp As Single ' cannot be modified
        ''' <summary>
        ''' Gli and GliCool are Integer, while GliDim and GliCoolDim are Single, so copying between
        ''' them rounds to the nearest even integer: 12.5 becomes 12 and 13.5 becomes 14.
        ''' </summary>
        Public Gli As Integer ' %
        Public GliCool As Integer ' %
    End Structure

    ''' <summary>
    ''' Customer data; CustomerName is held to 100 characters in fixed-width file I/O.
    ''' </summary>
    Public Structure CustomerRecord
        <VBFixedString(100)> Public CustomerName As String '.\CustomerName.set
        ''' <summary>
        ''' DateExpired sits beside the Prezzo and WithDimensioning flags; the two Boolean fields
        ''' are stored separately from the date.
        ''' </summary>
        Public DateExpired As DateTime
        Public Prezzo As Boolean
        Public WithDimensioning As Boolean
        Public B5, C5, D5, E5, F5, G5, H5, J5, K5, L5, M5, N5, O5, P5, Q5, R5, S5, T5, U5, V5, W5, X5 As Single
        Public A6, B6, C6, D6, E6, F6, G6, H6, I6, J6, K6, L6, M6, N6, O6, P6, Q6, R6, S6, T6, U6, V6, W6, X6 As Single
        <VBFixedString(6)> Public N11 As String
        Public R11 As Single
        Public O12, R12 As Single
        Public E19, K19, P19 As Single
        Public J21 As Single
        Public K24 As Single
        Public P25 As Single

        ''' <summary>
        ''' This copy of PriceValidity lives in each CustomerRecord value and is not the
        ''' module-level PriceValidity.
        ''' </summary>
        Public PriceValidity As Date

    End Structure

    ''' <summary>
    ''' Price-calculation record. Only the strings marked VBFixedString have a fixed width; plain
    ''' String fields such as TipoManoDopera, Sigla, Geom and CollIn keep whatever length they are
    ''' given.
    ''' </summary>
    Public Structure RecordPrezzo
        Public TipoManoDopera As String
        Public TempoPreparazioneMacchina As Integer
        <VBFixedString(5)> Public TipoRefr As String
        Public Sigla As String         ' "Siglature, AF" ( noti fin dall'input ) 
        Public Geom As String          ' "Geometria, AF"
        Public GeomDescription As String
        Public PassoTubi As Single
        Public PassoRanghi As Single
        ''' <summary>
        ''' Width 1 holds the listed values "1" or "2"; a longer value would be cut to its first
        ''' character in fixed-width I/O.
        ''' </summary>
        <VBFixedString(1)> Public Tubo As String       ' 1 | 2
        <VBFixedString(3)> Public Funzionamento As String ' TSR | PER | FIC | RIC
        <VBFixedString(2)> Public Flusso As String       ' CT | CC
        Public Altezza As Integer        ' Altezza Batteria (mm) scelta Passo
        Public TubiPerRango As Integer   '  1 | 2
        Public Ranghi As Integer         '  4 < Ranghi < 10
        Public PassoAlette As Single     ' 1/PassoAlette=> AFperMeter
        Public Lunghezza As Integer      ' min 300 -> 100 step | Max 6000
        Public Circuiti As Integer       ' dipende dalla selezione : 1 < circ< 24 in passo 0, 1 , 2
        <VBFixedString(1)> Public TipoAletta As String      '"Aletta, AF"  (varie tipologie ma noto) 
        Public Spezzoni As Integer       ' per LU(Length Whole Fin) = Lunghezza > 5000 (mm)
        Public TubiSaltati As Integer
        Public Circuitazioni As Integer
        ''' <summary>
        ''' Width 3 exactly fits the listed forms such as "2+1"; anything longer is cut to three
        ''' characters when written with fixed-width I/O.
        ''' </summary>
        <VBFixedString(3)> Public CircuitiImbricati As String ' "1+1" | "2+2" | "2+1" | "3+1"
        Public NumeroPiegheBatteria As Integer
        <VBFixedString(1)> Public SviluppoRanghi As String ' E | C
        Public SpessoreAletta As Single    '"Spessore Aletta, AF(mm)"
        Public SpessoreTubo As Single      '"Spessore Tubo, AF(mm)"
        Public SpessoreCurvette As Single  '"Spessore Curvette, AF(mm)"
        <VBFixedString(2)> Public MaterialeTelaio As String
        Public SpessoreTelaio As Single    '"Spessore Telaio, AF(mm)"
        Public ProfonditaTelaio As Integer ' 25, 26, 28, 21, 13
        Public NumeroSpalle As Integer
        Public PiegaSpalla As Integer     '0 | 1
        Public NumeroPiegheSpalle As Integer
        <VBFixedString(2)> Public PunzonaturaSpalla As String ' |H1/H2 | X | XF | XV | N | NF | NV|
        Public NumeroCoperchi As Integer
        Public PiegaCoperchio As Integer '0 | 1
        Public NumeroPiegheCoperchi As Integer
        <VBFixedString(2)> Public PunzonaturaCoperchio As String '"Punzonatura Coperchio, XF" | H1 | H2 | X "XF" | XV | N | NF | NV
        Public NumeroConvogliatori As Integer
        <VBFixedString(2)> Public PunzonaturaConvogliatore As String '"Punzonatura Conv., XF" | H1 | H2 | X | XF | XV | N | NF | NV
        <VBFixedString(2)> Public MaterialeFalsaSpalla As String
        ''' <summary>
        ''' Ten characters is the limit for the paint type text in fixed-width I/O.
        ''' </summary>
        <VBFixedString(10)> Public TipoVerniciatura As String   'Verniciatura , AF  "RAL" , "AF"
        Public DiametroCollettore48 As Integer
        <VBFixedString(1)> Public TipoMandrinatura As String
        <VBFixedString(1)> Public TipoSaldatura As String
        'la fine del corpo batteria o cose tarate sul singolo size
        ' tutti i collettori riuniti in un campo
        <VBFixedString(7)> Public CollettoreManuale As String
        Public LottoProduzione As Integer
        ''' <summary>
        ''' Manual collectors come as four numbered groups of six fields (count, length, diameter,
        ''' thickness, circuits, operations); a fifth group would need the same six fields added.
        ''' </summary>
        Public NumeroCollMan1 As Integer
        Public SviluppoCollettore1 As Integer
        Public DiametroCollettore1 As Single
        Public SpessoreCollettore1 As Single
        Public CircuitiCollettore1 As Integer
        Public OperazioniCollettore1 As Integer
        Public NumeroCollMan2 As Integer
        Public SviluppoCollettore2 As Integer
        Public DiametroCollettore2 As Single
        Public SpessoreCollettore2 As Single
        Public CircuitiCollettore2 As Integer
        Public OperazioniCollettore2 As Integer
        Public NumeroCollMan3 As Integer
        Public SviluppoCollettore3 As Integer
        Public DiametroCollettore3 As Single
        Public SpessoreCollettore3 As Single
        Public CircuitiCollettore3 As Integer
        Public OperazioniCollettore3 As Integer
        Public NumeroCollMan4 As Integer
        Public SviluppoCollettore4 As Integer
        Public DiametroCollettore4 As Single
        Public SpessoreCollettore4 As Single
        Public CircuitiCollettore4 As Integer
        Public OperazioniCollettore4 As Integer
        ''' <summary>
        ''' Manual distributors come as two groups of five fields, all Integer, including diameter
        ''' and thickness, unlike the Single diameters of the collectors.
        ''' </summary>
        Public NumeroDistMan1 As Integer
        Public CircuitiDistMan1 As Integer
        Public DiametroDistMan1 As Integer
        Public SviluppoDistMan1 As Integer
        Public SpessoreDistMan1 As Integer

        Public NumeroDistMan2 As Integer
        Public CircuitiDistMan2 As Integer
        Public DiametroDistMan2 As Integer
        Public SviluppoDistMan2 As Integer
        Public SpessoreDistMan2 As Integer

        Public TempoAggiuntivo1 As Single
        Public TempoAggiuntivo2 As Single

        Public CostoAltro1 As Single
        Public CostoAltro2 As Single
        Public CostoAltro3 As Single

        Public CollIn As String
        Public CollOut As String
        Public Coll48 As Single

        ''' <summary>
        ''' Margine is Single, while Quantity and Price are Integer.
        ''' </summary>
        Public Margine As Single
        Public Quantity As Integer
        ''' <summary>
        ''' Price is Integer, so assigning a computed Single rounds it to the nearest even whole
        ''' number: 1234.5 becomes 1234 and 1235.5 becomes 1236.
        ''' </summary>
        Public Price As Integer

        Public FrameType As String
        Public FrameThickness As Single

        Public TubeType As String
        Public TubeThickness As Single

        Public FinsType As String
        Public FinsThickness As Single


        Public SE As Single
        Public VI As Single
        Public QA As Integer
        Public VA As Single
        Public DPA As Integer

        ''' <summary>
        ''' These fields are strings, while the neighbouring numeric results are Single or Integer,
        ''' so any number stored here keeps whatever decimal separator it was formatted with.
        ''' </summary>
        Public TIA As String
        Public TUA As String
        Public POTENZA As Single
        Public QSEN As Single
        Public DEUM As Single
        Public TE As String
        Public TC As String
        Public TIW As String
        Public GLI As Integer    ' Percentuale di glicole nell'acqua utilizzata per la simulazione
        Public QW As Integer
        Public VW As Single
        Public QR As Single
        Public DPR As Integer
        Public DPW As Integer

    End Structure


    ''' <summary>
    ''' Culture name captured once at module start-up; later changes to the thread culture are not
    ''' reflected here.
    ''' </summary>
    Public ImpostazioniCorrenti As String = Threading.Thread.CurrentThread.CurrentCulture.Name
    ''' <summary>
    ''' Application.CurrentCulture is the current thread's culture, read once at start-up like the
    ''' name above.
    ''' </summary>
    Public ci As CultureInfo = Application.CurrentCulture

    Public InfoDateExpired As String
    ''' <summary>
    ''' frmInfo copies this text into its version label when it loads, so it must be assigned before
    ''' the dialog opens.
    ''' </summary>
    Public InfoDateNotExpired As String

    ''' <summary>
    ''' Returns the text with every "." replaced by ",", e.g. "1.234.5" becomes "1,234,5". Each pass
    ''' uses InStr to find the first remaining point (1-based, 0 when none is left) and overwrites
    ''' it, so a string with n points is scanned n+1 times. An empty string or Nothing makes InStr
    ''' return 0 at once and comes back unchanged. Stringa is passed ByVal, so the caller's variable
    ''' is not altered.
    ''' </summary>
    Public Function ReplacePointToComma(ByVal Stringa As String) As String
        ' Starting at 1 instead of 0 lets the loop run at least once.
        Dim Pos As Integer = 1
        Dim Punto As String = "."
        Dim Virgola As String = ","
        Do While Pos > 0
            Pos = InStr(Stringa, Punto)
            ' The Mid statement overwrites exactly one character in place, because the replacement
            ' is one character long, so the length of the string never changes.
            If Pos > 0 Then Mid(Stringa, Pos) = Virgola
        Loop
        Return Stringa
    End Function

End Module
