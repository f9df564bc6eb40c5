Imports Microsoft.Win32 'libreria x Registry
Imports System.Security.Cryptography 'per KEY
Imports System.Text 'per KEY
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

    'required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any code in the assembly reach these controls. A method declared with
    ''' Handles on one of them is detached from the old control and attached to the new one whenever
    ''' the field is reassigned. RadioButtons that share one parent container uncheck each other
    ''' automatically, so only one per container can be checked.
    ''' </summary>
    Friend WithEvents rb2512Dim As System.Windows.Forms.RadioButton
    Friend WithEvents rb2522Dim As System.Windows.Forms.RadioButton
    Friend WithEvents rb2525Dim As System.Windows.Forms.RadioButton
    Friend WithEvents rb3026Dim As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A PictureBox field is Nothing until a control is assigned, so reading its Image before then
    ''' throws NullReferenceException.
    ''' </summary>
    Friend WithEvents picGeomPatternDim As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' RadioButtons placed inside this GroupBox form their own exclusive set, separate from
    ''' RadioButtons in any other container on the form.
    ''' </summary>
    Friend WithEvents grbGeomTubeDim As System.Windows.Forms.GroupBox
    Friend WithEvents rb0500RDim As System.Windows.Forms.RadioButton
    Friend WithEvents rb0500LDim As System.Windows.Forms.RadioButton
    Friend WithEvents rb0794LDim As System.Windows.Forms.RadioButton
    Friend WithEvents rb0794RDim As System.Windows.Forms.RadioButton
    Friend WithEvents rb0952LDim As System.Windows.Forms.RadioButton
    Friend WithEvents rb0952RDim As System.Windows.Forms.RadioButton
    Friend WithEvents rb1200LDim As System.Windows.Forms.RadioButton
    Friend WithEvents rb1200RDim As System.Windows.Forms.RadioButton
    Friend WithEvents picGeomTubeDim As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Text always returns a String, so any numeric use of this or the other TextBoxes needs a
    ''' parse, and the parse fails on empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents tabVer As System.Windows.Forms.TabPage
    ''' <summary>
    ''' ColumnHeaders show only after they are added to a ListView's Columns collection. In Details
    ''' view the item text fills the first column and each subitem fills the next column in
    ''' collection order, so the order of the headers decides which value lands under which heading.
    ''' </summary>
    Friend WithEvents lswVer As System.Windows.Forms.ListView
    Friend WithEvents Price As System.Windows.Forms.ColumnHeader
    Friend WithEvents QairE As System.Windows.Forms.ColumnHeader
    Friend WithEvents VairE As System.Windows.Forms.ColumnHeader
    Friend WithEvents DpaE As System.Windows.Forms.ColumnHeader
    Friend WithEvents TiaE As System.Windows.Forms.ColumnHeader
    Friend WithEvents HiaE As System.Windows.Forms.ColumnHeader
    Friend WithEvents TuaE As System.Windows.Forms.ColumnHeader
    Friend WithEvents HuaE As System.Windows.Forms.ColumnHeader
    Friend WithEvents QtotE As System.Windows.Forms.ColumnHeader
    Friend WithEvents QsenE As System.Windows.Forms.ColumnHeader
    Friend WithEvents TevaE As System.Windows.Forms.ColumnHeader
    Friend WithEvents TsurE As System.Windows.Forms.ColumnHeader
    Friend WithEvents TconE As System.Windows.Forms.ColumnHeader
    Friend WithEvents TsubE As System.Windows.Forms.ColumnHeader
    Friend WithEvents QrefE As System.Windows.Forms.ColumnHeader
    Friend WithEvents DpfE As System.Windows.Forms.ColumnHeader
    Friend WithEvents CollIn As System.Windows.Forms.ColumnHeader
    Friend WithEvents CollOut As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFrameType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFrameThickness As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTubeType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTubeThickness As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFinsType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFinsThickness As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSE As System.Windows.Forms.ColumnHeader
    Friend WithEvents colVI As System.Windows.Forms.ColumnHeader
    Friend WithEvents colProfLam As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Click events reach handlers through these WithEvents fields, and a disabled Button raises no
    ''' Click.
    ''' </summary>
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents cmdEnd As System.Windows.Forms.Button
    Friend WithEvents cmdCalc As System.Windows.Forms.Button
    Friend WithEvents grbRefrCond As System.Windows.Forms.GroupBox
    Friend WithEvents txtTsubCond As System.Windows.Forms.TextBox
    Friend WithEvents txtTsurCond As System.Windows.Forms.TextBox
    Friend WithEvents txtTe As System.Windows.Forms.TextBox
    Friend WithEvents txtTcStep As System.Windows.Forms.TextBox
    Friend WithEvents txtTcMax As System.Windows.Forms.TextBox
    Friend WithEvents txtTcMin As System.Windows.Forms.TextBox
    Friend WithEvents lblTsubCond As System.Windows.Forms.Label
    Friend WithEvents lblTsurCond As System.Windows.Forms.Label
    Friend WithEvents lblTcCond As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex as -1 while no item is selected. Setting it beyond
    ''' Items.Count - 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents cboRefrCond As System.Windows.Forms.ComboBox
    Friend WithEvents lblRefrCond As System.Windows.Forms.Label
    Friend WithEvents lblStepCond As System.Windows.Forms.Label
    Friend WithEvents lblMaxCond As System.Windows.Forms.Label
    Friend WithEvents lblMinCond As System.Windows.Forms.Label
    Friend WithEvents lblTeCond As System.Windows.Forms.Label
    Friend WithEvents grbRefrEvap As System.Windows.Forms.GroupBox
    Friend WithEvents txtTsub As System.Windows.Forms.TextBox
    Friend WithEvents txtTsur As System.Windows.Forms.TextBox
    Friend WithEvents txtTc As System.Windows.Forms.TextBox
    Friend WithEvents txtTeStep As System.Windows.Forms.TextBox
    Friend WithEvents txtTeMax As System.Windows.Forms.TextBox
    Friend WithEvents txtTeMin As System.Windows.Forms.TextBox
    Friend WithEvents lblTsubEvap As System.Windows.Forms.Label
    Friend WithEvents lblToveEvap As System.Windows.Forms.Label
    Friend WithEvents lblTcEvap As System.Windows.Forms.Label
    Friend WithEvents cboRefr As System.Windows.Forms.ComboBox
    Friend WithEvents lblRefrigerantEvap As System.Windows.Forms.Label
    Friend WithEvents lblStep1Evap As System.Windows.Forms.Label
    Friend WithEvents lblMax1Evap As System.Windows.Forms.Label
    Friend WithEvents lblMin1Evap As System.Windows.Forms.Label
    Friend WithEvents lblTeEvap As System.Windows.Forms.Label
    Friend WithEvents grbAir As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A value typed here arrives as text like any other TextBox value. When it is parsed with the
    ''' current culture, that culture decides whether a comma or a point is the decimal separator.
    ''' </summary>
    Friend WithEvents txtAltitude As System.Windows.Forms.TextBox
    Friend WithEvents lblAltitude As System.Windows.Forms.Label
    Friend WithEvents txtAirFlowVelStep As System.Windows.Forms.TextBox
    Friend WithEvents txtAirFlowVelMax As System.Windows.Forms.TextBox
    Friend WithEvents txtAirFlowVelMin As System.Windows.Forms.TextBox
    Friend WithEvents txtUiaStep As System.Windows.Forms.TextBox
    Friend WithEvents txtUiaMax As System.Windows.Forms.TextBox
    Friend WithEvents txtUiaMin As System.Windows.Forms.TextBox
    Friend WithEvents txtTiaStep As System.Windows.Forms.TextBox
    Friend WithEvents txtTiaMax As System.Windows.Forms.TextBox
    Friend WithEvents txtTiaMin As System.Windows.Forms.TextBox
    Friend WithEvents lblHumidityEvap As System.Windows.Forms.Label
    Friend WithEvents cboAirFlowVel As System.Windows.Forms.ComboBox
    Friend WithEvents lblStepEvap As System.Windows.Forms.Label
    Friend WithEvents lblMaxEvap As System.Windows.Forms.Label
    Friend WithEvents lblMinEvap As System.Windows.Forms.Label
    Friend WithEvents lblTiaEvap As System.Windows.Forms.Label
    Friend WithEvents grbDimension As System.Windows.Forms.GroupBox
    Friend WithEvents lblH As System.Windows.Forms.Label
    Friend WithEvents txtH As System.Windows.Forms.TextBox
    Friend WithEvents lblL As System.Windows.Forms.Label
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents lblRowsEvap As System.Windows.Forms.Label
    Friend WithEvents txtRow As System.Windows.Forms.TextBox
    Friend WithEvents lblCircuitsEvap As System.Windows.Forms.Label
    Friend WithEvents txtCirc As System.Windows.Forms.TextBox
    Friend WithEvents lblUnusedTubesEvap As System.Windows.Forms.Label
    Friend WithEvents txtUnusedTube As System.Windows.Forms.TextBox
    Friend WithEvents lblMat As System.Windows.Forms.Label
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents grbFinsSpacing As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A click that checks a RadioButton with AutoCheck on cannot be undone by clicking it again.
    ''' Only checking another RadioButton in the same container, or code setting Checked, clears it.
    ''' </summary>
    Friend WithEvents rb14 As System.Windows.Forms.RadioButton

#Region " Variabili table e campi males "

    ''' <summary>
    ''' Dim at class level in a class is Private. Booleans start False, numbers start 0 and Strings
    ''' start Nothing until assigned.
    ''' </summary>
    Dim LOAD_PROGRAMM As Boolean

    ''' <summary>
    ''' Both counters start at 0 for each new instance of the form.
    ''' </summary>
    Private NrDocToPrintDim As Integer
    Private NrDocToPrintVer As Integer
    ''' <summary>
    ''' Starts False, so anything gated on this flag stays off until code sets it.
    ''' </summary>
    Private P_enabled As Boolean

    Private WithDimension As Boolean

    ''' <summary>
    ''' With the &amp; and = operators, Nothing here behaves like an empty string, yet calling a
    ''' member such as Trim or Length on it throws NullReferenceException.
    ''' </summary>
    Dim TipoClientePerPrezzo As String
    Dim CustomerName As String
    ''' <summary>
    ''' Until it is set, this Date holds Date.MinValue rather than Nothing, so a comparison against
    ''' it always behaves as if a value were present.
    ''' </summary>
    Dim DateExpired As Date
    Dim NewCalcTextForMessageBox As String
    Dim CurrentCalcDELETETextForMessageBox As String
    Dim MsgBoxDataCopiedText As String


    ''' <summary>
    ''' Stays False until assigned.
    ''' </summary>
    Dim UscitaCalcoloDim As Boolean

    ''' <summary>
    ''' Event handlers whose parameters are named sender and e hide these two fields inside their
    ''' bodies, so in such a handler the bare names mean the parameters and the fields can only be
    ''' reached through Me.sender and Me.e.
    ''' </summary>
    Private sender As Object
    Private e As EventArgs

    ''' <summary>
    ''' Integer matches ComboBox.SelectedIndex directly, so this holder needs no conversion, unlike
    ''' the Single holders below. Its start value 0 already names the first item, so it cannot tell
    ''' an unset index from a chosen first entry.
    ''' </summary>
    Dim SelectedIndexMatDim As Integer

    Dim SelectedIndexMat As Integer

    ''' <summary>
    ''' These index holders are Single while ComboBox.SelectedIndex is Integer. Single stores every
    ''' whole number up to 16,777,216 exactly, so an index copied here and back keeps its value. The
    ''' value -1 (no selection) also survives.
    ''' </summary>
    Dim SelectedIndexAirFlowVel As Single
    Dim SelectedIndexRefr As Single
    Dim SelectedIndexRefrCond As Single
    ''' <summary>
    ''' Assigning one of these Single values to an Integer property rounds it to the nearest whole
    ''' number, with halves going to the even neighbour. Whole-number indexes therefore pass through
    ''' unchanged.
    ''' </summary>
    Dim SelectedIndexTuwFlowVel As Single
    Dim SelectedIndexTuwFlowVelCool As Single


    Dim SelectedIndexTuaQrDim As Single

    Dim SelectedIndexAirFlowVelDim As Single
    Dim SelectedIndexRefrDim As Single
    Dim SelectedIndexRefrCondDim As Single
    Dim SelectedIndexTwuFlowVelDim As Single
    Dim SelectedIndexTwuFlowVelCoolDim As Single
    ''' <summary>
    ''' Starts at 0 rather than -1, so before assignment it points at the first entry of whatever
    ''' list it is applied to.
    ''' </summary>
    Dim SelectedIndexPrintLanguage As Integer


    ''' <summary>
    ''' Stays Nothing until a calculation type is assigned, and Nothing is not the same object as
    ''' any type name.
    ''' </summary>
    Dim CalcType As String
    ''' <summary>
    ''' In Visual Basic the = operator on strings treats Nothing as equal to an empty string, so
    ''' CalcTypeDim = "" is True while the field is still unassigned. The shared String.Equals keeps
    ''' the two apart.
    ''' </summary>
    Dim CalcTypeDim As String

    ''' <summary>
    ''' Geometry, GeometryDim, GeomDim, Geom and Geom1 are independent fields. Writing one never
    ''' updates another, so code that reads one depends on that same field having been set.
    ''' </summary>
    Dim Geometry As String
    Dim GeometryDim As String
    Dim GeomDim As String
    Dim Geom As String
    Dim Geom1 As String


    Dim TubeDim As String
    Dim Tube As String

    Dim FinsDim As String
    Dim Fins As String

    ''' <summary>
    ''' Single keeps about seven significant digits. A value such as 2.1 stored here is not equal to
    ''' the Double literal 2.1, because the comparison widens the Single to Double and the two
    ''' binary approximations differ.
    ''' </summary>
    Dim FinSpaDim As Single
    Dim FinSpa As Single

    ''' <summary>
    ''' Tpr1 is an Integer among Single neighbours. In an expression such as Tpr1 * Row1 the Integer
    ''' widens to Single, so the result is Single.
    ''' </summary>
    Dim Tpr1 As Integer
    Dim Row1 As Single
    Dim A1 As Single
    Dim A1Dim As Single
    Dim L1 As Single
    ''' <summary>
    ''' These numeric fields all start at 0. Dividing a Single by one of them before assignment
    ''' gives Infinity, or NaN for 0 / 0, rather than throwing.
    ''' </summary>
    Dim Circ1 As Single

#End Region

#Region " dichiarazione variabili COEFFICIENTI ANGOLARI per interpolazione lineare equivalente porta a shomate valori convertiti in CM "

    ''' <summary>
    ''' Each array stays Nothing until it is assigned, so indexing one before it is filled throws
    ''' NullReferenceException. The elements are Object, so arithmetic on them is resolved at run
    ''' time. A non-numeric element fails only when the calculation reaches it.
    ''' </summary>
    Private acoef2den As Object()
    ''' <summary>
    ''' Each acoef array sits beside a bcoef array with the same suffix, but nothing ties their
    ''' lengths together. An index that is valid in one need not be valid in its partner, and
    ''' replacing one array leaves the other untouched.
    ''' </summary>
    Private bcoef2den As Object()

    Private acoef3den As Object()
    Private bcoef3den As Object()

    Private acoef4den As Object()
    Private bcoef4den As Object()

    Private acoef2cal As Object()
    Private bcoef2cal As Object()

    Private acoef3cal As Object()
    Private bcoef3cal As Object()

    Private acoef4cal As Object()
    Private bcoef4cal As Object()

    ''' <summary>
    ''' Object elements accept boxed Integer, Single or Double alike. Late-bound arithmetic on two
    ''' boxed values takes the wider numeric type of the pair at run time, so an Integer combined
    ''' with a Double gives a Double.
    ''' </summary>
    Private acoef2cond As Object()
    Private bcoef2cond As Object()

    Private acoef3cond As Object()
    Private bcoef3cond As Object()

    Private acoef4cond As Object()
    Private bcoef4cond As Object()

    ''' <summary>
    ''' Reassigning one of these fields to a new array changes only this field. Any other variable
    ''' still holding the old array keeps seeing its old elements.
    ''' </summary>
    Private acoef2visc As Object()
    Private bcoef2visc As Object()

    Private acoef3visc As Object()
    Private bcoef3visc As Object()

    Private acoef4visc As Object()
    Private bcoef4visc As Object()

    Private acoef5visc As Object()
    Private bcoef5visc As Object()

    Private acoef6visc As Object()
    ''' <summary>
    ''' The same rules hold here: the array is Nothing until assigned and zero-based once filled,
    ''' and a read at index Length or above throws IndexOutOfRangeException.
    ''' </summary>
    Private bcoef6visc As Object()


#End Region

End Class
