' Runs the operator screen of a production cycle. The operator enters a launch code, the form
' looks up its record through the shared configuration object, assembles a three-part XDC number,
' prints labels on two serial label printers and prints declaration sheets from Excel templates.
' Load reads the port settings file and precomputes the date-based third XDC part, and leaving the
' code box runs the database lookup that sets bCodeLancementOK. The marking, label and declaration
' buttons validate input and then call SaveValues, because the print methods read only
' m_ZalvivoConf and the last row of RecordInformations. Each label method opens its port if
' needed, sends every label in one write and then closes both ports.
Imports CommonStructure
Imports Communication
Imports System.Drawing.Printing

Imports System.Globalization.CultureInfo
Imports System.Resources
Imports NorteDor

Imports System.IO

Partial Public Class frmCycleZodiac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created again each time the configuration menu passes the password check, and it edits
    ''' m_ZalvivoConf directly.
    ''' </summary>
    Private Configuration As frmConfiguration

    ''' <summary>
    ''' State shared between this form and its caller: serial settings, XDC parts, counts and the
    ''' RecordInformations table that the database lookups fill. The print methods read from here,
    ''' never from the controls.
    ''' </summary>
    Private m_ZalvivoConf As ZodiacConfiguration
    Private m_ApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' Recreated for each password prompt and disposed right after it.
    ''' </summary>
    Private Pwd As frmPassword

    ''' <summary>
    ''' First serial port, used by the two main label layouts. Its settings come from the
    ''' configuration keys ending in 1.
    ''' </summary>
    Private m_PrinterCommunication As New Communication.CRs232
    ''' <summary>
    ''' Second serial port, used by the extra brand labels and the accessory labels. Its settings
    ''' come from the keys ending in 2.
    ''' </summary>
    Private m_SecondPrinterCommunication As New Communication.CRs232

    ''' <summary>
    ''' Set only by txtCodeLancement_Leave. While it is False, the marking, label and declaration
    ''' buttons stop after SaveValues.
    ''' </summary>
    Private bCodeLancementOK As Boolean = False

    ''' <summary>
    ''' Keeps the application parameters (spec name, admin password) and the configuration object
    ''' shared with the caller. No port is opened here.
    ''' </summary>
    Public Sub New(ByVal pApplicationParams As ApplicationParameters, ByRef pZalvivoConfiguration As ZodiacConfiguration)
        MyBase.New()

        '¡Llamada necesaria para Diseñador de Windows Forms!
        InitializeComponent()

        m_ApplicationParameters = pApplicationParams
        m_ZalvivoConf = pZalvivoConfiguration

    End Sub

#Region " Form Management "

    ''' <summary>
    ''' The ports open only if the settings file could be read, so a missing file leaves the input
    ''' groups disabled and the ports closed.
    ''' </summary>
    Private Sub frmCycleZalvivo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The ports are opened here only when zodiac.cfg was read; otherwise the print methods
        ' try again on demand.
        If ReadZalvivoConfigurationFile() Then
            InitializePrinterCommunication()
            InitializeSecondPrinterCommunication()
        End If

        txtCodeLancement.Text = ""
        txtXDC1.Text = m_ZalvivoConf.strXDCFirstPart
        txtXDC2.Text = ""
        ' Automatic calculation of 3rd part : letter of current month, last digit of year, then 2-digit year (following year from July)
        Dim strXDC3rdPart As String = ""
        ' Asc("A") + (Month - 1) maps month 1 to 'A', month 3 to 'C' and month 12 to 'L'.
        strXDC3rdPart &= Chr(Asc("A") + (Now.Month - 1))
        ' Substring(3) of a four-digit year keeps its last digit, and Substring(2) below keeps its
        ' last two digits.
        strXDC3rdPart &= Now.Year.ToString.Substring(3)
        ' Month 3 gives "C" plus the current year's digits. Month 8 gives "H", the current last
        ' digit and then the following year's two digits.
        If Now.Month < 7 Then
            strXDC3rdPart &= Now.Year.ToString.Substring(2)
        Else
            strXDC3rdPart &= (Now.Year + 1).ToString.Substring(2)
        End If

        ' The value is stored at once, so m_ZalvivoConf holds it even before SaveValues runs.
        ' SaveValues later overwrites it with whatever txtXDC3 then shows.
        m_ZalvivoConf.strXDCThirdPart = strXDC3rdPart
        txtXDC3.Text = m_ZalvivoConf.strXDCThirdPart

        ' Only the Spanish spec name removes the accessories tab and replaces the captions with
        ' Spanish ones. Every other spec keeps the designer texts.
        If m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
            Me.MainTabControl.TabPages.Remove(Me.tabAccessoires)
            Me.Text = "Ciclo Zalvivo"
            Me.mnuConfig.Text = "Configurar"
            Me.lblCodeLancement.Text = "Búsqueda"
            Me.lblQuantitePlaques.Text = "Cantidades de placas"
            Me.lblQuantiteEtiquettes.Text = "Cantidades de etiquetas"
            Me.lblQuantiteDEC.Text = "Cantitades de declaración"
            Me.btnMarquageImpression.Text = "Marcaje + Impresiones"
            Me.btnImpression.Text = "Imprimir etiquetas"
            Me.btnDEC.Text = "Imprimir declaración"
            Me.btnFermer.Text = "Cerrar ciclo Zalvivo"
            Me.btnQuitter.Text = "Salir de la aplicación"
            Me.tabBateaux.Text = "Barcos"
        End If
        Me.Height = 305

    End Sub

    Private Sub btnMarquageImpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarquageImpression.Click
        ' Both checks run before SaveValues, so a rejected click leaves m_ZalvivoConf unchanged.
        If Not CheckCodeLancement(txtCodeLancement) Then Exit Sub
        If Not CheckSecondPartXDC() Then Exit Sub
        SaveValues()
        ' If the lookup failed or never ran, the values are still saved but the form stays open.
        If bCodeLancementOK Then
            ' OK hands control back to the caller, with the entered values already in the shared
            ' configuration. The close button returns Cancel and the quit button returns Abort.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnImpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpression.Click

        If Not CheckCodeLancement(txtCodeLancement) Then Exit Sub
        If Not CheckSecondPartXDC() Then Exit Sub
        ' Disabling the whole form blocks a second click while the port write runs. The form is
        ' enabled again at the end on every path past the two checks.
        Me.Enabled = False

        ' PrintLabels reads iNbLabels and the XDC parts from m_ZalvivoConf, not from the controls,
        ' so SaveValues has to run first.
        SaveValues()

        If bCodeLancementOK Then
            ' The loop leaves iCurrentRecord at the upper bound of the first dimension, which is
            ' the last row of the lookup result. With three rows (bound 2) it ends at 2.
            m_ZalvivoConf.iCurrentRecord = -1
            For i As Integer = 0 To m_ZalvivoConf.RecordInformations.GetUpperBound(0)
                m_ZalvivoConf.iCurrentRecord += 1
            Next

            ' Both layouts take the same columns: 75 as LogoName, 2 as boat name, 0 as article
            ' code, 74 as country, and 75 and 76 joined by a space as the name and address line.
            If m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
                PrintLabelsZodiacEspagne(m_ZalvivoConf.iNbLabels, _
                    m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 75), _
                    m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 2), _
                    m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 0), _
                    m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 74), _
                    m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 75) & " " & m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 76))
            Else
                PrintLabels(m_ZalvivoConf.iNbLabels, _
                m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 75), _
                m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 2), _
                m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 0), _
                m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 74), _
                m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 75) & " " & m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 76))
            End If

            ' For this one brand value, a second set of labels goes to the second printer, with
            ' the same count and with columns 1, 70 and 71 as part, SKU and UPC.
            If m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 75) = "WEST MARINE" Then
                PrintWMLabels(m_ZalvivoConf.iNbLabels, _
                    m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 1), _
                    m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 70), _
                    m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 71))
            End If
        End If

        Me.Enabled = True

    End Sub

    Private Sub btnDEC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDEC.Click

        If Not CheckCodeLancement(txtCodeLancement) Then Exit Sub
        If Not CheckSecondPartXDC() Then Exit Sub
        ' Disabled for the whole time the Excel work runs, which can take several seconds per
        ' copy.
        Me.Enabled = False

        ' iNbDeclarations (the number of sheets printed) and the XDC parts written to the sheet
        ' come from m_ZalvivoConf, so SaveValues has to run first.
        SaveValues()

        If bCodeLancementOK Then
            ' Selects the last row of the lookup result, the same way as in btnImpression_Click.
            m_ZalvivoConf.iCurrentRecord = -1
            For i As Integer = 0 To m_ZalvivoConf.RecordInformations.GetUpperBound(0)
                m_ZalvivoConf.iCurrentRecord += 1
            Next

            Select Case m_ApplicationParameters.SpecName
                Case "ZODIAC ESPAGNE YT479710"
                    ' True selects the bMILPRO template and fills its two extra cells.
                    PrintDeclarationZBA(True)
                Case "ZODIAC"
                    ' Under ZODIAC the template follows the brand in column 75, and any other
                    ' brand prints no declaration. The Spanish spec always uses the MILPRO
                    ' template, and any other spec name prints nothing.
                    Select Case m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 75)
                        Case "ZODIAC", "BOMBARD", "AVON"
                            PrintDeclarationZBA()
                        Case "WEST MARINE"
                            PrintDeclarationWM()
                    End Select

            End Select

        End If

        Me.Enabled = True

    End Sub

    Private Sub btnFermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFermer.Click

        ' The ports are closed before the password prompt, so they stay closed even if the
        ' password is refused. The print methods reopen them when they are next needed.
        ClosePrinterCommunication()

        ' Saving here keeps the entered values in the shared configuration even when the form does
        ' not close.
        SaveValues()

        ' The form closes only if the dialog returns OK and the typed password equals AdminPass.
        Pwd = New frmPassword(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", False)
        If Pwd.ShowDialog(Me) = DialogResult.OK AndAlso _
            Pwd.Password = m_ApplicationParameters.AdminPass Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
        Pwd.Dispose()

    End Sub

    Private Sub btnQuitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuitter.Click

        ' Only a Yes answer closes the form. The box title reuses btnFermer's caption, which Load
        ' may have translated.
        If MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "¿Está seguro de que quiere cerrar el T500W ZALVIVO?", "Etes vous sûr de vouloir fermer le T500W ZALVIVO ?"), vbYesNo, Me.btnFermer.Text) = MsgBoxResult.Yes Then
            ClosePrinterCommunication()
            ' Unlike the close button, quitting needs no password, only the confirmation.
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other print buttons, this one checks only its own code box, needs no XDC part and
    ''' ignores bCodeLancementOK. Only the accessory lookup decides whether anything prints.
    ''' </summary>
    Private Sub btnImpressionAccessoire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpressionAccessoire.Click

        If Not CheckCodeLancement(txtCodeLancementAccessoire) Then Exit Sub

        Me.Enabled = False

        m_ZalvivoConf.strCodeLancementAccessoire = txtCodeLancementAccessoire.Text

        ' If the accessory lookup returns False, nothing prints and this handler shows no message.
        If m_ZalvivoConf.CollectInformationsFromAccessoiresDatabase(m_ZalvivoConf.strCodeLancementAccessoire) Then
            m_ZalvivoConf.iCurrentRecord = -1

            For i As Integer = 0 To m_ZalvivoConf.RecordInformations.GetUpperBound(0)
                m_ZalvivoConf.iCurrentRecord += 1
            Next

            ' The label count comes straight from the control, not from m_ZalvivoConf. Column 2 is
            ' passed as Modele and column 1 as Part.
            PrintAccessoireLabels(Convert.ToInt32(nudEtiquettesAccessoires.Value), _
                m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 2), _
                m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 1))

        End If

        Me.Enabled = True

    End Sub

#End Region

#Region " Menu Management "

    Private Sub mnuConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfig.Click

        ' The same password gate as in btnFermer_Click.
        Pwd = New frmPassword(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", False)
        If Pwd.ShowDialog(Me) = DialogResult.OK AndAlso _
            Pwd.Password = m_ApplicationParameters.AdminPass Then
            ' When the configuration dialog returns OK the input groups are enabled, even if
            ' zodiac.cfg was missing at load.
            Configuration = New frmConfiguration(m_ZalvivoConf, m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710")
            ' A Cancel from the configuration dialog leaves the enabled state as it was.
            If Configuration.ShowDialog(Me) = DialogResult.OK Then
                SetInterfaceAccess(True)
            End If
        End If
        Pwd.Dispose()

    End Sub

#End Region

#Region " Printing Methods "

    ' ---------------------------------------------------------------------------
    ' PrintLabels : imprime les étiquettes Zalvivo
    ' ---------------------------------------------------------------------------
    Public Sub PrintLabels(ByVal NumberOfLabels As Integer, ByVal LogoName As String, ByVal NomBateau As String, ByVal CodeArticle As String, ByVal Pays As String, ByVal NomAdresse As String)

        ' Every label is added to this one string and sent in a single Write. NumberOfLabels = 3
        ' yields three ^XA…^XZ blocks in one transmission.
        Dim strPrintableContent As String = ""
        Dim iLabel As Integer

        ' Reopens the port when an earlier print or the close button has closed it. The second
        ' IsOpen test catches a failed open, whose exception text InitializePrinterCommunication
        ' has already shown.
        If Not Me.m_PrinterCommunication.IsOpen Then
            InitializePrinterCommunication()
        End If

        If Not Me.m_PrinterCommunication.IsOpen Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Por favor, los parámetros de comunicación del software deben ser idénticos a los de la impresora térmica", "Veuillez vérifier que les paramètres de communication du logiciel soient identiques à ceux de l'imprimante thermique"), MsgBoxStyle.Critical, IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Problema de comunicación", "Problème de communication"))
            Exit Sub
        End If

        ' With a count of zero or less the loop is skipped, and an empty string is still written.
        For iLabel = 1 To NumberOfLabels
            strPrintableContent &= "^LH0,0"
            strPrintableContent &= "^XA"

            ' Only the first four characters of LogoName matter, so LogoName needs at least four
            ' characters. They choose the logo position and name the stored graphic. An unknown
            ' prefix puts the logo at 25 mm, 12.5 mm, which is 200, 100 dots.
            Select Case LogoName.Substring(0, 4)
                Case "AVON"
                    strPrintableContent = strPrintableContent & "^FO" & mm2dots(25) & "," & mm2dots(10)
                Case "BOMB"
                    strPrintableContent = strPrintableContent & "^FO" & mm2dots(30) & "," & mm2dots(15)
                Case "WEST"
                    strPrintableContent = strPrintableContent & "^FO" & mm2dots(15) & "," & mm2dots(15)
                Case "ZODI"
                    strPrintableContent = strPrintableContent & "^FO" & mm2dots(30) & "," & mm2dots(10)
                Case Else
                    strPrintableContent = strPrintableContent & "^FO" & mm2dots(25) & "," & mm2dots(12.5)
            End Select
            ' ^XG recalls a graphic stored on the printer's E: drive and magnifies it three times
            ' in each direction.
            strPrintableContent = strPrintableContent & "^XGE:" & LogoName.Substring(0, 4) & ".GRF,3,3^FS"

            ' ^FO sets the field origin in dots. ^A0N selects the scalable font, unrotated, 20 mm
            ' (160 dots) high and 10 mm (80 dots) wide.
            strPrintableContent = strPrintableContent & "^FO" & mm2dots(15) & "," & mm2dots(45) & "^A0N," & mm2dots(20) & "," & mm2dots(10)
            strPrintableContent = strPrintableContent & "^FD" & NomBateau & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(15) & "," & mm2dots(65) & "^A0N," & mm2dots(20) & "," & mm2dots(10)
            strPrintableContent = strPrintableContent & "^FD" & CodeArticle & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(100) & "," & mm2dots(65)
            ' ^B3 prints a Code 39 barcode, unrotated, without check digit, 15 mm (120 dots) high,
            ' with the readable text below it.
            strPrintableContent = strPrintableContent & "^B3N,N," & mm2dots(15) & ",Y,N"
            strPrintableContent = strPrintableContent & "^FD" & CodeArticle & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(15) & "," & mm2dots(85) & "^A0N," & mm2dots(25) & "," & mm2dots(10)
            ' The XDC number printed as text and as barcode comes from m_ZalvivoConf, so it
            ' reflects the last SaveValues call.
            strPrintableContent = strPrintableContent & "^FD" & Me.m_ZalvivoConf.XDCNumber & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(35) & "," & mm2dots(110)
            strPrintableContent = strPrintableContent & "^B3N,N," & mm2dots(22.5) & ",Y,N"
            strPrintableContent = strPrintableContent & "^FD" & Me.m_ZalvivoConf.XDCNumber & "^FS"

            ' Country and address share the bottom row at 141 mm (1128 dots). The country starts
            ' at 6 mm and the address at 45 mm.
            strPrintableContent = strPrintableContent & "^FO" & mm2dots(6) & "," & mm2dots(141) & "^AB0," & mm2dots(4) & "," & mm2dots(1)
            strPrintableContent = strPrintableContent & "^FDMADE IN " & Pays & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(45) & "," & mm2dots(141) & "^AB0," & mm2dots(4) & "," & mm2dots(1)
            strPrintableContent = strPrintableContent & "^FD" & NomAdresse & "^FS"

            strPrintableContent &= "^XZ"

        Next

        ' After this single write, ClosePrinterCommunication closes both ports. The next print
        ' therefore reopens them from the settings in m_ZalvivoConf.
        Me.m_PrinterCommunication.Write(strPrintableContent, True, True, "")

        ClosePrinterCommunication()

    End Sub

    ''' <summary>
    ''' The Spanish layout has no logo. It sizes the boat name by its length and sets the barcode
    ''' module widths explicitly with ^BY.
    ''' </summary>
    Public Sub PrintLabelsZodiacEspagne(ByVal NumberOfLabels As Integer, ByVal LogoName As String, ByVal NomBateau As String, ByVal CodeArticle As String, ByVal Pays As String, ByVal NomAdresse As String)

        Dim strPrintableContent As String = ""
        Dim iLabel As Integer
        Dim sNomBateauSize As Single

        If Not Me.m_PrinterCommunication.IsOpen Then
            InitializePrinterCommunication()
        End If

        If Not Me.m_PrinterCommunication.IsOpen Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Por favor, los parámetros de comunicación del software deben ser idénticos a los de la impresora térmica", "Veuillez vérifier que les paramètres de communication du logiciel soient identiques à ceux de l'imprimante thermique"), MsgBoxStyle.Critical, IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Problema de comunicación", "Problème de communication"))
            Exit Sub
        End If

        For iLabel = 1 To NumberOfLabels
            strPrintableContent &= "^LH0,0"
            strPrintableContent &= "^XA"

            ' The width and x position shrink as the name grows. Up to 10 characters the name is
            ' 20 mm wide at 28 mm, 11 to 20 characters give 14 mm at 20 mm, and longer names give
            ' 8 mm at 16 mm.
            sNomBateauSize = IIf(NomBateau.Length <= 10, 20, IIf(NomBateau.Length <= 20, 14, 8))

            ' A 15-character name yields ^FO160,200^A0N,176,112, since mm2dots gives 20 mm → 160,
            ' 25 mm → 200, 22 mm → 176 and 14 mm → 112.
            strPrintableContent = strPrintableContent & "^FO" & mm2dots(IIf(NomBateau.Length <= 10, 28, IIf(NomBateau.Length <= 20, 20, 16))) & "," & mm2dots(25) & "^A0N," & mm2dots(22) & "," & mm2dots(sNomBateauSize)
            strPrintableContent = strPrintableContent & "^FD" & NomBateau & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(15) & "," & mm2dots(55) & "^A0N," & mm2dots(22) & "," & mm2dots(14)
            strPrintableContent = strPrintableContent & "^FD" & CodeArticle & "^FS"

            ' ^BY sets the narrow bar width in dots, 2 here and 4 for the XDC barcode below,
            ' followed by the wide-to-narrow ratio.
            strPrintableContent = strPrintableContent & "^FO" & mm2dots(100) & "," & mm2dots(55) & "^BY2,3"
            strPrintableContent = strPrintableContent & "^B3N,N," & mm2dots(15) & ",Y,N"
            strPrintableContent = strPrintableContent & "^FD" & CodeArticle & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(15) & "," & mm2dots(85) & "^A0N," & mm2dots(24) & "," & mm2dots(13)
            strPrintableContent = strPrintableContent & "^FD" & Me.m_ZalvivoConf.XDCNumber & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(12) & "," & mm2dots(110) & "^BY4,8"
            strPrintableContent = strPrintableContent & "^B3N,N," & mm2dots(25) & ",Y,N"
            strPrintableContent = strPrintableContent & "^FD" & Me.m_ZalvivoConf.XDCNumber & "^FS"

            ' The country and address use smaller characters here than in PrintLabels and sit on
            ' the row at 140 mm (1120 dots).
            strPrintableContent = strPrintableContent & "^FO" & mm2dots(12) & "," & mm2dots(140) & "^AB0," & mm2dots(3) & "," & mm2dots(2)
            strPrintableContent = strPrintableContent & "^FDMADE IN " & Pays & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(52) & "," & mm2dots(140) & "^AB0," & mm2dots(3) & "," & mm2dots(1)
            strPrintableContent = strPrintableContent & "^FD" & NomAdresse & "^FS"

            strPrintableContent &= "^XZ"

        Next

        Me.m_PrinterCommunication.Write(strPrintableContent, True, True, "")

        ClosePrinterCommunication()

    End Sub

    ' ---------------------------------------------------------------------------
    ' PrintWMLabels : imprime les étiquettes West Marine
    ' ---------------------------------------------------------------------------
    Public Sub PrintWMLabels(ByVal NumberOfLabels As Integer, ByVal Part As String, ByVal SKU As String, ByVal UPC As String)

        Dim strPrintableContent As String = ""
        Dim iLabel As Integer

        ' Same reopen-then-verify sequence as in PrintLabels, but for the second port.
        If Not Me.m_SecondPrinterCommunication.IsOpen Then
            InitializeSecondPrinterCommunication()
        End If

        If Not Me.m_SecondPrinterCommunication.IsOpen Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Por favor, los parámetros de comunicación del software deben ser idénticos a los de la impresora térmica", "Veuillez vérifier que les paramètres de communication du logiciel soient identiques à ceux de l'imprimante thermique"), MsgBoxStyle.Critical, IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Problema de comunicación", "Problème de communication"))
            Exit Sub
        End If

        For iLabel = 1 To NumberOfLabels

            strPrintableContent &= "^LH0,0"
            strPrintableContent &= "^XA"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(5) & "," & mm2dots(10) & "^A0B," & mm2dots(15) & "," & mm2dots(17.5)
            strPrintableContent = strPrintableContent & "^FDPART   :   " & Part & "^FS"

            ' The first barcode encodes the SKU at 20 mm, 30 mm (160, 240 dots). The UPC barcode
            ' below sits at 57.5 mm (460 dots).
            strPrintableContent = strPrintableContent & "^FO" & mm2dots(20) & "," & mm2dots(30) & "^BY4,5," & mm2dots(15)
            strPrintableContent = strPrintableContent & "^B3B,N," & mm2dots(15) & ",Y,N"
            strPrintableContent = strPrintableContent & "^FD" & SKU & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(42.5) & "," & mm2dots(32.5) & "^A0B," & mm2dots(15) & "," & mm2dots(17.5)
            strPrintableContent = strPrintableContent & "^FDSKU  " & SKU & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(57.5) & "," & mm2dots(40) & "^BY3,2," & mm2dots(17.5)
            strPrintableContent = strPrintableContent & "^B3B,N," & mm2dots(17.5) & ",Y,N"
            strPrintableContent = strPrintableContent & "^FD" & UPC & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(82.5) & "," & mm2dots(10) & "^A0B," & mm2dots(15) & "," & mm2dots(17.5)
            strPrintableContent = strPrintableContent & "^FDUPC " & UPC & "^FS"

            strPrintableContent &= "^XZ"

        Next


        Me.m_SecondPrinterCommunication.Write(strPrintableContent, True, True, "")

        ' Closes both ports, not only the second one that was written.
        ClosePrinterCommunication()

    End Sub

    ' ---------------------------------------------------------------------------
    ' PrintAccessoireLabels – imprime les étiquettes « accessoires »
    ' ---------------------------------------------------------------------------
    Public Sub PrintAccessoireLabels(ByVal NumberOfLabels As Integer, ByVal Modele As String, ByVal Part As String)

        Dim strPrintableContent As String = ""
        Dim iLabel As Integer

        If Not Me.m_SecondPrinterCommunication.IsOpen Then
            InitializeSecondPrinterCommunication()
        End If

        If Not Me.m_SecondPrinterCommunication.IsOpen Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Por favor, los parámetros de comunicación del software deben ser idénticos a los de la impresora térmica", "Veuillez vérifier que les paramètres de communication du logiciel soient identiques à ceux de l'imprimante thermique"), MsgBoxStyle.Critical, IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Problema de comunicación", "Problème de communication"))
            Exit Sub
        End If

        For iLabel = 1 To NumberOfLabels

            strPrintableContent &= "^LH0,0"
            strPrintableContent &= "^XA"

            ' The model text is 6 mm (48 dots) high at 3 mm from the top left. The part text is 10
            ' mm high at 32.5 mm (260 dots). The barcode origin is 25 mm, 20.5 mm, which is 200,
            ' 164 dots.
            strPrintableContent = strPrintableContent & "^FO" & mm2dots(3) & "," & mm2dots(3) & "^A0N," & mm2dots(6) & "," & mm2dots(6)
            strPrintableContent = strPrintableContent & "^FD" & Modele & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(32.5) & "," & mm2dots(12) & "^A0N," & mm2dots(10) & "," & mm2dots(10)
            strPrintableContent = strPrintableContent & "^FD" & Part & "^FS"

            strPrintableContent = strPrintableContent & "^FO" & mm2dots(25) & "," & mm2dots(20.5) & "^BY3,4," & mm2dots(10)
            strPrintableContent = strPrintableContent & "^B3N,N," & mm2dots(10) & ",Y,N"
            strPrintableContent = strPrintableContent & "^FD" & Part & "^FS"

            strPrintableContent &= "^XZ"

        Next

        Me.m_SecondPrinterCommunication.Write(strPrintableContent, True, True, "")
        ClosePrinterCommunication()

    End Sub

    ' ---------------------------------------------------------------------------
    ' PrintDeclarationZBA – imprime les déclarations ZBA
    ' ---------------------------------------------------------------------------
    Public Sub PrintDeclarationZBA(Optional ByVal bMILPRO As Boolean = False)

        Dim objXL As Microsoft.Office.Interop.Excel.Application
        Dim objWBs As Microsoft.Office.Interop.Excel.Workbooks
        Dim objWS As Microsoft.Office.Interop.Excel._Worksheet
        Dim objWB As Microsoft.Office.Interop.Excel._Workbook
        Dim iDeclaration As Integer
        ' Both templates must sit next to the executable, and the sheet opened below must be named
        ' DEC_ZBA in either of them.
        Dim strFilename As String = CStr(IIf(bMILPRO, Application.StartupPath & "\DEC_MILPRO.xls", Application.StartupPath & "\DEC_ZBA.xls"))

        If Not File.Exists(strFilename) Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "No existe el archivo Excel necesario para imprimir declaraciones ZBA", "Le fichier Excel nécessaire à l'impression de la déclaration ZBA n'existe pas"), MsgBoxStyle.Critical, strFilename)
            Exit Sub
        End If

        ' A count of zero prints nothing. Each copy repeats the whole open, fill, print and close
        ' sequence.
        For iDeclaration = 1 To m_ZalvivoConf.iNbDeclarations
            Try

                ' Step 1 : Create an instance of Excel
                objXL = New Microsoft.Office.Interop.Excel.Application
                objXL.Visible = False
                objWBs = objXL.Workbooks
                objWB = objWBs.Open(strFilename)

                objWS = CType(objWB.Sheets("DEC_ZBA"), Microsoft.Office.Interop.Excel._Worksheet)

                ' Step 2 : Populate the spreadsheet
                objWS.Activate()

                If bMILPRO Then
                    ' Cells take row first and then a column number from ExcelLetterToInteger.
                    ' ("P") gives 16, so Cells(17, 16) is P17.
                    objWS.Cells(3, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 55)
                End If
                objWS.Cells(17, ExcelLetterToInteger("P")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 32)
                ' Columns 33 and 34 are joined, and " P" is added only when column 32 equals
                ' "ICNN" exactly.
                objWS.Cells(23, ExcelLetterToInteger("F")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 33) & m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 34) & IIf(m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 32) = "ICNN", " P", "")
                objWS.Cells(23, ExcelLetterToInteger("O")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 35)
                objWS.Cells(31, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 36)
                objWS.Cells(31, ExcelLetterToInteger("L")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 37)
                If bMILPRO Then
                    objWS.Cells(31, ExcelLetterToInteger("P")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 56)
                End If
                objWS.Cells(33, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 38)
                objWS.Cells(33, ExcelLetterToInteger("L")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 39)
                ' Characters 0 and 1 of the first XDC part go to J38 and characters 3 to 5 go to
                ' M38, skipping index 2, so that part needs at least six characters. The second
                ' and third parts come as SaveValues stored them.
                objWS.Cells(38, ExcelLetterToInteger("J")) = m_ZalvivoConf.strXDCFirstPart.Substring(0, 2)
                objWS.Cells(38, ExcelLetterToInteger("M")) = m_ZalvivoConf.strXDCFirstPart.Substring(3, 3)
                objWS.Cells(38, ExcelLetterToInteger("O")) = m_ZalvivoConf.strXDCSecondPart
                objWS.Cells(38, ExcelLetterToInteger("P")) = m_ZalvivoConf.strXDCThirdPart
                objWS.Cells(40, ExcelLetterToInteger("E")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 2)
                objWS.Cells(40, ExcelLetterToInteger("P")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 3)
                objWS.Cells(44, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 43)
                objWS.Cells(44, ExcelLetterToInteger("D")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 44)
                objWS.Cells(46, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 41)
                objWS.Cells(46, ExcelLetterToInteger("D")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 42)
                objWS.Cells(48, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 45)
                objWS.Cells(44, ExcelLetterToInteger("N")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 53)
                objWS.Cells(46, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 52)
                objWS.Cells(46, ExcelLetterToInteger("N")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 54)
                objWS.Cells(50, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 57)
                objWS.Cells(54, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 67)
                objWS.Cells(54, ExcelLetterToInteger("D")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 68)
                objWS.Cells(56, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 69)
                objWS.Cells(60, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 48)
                objWS.Cells(60, ExcelLetterToInteger("D")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 47)
                objWS.Cells(62, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 49)
                objWS.Cells(62, ExcelLetterToInteger("D")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 50)
                objWS.Cells(64, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 46)
                objWS.Cells(66, ExcelLetterToInteger("A")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 51)
                objWS.Cells(54, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 58)
                objWS.Cells(54, ExcelLetterToInteger("N")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 59)
                objWS.Cells(56, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 60)
                objWS.Cells(58, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 61)
                objWS.Cells(60, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 62)
                objWS.Cells(64, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 64)
                objWS.Cells(64, ExcelLetterToInteger("N")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 65)
                objWS.Cells(66, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 63)
                objWS.Cells(66, ExcelLetterToInteger("N")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 66)
                ' Each of these three cells gets "X" only when its column holds exactly "X". Any
                ' other value leaves the cell blank.
                objWS.Cells(68, ExcelLetterToInteger("F")) = IIf(m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 21) = "X", "X", "")
                objWS.Cells(68, ExcelLetterToInteger("H")) = IIf(m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 22) = "X", "X", "")
                objWS.Cells(68, ExcelLetterToInteger("J")) = IIf(m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 23) = "X", "X", "")
                objWS.Cells(70, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 28)
                objWS.Cells(71, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 29)
                objWS.Cells(72, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 30)
                objWS.Cells(73, ExcelLetterToInteger("J")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 31)
                ' Columns 6, 7 and 5 get " m" appended, so an empty column still yields " m".
                objWS.Cells(70, ExcelLetterToInteger("P")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 6) & " m"
                objWS.Cells(71, ExcelLetterToInteger("P")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 7) & " m"
                objWS.Cells(72, ExcelLetterToInteger("P")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 5) & " m"

                ' Step 3 : Print the sheet...
                objWB.PrintOut(1)

            Catch ex As Exception
                ' The French text adds ex.Message after a line break. The loop then continues with
                ' the next copy.
                MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Error al imprimir la declaración ZBA", "Erreur durant l'impression de la déclaration ZBA : " & Chr(13) & Chr(10) & ex.Message), MsgBoxStyle.Critical, IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Imprimir declaración", "Impression déclaration"))

            Finally
                ' Step 7 : Close the workbook and quit this copy's Excel
                objWB.Close(False)
                objXL.Quit()
            End Try
        Next

    End Sub

    ' ---------------------------------------------------------------------------
    ' PrintDeclarationWM – imprime les déclarations WM
    ' ---------------------------------------------------------------------------
    Public Sub PrintDeclarationWM()

        Dim objXL As Microsoft.Office.Interop.Excel.Application
        Dim objWBs As Microsoft.Office.Interop.Excel.Workbooks
        Dim objWS As Microsoft.Office.Interop.Excel._Worksheet
        Dim objWB As Microsoft.Office.Interop.Excel._Workbook
        Dim iDeclaration As Integer
        Dim strFilename As String = Application.StartupPath & "\DEC_WM.xls"

        ' btnDEC_Click calls this only under the ZODIAC spec, so the messages here are French
        ' only.
        If Not File.Exists(strFilename) Then
            MsgBox("Le fichier Excel nécessaire à l'impression de la déclaration WM n'existe pas", MsgBoxStyle.Critical, strFilename)
            Exit Sub
        End If

        For iDeclaration = 1 To m_ZalvivoConf.iNbDeclarations
            Try
                ' Step 1 : Create an instance of Excel
                objXL = New Microsoft.Office.Interop.Excel.Application
                objXL.Visible = False
                objWBs = objXL.Workbooks
                objWB = objWBs.Open(strFilename)

                objWS = CType(objWB.Sheets("DEC_WM"), Microsoft.Office.Interop.Excel._Worksheet)

                ' Step 2 :  Populate the spreadsheet
                objWS.Activate()

                ' XDCNumber is read from m_ZalvivoConf, so it depends on the SaveValues call made
                ' before this method.
                objWS.Cells(18, ExcelLetterToInteger("D")) = m_ZalvivoConf.XDCNumber
                objWS.Cells(22, ExcelLetterToInteger("B")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 2)
                objWS.Cells(24, ExcelLetterToInteger("C")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 4)
                objWS.Cells(26, ExcelLetterToInteger("C")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 24)
                objWS.Cells(28, ExcelLetterToInteger("C")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 40)
                objWS.Cells(30, ExcelLetterToInteger("C")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 6)
                objWS.Cells(32, ExcelLetterToInteger("C")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 7)
                objWS.Cells(34, ExcelLetterToInteger("C")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 25)
                objWS.Cells(24, ExcelLetterToInteger("E")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 26)
                objWS.Cells(28, ExcelLetterToInteger("E")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 10)
                objWS.Cells(32, ExcelLetterToInteger("E")) = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 27)

                ' Step 3 : Print the Sheet
                objWB.PrintOut(1)

            Catch ex As Exception
                ' Shows only the raw exception text, then moves on to the next copy.
                MsgBox(ex.Message)

            Finally
                ' Step 7 : Close the workbook and quit this copy's Excel
                objWB.Close(False)
                objXL.Quit()

            End Try
        Next

    End Sub

#End Region

#Region " Printer Communication Management "

    ''' <summary>
    ''' Converts a column letter to its one-based index: "A" gives 1, and "P" gives 80 - 65 + 1 =
    ''' 16. It is meant for the single uppercase letters A to Z and returns an Object, which Cells
    ''' accepts as a column.
    ''' </summary>
    Private Function ExcelLetterToInteger(ByVal Letter As Char) As Object
        Return Asc(Letter) - Asc("A") + 1
    End Function

    ''' <summary>
    ''' Parity codes 0, 1 and 2 map to none, odd and even, and stop bit codes 1 and 2 map to one and
    ''' two. Any other code leaves that property as it was. The same five values also go to open as
    ''' a comma string such as "1,9600,0,8,1".
    ''' </summary>
    Private Sub InitializePrinterCommunication()

        Me.m_PrinterCommunication.Port = Me.m_ZalvivoConf.iCOMPort
        Me.m_PrinterCommunication.BaudRate = Me.m_ZalvivoConf.iBauds
        Select Case Me.m_ZalvivoConf.iParity
            Case 0
                Me.m_PrinterCommunication.Parity = Communication.CRs232.DataParity.ODDEVEN_PARITY_NONE
            Case 1
                Me.m_PrinterCommunication.Parity = Communication.CRs232.DataParity.ODDEVEN_PARITY_ODD
            Case 2
                Me.m_PrinterCommunication.Parity = Communication.CRs232.DataParity.ODDEVEN_PARITY_EVEN
        End Select
        Me.m_PrinterCommunication.DataBit = Me.m_ZalvivoConf.iDataBits
        Select Case Me.m_ZalvivoConf.iStopBits
            Case 1
                Me.m_PrinterCommunication.StopBit = Communication.CRs232.DataStopBit.One
            Case 2
                Me.m_PrinterCommunication.StopBit = Communication.CRs232.DataStopBit.Two
        End Select

        Dim strCommParams As String = Me.m_ZalvivoConf.iCOMPort.ToString & "," _
            & Me.m_ZalvivoConf.iBauds.ToString & "," _
            & Me.m_ZalvivoConf.iParity.ToString & "," _
            & Me.m_ZalvivoConf.iDataBits.ToString & "," _
            & Me.m_ZalvivoConf.iStopBits.ToString

        Try
            ' A failure is reported here and not rethrown. The callers detect it through IsOpen.
            Me.m_PrinterCommunication.open(strCommParams)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as InitializePrinterCommunication, using the settings that end in 2.
    ''' </summary>
    Private Sub InitializeSecondPrinterCommunication()

        Me.m_SecondPrinterCommunication.Port = Me.m_ZalvivoConf.iCOMPort2
        Me.m_SecondPrinterCommunication.BaudRate = Me.m_ZalvivoConf.iBauds2
        Select Case Me.m_ZalvivoConf.iParity2
            Case 0
                Me.m_SecondPrinterCommunication.Parity = Communication.CRs232.DataParity.ODDEVEN_PARITY_NONE
            Case 1
                Me.m_SecondPrinterCommunication.Parity = Communication.CRs232.DataParity.ODDEVEN_PARITY_ODD
            Case 2
                Me.m_SecondPrinterCommunication.Parity = Communication.CRs232.DataParity.ODDEVEN_PARITY_EVEN
        End Select
        Me.m_SecondPrinterCommunication.DataBit = Me.m_ZalvivoConf.iDataBits2
        Select Case Me.m_ZalvivoConf.iStopBits2
            Case 1
                Me.m_SecondPrinterCommunication.StopBit = Communication.CRs232.DataStopBit.One
            Case 2
                Me.m_SecondPrinterCommunication.StopBit = Communication.CRs232.DataStopBit.Two
        End Select

        Dim strCommParams As String = Me.m_ZalvivoConf.iCOMPort2.ToString & "," _
            & Me.m_ZalvivoConf.iBauds2.ToString & "," _
            & Me.m_ZalvivoConf.iParity2.ToString & "," _
            & Me.m_ZalvivoConf.iDataBits2.ToString & "," _
            & Me.m_ZalvivoConf.iStopBits2.ToString

        Try
            Me.m_SecondPrinterCommunication.open(strCommParams)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Both ports are closed together. Every label method calls this after its write, and the close
    ''' and quit buttons call it as well.
    ''' </summary>
    Public Sub ClosePrinterCommunication()

        Me.m_PrinterCommunication.Close()
        Me.m_SecondPrinterCommunication.Close()

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Returns False, after disabling the input groups, when the file is absent. Load then skips
    ''' opening the ports and the settings in m_ZalvivoConf stay as they were.
    ''' </summary>
    Private Function ReadZalvivoConfigurationFile() As Boolean

        ' The input groups are enabled as soon as the file exists, before any line is parsed.
        If File.Exists(Application.StartupPath & "\zodiac.cfg") Then
            SetInterfaceAccess(True)
            Dim rdFichier As New System.IO.StreamReader(Application.StartupPath & "\zodiac.cfg")
            Dim iLIG As Integer = -1
            Dim strENRG As String
            Dim aryLIGNES() As String
            Dim strDATA As String
            Dim strPARAM As String
            Dim strVALUE As String
            Dim i As Integer

            Do
                iLIG = iLIG + 1
                strENRG = rdFichier.ReadLine
                ' Comparing a String to Nothing with = treats Nothing as empty, so an empty line
                ' ends the read just like the end of the file, and any later lines are ignored.
                If strENRG = Nothing Then Exit Do
                ' The array grows by one element per line read.
                ReDim Preserve aryLIGNES(iLIG)
                aryLIGNES(iLIG) = strENRG

            Loop

            For i = 0 To aryLIGNES.GetUpperBound(0)
                strDATA = aryLIGNES(i)
                ' The key is the text before the first "=" and the value is everything after it. A
                ' line without "=" makes IndexOf return -1, and Substring then throws. For example
                ' "BAUDS1=9600" sets iBauds to 9600.
                strPARAM = strDATA.Substring(0, strDATA.IndexOf("="))
                strVALUE = strDATA.Substring(strDATA.IndexOf("=") + 1)
                ' Keys must match exactly, including case. Unknown keys are skipped, and a
                ' repeated key keeps its last value. CInt throws on a value that is not numeric.
                Select Case strPARAM
                    Case "COM1"
                        m_ZalvivoConf.iCOMPort = CInt(strVALUE)
                    Case "BAUDS1"
                        m_ZalvivoConf.iBauds = CInt(strVALUE)
                    Case "PARITY1"
                        m_ZalvivoConf.iParity = CInt(strVALUE)
                    Case "DATABITS1"
                        m_ZalvivoConf.iDataBits = CInt(strVALUE)
                    Case "STOPBITS1"
                        m_ZalvivoConf.iStopBits = CInt(strVALUE)
                    Case "COM2"
                        m_ZalvivoConf.iCOMPort2 = CInt(strVALUE)
                    Case "BAUDS2"
                        m_ZalvivoConf.iBauds2 = CInt(strVALUE)
                    Case "PARITY2"
                        m_ZalvivoConf.iParity2 = CInt(strVALUE)
                    Case "DATABITS2"
                        m_ZalvivoConf.iDataBits2 = CInt(strVALUE)
                    Case "STOPBITS2"
                        m_ZalvivoConf.iStopBits2 = CInt(strVALUE)
                    Case "VARIABLE"
                        m_ZalvivoConf.iNumberVariable = CInt(strVALUE)
                End Select
            Next

            ' Reached only after every stored line has been parsed.
            rdFichier.Close()
            Return True

        Else
            SetInterfaceAccess(False)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Enables or disables the three input group boxes together. The load and configuration paths
    ''' call it.
    ''' </summary>
    Private Sub SetInterfaceAccess(ByVal bEnabled As Boolean)

        Me.gbCodetypeXDC.Enabled = bEnabled
        Me.gbMarkingLabel.Enabled = bEnabled
        Me.gbButtons.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' Increments a mixed code such as "A0129" while keeping each character's slot. The digits are
    ''' read as one number and raised by one with zero padding. When that overflows, the digits are
    ''' rewritten and every letter moves to the next letter.
    ''' </summary>
    Public Function IncrementSecondPartXDCNumber(ByVal SecondPartXDCNumber As String) As String

        Dim aSecondPartXDCNumber(SecondPartXDCNumber.Length - 1) As String
        Dim j As Integer
        Dim NumberPart As String
        Dim LetterPart As String
        Dim NewSecondPartXDCNumber As String
        Dim StrLettres As String
        Dim iLength As System.Int32

        NewSecondPartXDCNumber = ""

        ' Splitting into single characters keeps each position, so digits and letters can be
        ' written back into the same slots later.
        For j = 0 To (SecondPartXDCNumber.Length - 1)
            aSecondPartXDCNumber(j) = SecondPartXDCNumber.Substring(j, 1)
        Next

        For j = 0 To aSecondPartXDCNumber.GetUpperBound(0)
            ' IsNumeric sorts each character as digit or not. NumberPart and LetterPart start as
            ' Nothing, which & treats as empty.
            If IsNumeric(aSecondPartXDCNumber(j)) Then
                NumberPart = NumberPart & aSecondPartXDCNumber(j)
            Else
                LetterPart = LetterPart & aSecondPartXDCNumber(j)
                StrLettres = LetterPart
            End If
        Next

        iLength = NumberPart.Length
        ' For "A0129", 129 + 1 = 130 is less than 10^4, so the padded result "0130" gives "A0130".
        If CInt(NumberPart) + 1 < (10 ^ iLength) Then
            NumberPart = (CInt(NumberPart) + 1).ToString
            While NumberPart.Length < iLength
                NumberPart = "0" & NumberPart
            End While
        Else
            ' For "A9999", the first three digits become "000" and the remaining nines become "1",
            ' giving "0001", and the letter moves on, so the result is "B0001". This branch needs
            ' at least three digits.
            NumberPart = NumberPart.Substring(0, 3).Replace("9", "0") & NumberPart.Substring(3).Replace("9", "1")
            StrLettres = ""
            For j = 0 To LetterPart.Length - 1
                ' Any letter code at or above "Z" becomes "A", and this includes lowercase
                ' letters.
                If Asc(LetterPart.Substring(j, 1)) < Asc("Z") Then
                    StrLettres = StrLettres & Chr(Asc(LetterPart.Substring(j, 1)) + 1)
                Else
                    StrLettres = StrLettres & "A"
                End If
            Next

        End If

        ' Each digit slot takes the next character of NumberPart, and each other slot takes the
        ' next character of StrLettres, in their original order.
        For j = 0 To aSecondPartXDCNumber.GetUpperBound(0)
            If IsNumeric(aSecondPartXDCNumber(j)) Then
                aSecondPartXDCNumber(j) = NumberPart.Substring(0, 1)
                If NumberPart.Length > 1 Then
                    NumberPart = NumberPart.Substring(1)
                Else
                    NumberPart = ""
                End If
            Else
                aSecondPartXDCNumber(j) = StrLettres.Substring(0, 1)
                If StrLettres.Length > 1 Then
                    StrLettres = StrLettres.Substring(1)
                Else
                    StrLettres = ""
                End If
            End If
            NewSecondPartXDCNumber = NewSecondPartXDCNumber & aSecondPartXDCNumber(j)
        Next

        Return NewSecondPartXDCNumber

    End Function

    ''' <summary>
    ''' Runs on every change to the second XDC part. The late-bound assignment to sender.text writes
    ''' the filtered text back to the box.
    ''' </summary>
    Private Sub XDC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXDC2.TextChanged
        sender.text = CheckForbiddenUnadvisedCharacters(sender.text)
    End Sub

    Private Function CheckForbiddenUnadvisedCharacters(ByVal XDCPart As String) As String
        Dim ForbiddenCharacters() As Char = New Char() {"Q", "q", "I", "i", "O", "o"}
        Dim UnadvisedCharacters() As Char = New Char() {"V", "v"}

        If (XDCPart.ToUpper().IndexOf("Q") <> -1) OrElse _
            (XDCPart.ToUpper().IndexOf("I") <> -1) OrElse _
            (XDCPart.ToUpper().IndexOf("O") <> -1) Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Se prohíben las letras 'I', 'O' y 'Q' en el número XDC", "Les lettres 'I', 'O' et 'Q' sont interdites dans le numéro XDC"), MsgBoxStyle.Critical, IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Letras prohibidas", "Lettre interdite"))
            ' Trim removes the listed characters, in either case, from the start and end of the
            ' text.
            XDCPart = XDCPart.Trim(ForbiddenCharacters)
        End If

        ' The question is asked only when the text contains a V. A Yes answer keeps the text
        ' unchanged.
        If (XDCPart.ToUpper().IndexOf("V") <> -1) AndAlso (MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "No se aconseja utilizar la letra 'V' en el número XDC. ¿Está seguro de que quiere añadirla ?", "La lettre 'V' est déconseillée dans le numéro XDC. Voulez vous quand même l'ajouter ?"), MsgBoxStyle.YesNo, IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Letra desaconsejada", "Lettre déconseillée")) = MsgBoxResult.No) Then
            XDCPart = XDCPart.Trim(UnadvisedCharacters)
        End If

        Return XDCPart

    End Function

    ''' <summary>
    ''' Text made only of spaces counts as empty. Both the main code box and the accessory code box
    ''' use this check.
    ''' </summary>
    Private Function CheckCodeLancement(ByVal TextBoxToCheck As System.Windows.Forms.TextBox) As Boolean
        If TextBoxToCheck.Text.Trim() = "" Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Es necesario introducir un valor de búsqueda", "Le code lancement doit obligatoirement être renseigné"), MsgBoxStyle.Critical, IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Valor de búsqueda", "Code lancement"))
            Return False
        End If
        Return True
    End Function

    Private Function CheckSecondPartXDC() As Boolean

        If txtXDC2.Text.Trim = "" Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "Especificar la segunda parte del número XDC", "La seconde partie du numéro XDC doit obligatoirement être renseignée"), MsgBoxStyle.Critical, "XDC")
            Return False
        End If

        ' The length is taken on the untrimmed text, and five or more characters pass: "AB12"
        ' fails and "AB123" passes.
        If txtXDC2.Text.Length < 5 Then
            MsgBox(IIf(m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710", "La segunda parte del número XDC debe incluir 5 caracteres", "La seconde partie du numéro XDC doit comporter 5 caractères"), MsgBoxStyle.Critical, "XDC")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies the operator's input into the shared m_ZalvivoConf. The print and declaration methods
    ''' read these values, not the controls.
    ''' </summary>
    Private Sub SaveValues()

        ' These assignments overwrite whatever Load or the lookup had stored. This includes a
        ' third part that the lookup cleared in txtXDC3.
        m_ZalvivoConf.strCodeLancement = txtCodeLancement.Text
        m_ZalvivoConf.strXDCFirstPart = txtXDC1.Text
        m_ZalvivoConf.strXDCSecondPart = txtXDC2.Text
        m_ZalvivoConf.strXDCThirdPart = txtXDC3.Text
        ' The NumericUpDown values are Decimal, and CInt converts them to Integer.
        m_ZalvivoConf.iNbMarkings = CInt(nudPlaques.Value)
        m_ZalvivoConf.iNbLabels = CInt(nudEtiquettes.Value)
        m_ZalvivoConf.iNbDeclarations = CInt(nudDEC.Value)

    End Sub

    ''' <summary>
    ''' Converts millimetres at 8 dots per millimetre. CInt rounds a half to the even integer, and
    ''' the Integer converts to the String result so it can join the command text. For example 12.5
    ''' mm gives "100" and 22.5 mm gives "180".
    ''' </summary>
    Private Function mm2dots(ByVal Value As Single) As String
        mm2dots = CInt(Value * 8)
    End Function

#End Region

    Private Sub frmCycleZalvivo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Marks Alt+F4 as handled in this form's KeyDown event. The buttons close the form through
        ' their own checks: a password, a confirmation or a successful lookup.
        If (e.Alt AndAlso e.KeyCode = Keys.F4) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leave fires when focus leaves the box, including a click on a print button. The lookup
    ''' therefore runs before that button's Click handler.
    ''' </summary>
    Private Sub txtCodeLancement_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodeLancement.Leave

        ' Empty text skips the lookup and clears the flag. The second argument tells the lookup
        ' whether the Spanish spec is active.
        If txtCodeLancement.Text <> "" AndAlso _
            m_ZalvivoConf.CollectInformationsFromDatabase(Me.txtCodeLancement.Text, _
                m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710") Then
            bCodeLancementOK = True
            ' Replaces the configured first XDC part with columns 72 and 73 of the current row
            ' joined together.
            txtXDC1.Text = m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 72) & m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 73)
            ' When column 3 holds a value, the date-based third part from Load stays in the box.
            If m_ZalvivoConf.RecordInformations(m_ZalvivoConf.iCurrentRecord, 3) = "" Then ' Partie 3 vide
                txtXDC3.Text = "" ' on vide le champ
            End If
        Else
            bCodeLancementOK = False
        End If

    End Sub

End Class
