Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Runs the evaporator calculation by forwarding every argument, in the same order, to
    ''' CalcEVAP_Vallevan_ConAlfaI_e_KappaDPR_e_TEI and returning its integer result unchanged.
    ''' Nothing is passed for the seven trailing arguments that this signature does not expose. The
    ''' ByRef outputs from Qa through A1 are passed straight on, so values the callee writes to them
    ''' reach this caller only if the callee also takes them ByRef.
    ''' </summary>
    Private Function CalcEVAP_Vallevan_For_Customer(ByVal flg_DIM As Boolean, ByVal Geometry As String, ByVal Tube As String, ByVal A As Single, ByVal L As Single, ByVal FinSpa As Single, ByVal NR As Single, ByVal NC As Integer, ByVal TS As Integer, ByVal Fins As String, ByVal FinThickness As Single, ByVal TSA1 As Single, ByVal UMREL1 As Integer, ByVal FlagQaVa As Single, ByVal QaVa As Single, ByVal Te2 As Single, ByVal TuCond As Single, ByVal Tsub As Single, ByVal Tsur As Single, ByVal FlagRefr As Integer, ByVal Altitude As Integer, ByRef Qa As Single, ByRef VA As Single, ByRef DPA As Single, ByRef TUA As Single, ByRef UUA As Single, ByRef QTOT As Single, ByRef QSEN As Single, ByRef Deum As Single, ByRef Qrefr As Single, ByRef DPR As Single, ByRef Geom As String, ByRef Tpr1 As Single, ByRef A1 As Single) As Integer
        '+ stessa cosa di CalcEVAP_Vallevan_ConAlfaI_e_KappaDPR_e_TEI
        CalcEVAP_Vallevan_For_Customer = CalcEVAP_Vallevan_ConAlfaI_e_KappaDPR_e_TEI(flg_DIM, Geometry, Tube, A, L, FinSpa, NR, NC, TS, Fins, FinThickness, TSA1, UMREL1, FlagQaVa, QaVa, Te2, TuCond, Tsub, Tsur, FlagRefr, Altitude, Qa, VA, DPA, TUA, UUA, QTOT, QSEN, Deum, Qrefr, DPR, Geom, Tpr1, A1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Function

End Class
