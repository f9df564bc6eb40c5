' A Windows Forms dialog whose constructor builds its controls; Dispose releases the component
' container before the base form. The controls are WithEvents fields so Handles clauses can bind
' to their events.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class euPrezzo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose call, not during finalization,
            ' and only if it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form is disposed even if releasing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSpallaDx As System.Windows.Forms.TextBox
    Friend WithEvents txtSpallaSx As System.Windows.Forms.TextBox
    Friend WithEvents txtLT As System.Windows.Forms.TextBox
    Friend WithEvents txtHT As System.Windows.Forms.TextBox
    Friend WithEvents rbPrintUK As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintIT As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintDE As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintFR As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblPriceValidity As System.Windows.Forms.Label

    ''' <summary>
    ''' At class level Dim is Private; the value stays Nothing until something assigns it.
    ''' </summary>
    Dim LanguageToPrint As String = Nothing
End Class
