' Holds the class's shared state: the folder of the running assembly, a reference pressure, a
' calculation-type string, and paired a/b coefficient arrays grouped by suffix and number, all
' declared without array contents.
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields
Imports System.IO
Imports Spire.Xls


Partial Public Class obbeVikDLL

    ''' <summary>
    ''' Set when an instance is created, from the assembly file's own location, so it does not
    ''' depend on the process working directory.
    ''' </summary>
    Private Path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

    ''' <summary>
    ''' Typed like event-handler arguments but never assigned here, so both start as Nothing.
    ''' </summary>
    Dim sender As Object
    Dim e As System.EventArgs

    ''' <summary>
    ''' Kept in Single precision; 1.01325 bar is one standard atmosphere, 101325 Pa.
    ''' </summary>
    Dim Bar As Single = 1.01325 ' pressione atmosfera di rif (bar)
    Dim CalcType As String

    ''' <summary>
    ''' Untyped and unsized, so every array is Nothing until it is assigned.
    ''' </summary>
    Dim acoef2den() As Object
    Dim bcoef2den() As Object

    Dim acoef3den() As Object
    Dim bcoef3den() As Object

    Dim acoef4den() As Object
    Dim bcoef4den() As Object

    Dim acoef2cal() As Object
    Dim bcoef2cal() As Object

    Dim acoef3cal() As Object
    Dim bcoef3cal() As Object

    Dim acoef4cal() As Object
    Dim bcoef4cal() As Object

    ' cinematic conductivity

    Dim acoef2cond() As Object
    Dim bcoef2cond() As Object

    Dim acoef3cond() As Object
    Dim bcoef3cond() As Object

    Dim acoef4cond() As Object
    Dim bcoef4cond() As Object

    ' dynamic viscosity

    Dim acoef2visc() As Object
    Dim bcoef2visc() As Object

    Dim acoef3visc() As Object
    Dim bcoef3visc() As Object

    Dim acoef4visc() As Object
    Dim bcoef4visc() As Object

    Dim acoef5visc() As Object
    Dim bcoef5visc() As Object

    Dim acoef6visc() As Object
    Dim bcoef6visc() As Object

    ''' <summary>
    ''' Private auto-property that starts at 0.
    ''' </summary>
    Private Property Htot1 As Single

End Class
