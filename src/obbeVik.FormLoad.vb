Option Compare Text

Imports System.Threading

Imports Microsoft.Win32.Registry
Imports System.Globalization

Imports Spire.Doc
Imports Spire.Doc.Documents
Imports Spire.Doc.Fields


Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once as the form loads. It reads the license record and stops the program when the file
    ''' is absent or the date has passed. It then switches the thread to en-US, disables the option
    ''' buttons and clears their pictures, reloads the last calculation and counts the output
    ''' documents waiting to be printed.
    ''' </summary>
    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LOAD_PROGRAMM stays True while the form is being set up and is cleared again near the
        ' end of this method.
        LOAD_PROGRAMM = True

        If My.Computer.FileSystem.FileExists(Path & "\obbeVikLicense6.DAT") Then

            Dim Customer_Record As CustomerRecord = New CustomerRecord
            ' The file is opened in random mode with a record length equal to Len of the
            ' structure, and record 1 is the only one read. File number 1 is hard-coded, so no
            ' other file may hold that number at this point.
            FileOpen(1, Path & "\obbeVikLicense6.DAT", OpenMode.Random, OpenAccess.Read, , Len(Customer_Record))
            FileGet(1, Customer_Record, 1)

            CustomerName = (Trim(Customer_Record.CustomerName))
            DateExpired = Customer_Record.DateExpired
            ' CBool turns any nonzero stored value into True, which switches the matching feature
            ' on.
            P_enabled = CBool(Customer_Record.Prezzo)
            WithDimension = CBool(Customer_Record.WithDimensioning)
            TipoClientePerPrezzo = Customer_Record.N11
            FileClose(1)

            ' The message language follows the user's Windows culture, read before the culture is
            ' forced to en-US below. Italian, German and French each format the date their own
            ' way. Every other culture gets English with the month name first.
            Select Case CultureInfo.CurrentCulture.Name
                Case "it-IT", "it-CH"
                    InfoDateNotExpired = "Validità licenza: " & Format(DateExpired, "dd/MM/yyyy")
                    InfoDateExpired = "Programma scaduto il " & Format(DateExpired, "dd/MM/yyyy") & "." & vbLf & vbLf & "Per favore contattare Vallevan SpA"
                Case "de-DE", "de-CH", "de-AT", "de-LI"
                    InfoDateNotExpired = "Lizenzsgültigkeit: " & Format(DateExpired, "dd.MM.yyyy")
                    InfoDateExpired = "Programm am " & Format(DateExpired, "dd.MM.yyyy") & " abgelaufen." & vbLf & vbLf & "Bitte Vallevan SpA melden"
                Case "fr-FR", "fr-BE", "fr-CA", "fr-CH", "fr-LU", "fr-MC"
                    InfoDateNotExpired = "Validitée licence: " & Format(DateExpired, "dd-MM-yyyy")
                    InfoDateExpired = "Program expiré le " & Format(DateExpired, "dd-MM-yyyy") & "." & vbLf & vbLf & "S'il vous plaît contacter Vallevan SpA"
                Case Else
                    InfoDateNotExpired = "Licence validity: " & Format(DateExpired, "MMMM dd yyyy")
                    InfoDateExpired = "Programm expired on " & Format(DateExpired, "MMMM dd yyyy") & "." & vbLf & vbLf & "Please contact Vallevan SpA"
            End Select

            Me.Text = Application.ProductName & " " & System.Windows.Forms.Application.ProductVersion & " for " & CustomerName

            ' The comparison is strict, so on the expiry day itself the program already stops.
            ' Example: DateExpired equal to Today goes to the Else branch.
            If DateExpired > Today Then
                Me.Text = Me.Text & " [" & InfoDateNotExpired & "]"
            Else
                ' End closes the whole application after the message, so nothing below this If
                ' runs for an expired license.
                MsgBox(InfoDateExpired, vbExclamation)
                End
            End If

        Else
            ' With no license file, CustomerName keeps whatever value it already had when the
            ' title is built, and the program ends once the message is closed.
            Select Case CultureInfo.CurrentCulture.Name
                Case "it-IT", "it-CH"
                    InfoDateNotExpired = ""
                    InfoDateExpired = "Manca Licenza!" & vbLf & vbLf & "Per favore contattare Vallevan SpA"
                Case "de-DE", "de-CH", "de-AT", "de-LI"
                    InfoDateNotExpired = ""
                    InfoDateExpired = "Lizenz fehlt!" & vbLf & vbLf & "Bitte Vallevan SpA melden"
                Case "fr-FR", "fr-BE", "fr-CA", "fr-CH", "fr-LU", "fr-MC"
                    InfoDateNotExpired = ""
                    InfoDateExpired = "Licence manquant!" & vbLf & vbLf & "S'il vous plaît contacter Vallevan SpA"
                Case Else
                    InfoDateNotExpired = ""
                    InfoDateExpired = "Missing licence!" & vbLf & vbLf & "Please contact Vallevan SpA"
            End Select

            Me.Text = Application.ProductName & " " & System.Windows.Forms.Application.ProductVersion & " for " & CustomerName
            MsgBox(InfoDateExpired, vbExclamation)
            End
        End If


        ' From here on, numbers and dates are parsed and formatted the en-US way whatever the
        ' Windows settings are, so a point is the decimal separator.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture("en-US")
        Thread.CurrentThread.CurrentUICulture = CultureInfo.CreateSpecificCulture("en-US")

        ' All tube, pattern, fin type and fin spacing choices, on both the dimensioning and the
        ' plain page, start disabled with empty pictures.
        rb0500LDim.Enabled = False
        rb0500RDim.Enabled = False
        rb0700LDim.Enabled = False
        rb0700RDim.Enabled = False
        rb0794LDim.Enabled = False
        rb0794RDim.Enabled = False
        rb0952LDim.Enabled = False
        rb0952RDim.Enabled = False
        rb1200LDim.Enabled = False
        rb1200RDim.Enabled = False
        rb1200SDim.Enabled = False
        picGeomTubeDim.Image = Nothing

        rb2017Dim.Enabled = False
        rb2512Dim.Enabled = False
        rb2522Dim.Enabled = False
        rb2525Dim.Enabled = False
        rb3026Dim.Enabled = False
        rb4035Dim.Enabled = False
        picGeomPatternDim.Image = Nothing

        rbADim.Enabled = False
        rbCDim.Enabled = False
        rbGDim.Enabled = False
        rbIDim.Enabled = False
        rbKDim.Enabled = False
        rbPDim.Enabled = False
        rbSDim.Enabled = False
        rbTDim.Enabled = False
        picFinsTypeDim.Image = Nothing


        cb50Dim.Enabled = False
        cb48Dim.Enabled = False
        cb45Dim.Enabled = False
        cb42Dim.Enabled = False
        cb40Dim.Enabled = False
        cb38Dim.Enabled = False
        cb36Dim.Enabled = False
        cb32Dim.Enabled = False
        cb30Dim.Enabled = False
        cb28Dim.Enabled = False
        cb25Dim.Enabled = False
        cb23Dim.Enabled = False
        cb21Dim.Enabled = False
        cb20Dim.Enabled = False
        cb19Dim.Enabled = False
        cb18Dim.Enabled = False
        cb17Dim.Enabled = False
        cb16Dim.Enabled = False

        picFinsSpacingDim.Image = Nothing


        rb0500L.Enabled = False
        rb0500R.Enabled = False
        rb0700L.Enabled = False
        rb0700R.Enabled = False
        rb0794L.Enabled = False
        rb0794R.Enabled = False
        rb0952L.Enabled = False
        rb0952R.Enabled = False
        rb1200L.Enabled = False
        rb1200R.Enabled = False
        rb1200S.Enabled = False
        picGeomTube.Image = Nothing

        rb2017.Enabled = False
        rb2512.Enabled = False
        rb2522.Enabled = False
        rb2525.Enabled = False
        rb3026.Enabled = False
        rb4035.Enabled = False
        picGeomPattern.Image = Nothing

        rbA.Enabled = False
        rbC.Enabled = False
        rbG.Enabled = False
        rbI.Enabled = False
        rbK.Enabled = False
        rbP.Enabled = False
        rbS.Enabled = False
        rbT.Enabled = False
        picFinsType.Image = Nothing

        rb50.Enabled = False
        rb48.Enabled = False
        rb45.Enabled = False
        rb42.Enabled = False
        rb40.Enabled = False
        rb38.Enabled = False
        rb36.Enabled = False
        rb32.Enabled = False
        rb30.Enabled = False
        rb28.Enabled = False
        rb25.Enabled = False
        rb23.Enabled = False
        rb21.Enabled = False
        rb20.Enabled = False
        rb19.Enabled = False
        rb18.Enabled = False
        rb17.Enabled = False
        rb16.Enabled = False
        picFinsSpacing.Image = Nothing

        ' This is called after the reset above, so anything it enables or selects is not undone by
        ' that reset.
        ReadDatafromLastCalc(False)

        Visible = True

        PopulateInstalledPrintersCombo()

        ' Probes outputDim1.docx, outputDim2.docx and so on until a number is missing, and N - 1
        ' is the count. Example: if files 1 and 2 exist but 3 does not, N ends at 3 and 2 is
        ' shown. A gap stops the count, so a file 4 after a missing 3 is not counted.
        Dim N As Integer = 1
        While My.Computer.FileSystem.FileExists(Path & "\outputDim" & Format(N, "0") & ".docx")
            N = N + 1
        End While
        ' The label follows tsddbLanguage.Tag rather than the culture. Any other tag leaves the
        ' label text unchanged, although the count is still stored. Str puts a space before a
        ' non-negative number.
        Select Case tsddbLanguage.Tag
            Case "IT"
                tslCalculationToPrintDim.Text = "Dimens. da stampare:" & Str(N - 1)
            Case "DE"
                tslCalculationToPrintDim.Text = "Dimens. zu drucken:" & Str(N - 1)
            Case "FR"
                tslCalculationToPrintDim.Text = "Dimens. à emprimer:" & Str(N - 1)
            Case "UK"
                tslCalculationToPrintDim.Text = "Dimens. to print:" & Str(N - 1)
        End Select
        NrDocToPrintDim = N - 1


        ' The same probing is done for the verification files output1.docx, output2.docx and so
        ' on, and the count goes into NrDocToPrintVer.
        N = 1

        While My.Computer.FileSystem.FileExists(Path & "\output" & Format(N, "0") & ".docx")
            N = N + 1
        End While
        Select Case tsddbLanguage.Tag
            Case "IT"
                tslCalculationToPrint.Text = "Verifiche da stampare:" & Str(N - 1)
            Case "DE"
                tslCalculationToPrint.Text = "Nachrech. zu drucken:" & Str(N - 1)
            Case "FR"
                tslCalculationToPrint.Text = "Verific. à emprimer:" & Str(N - 1)
            Case "UK"
                tslCalculationToPrint.Text = "Verifing to print:" & Str(N - 1)
        End Select
        NrDocToPrintVer = N - 1

        ' The flag is cleared before the last changes to the screen, so the Click handler called
        ' below runs with LOAD_PROGRAMM already False.
        LOAD_PROGRAMM = False
        If P_enabled Then lswDim.Sorting = SortOrder.Ascending
        ' Without the dimensioning feature in the license, its print counter, tab and list are
        ' hidden, although they were still filled in above.
        If Not WithDimension Then
            tslCalculationToPrintDim.Visible = False
            tabEvapCondHeatCoolDim.Visible = False
            lswDim.Visible = False
        End If
        ' Setting Checked does not run the Click handler on its own, so the handler is called
        ' directly with the load event's arguments to apply the legend setting.
        tsmSetupPrintLegend.Checked = True
        tsmSetupPrintLegend_Click(sender, e)

        txtCustomer.Focus()

    End Sub

End Class
