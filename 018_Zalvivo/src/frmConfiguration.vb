' Dialog that edits the settings of two serial links (a port, baud rate, parity, data bits and
' stop bits for each) and one variable number, all held in a shared ZodiacConfiguration object.
' The constructor stores that object and a Spanish-layout flag. Load copies the stored values into
' the controls, turning -1 (unset) into defaults. OK copies the controls back into the object and
' rewrites zodiac.cfg in the startup folder. If the write fails, the dialog stays open.
Imports System.IO

Public Class frmConfiguration

#Region "Variables"
    Private m_ZodiacConfig As CommonStructure.ZodiacConfiguration = Nothing
    Private bZodiacEspagneConf As Boolean = False
#End Region

#Region "Constructeur"
    ''' <summary>
    ''' Only keeps the references. The controls are filled later in Load, so the object must be set
    ''' before the form is shown.
    ''' </summary>
    Public Sub New(ByRef pZodiacConfiguration As CommonStructure.ZodiacConfiguration _
                   , ByVal ZodiacEspagneConf As Boolean)

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        m_ZodiacConfig = pZodiacConfiguration
        bZodiacEspagneConf = ZodiacEspagneConf
    End Sub
#End Region

#Region "Events"

    Private Sub frmConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' récupération des paramètre de configuration de zodiac
        ' PSA
        Me.nudCOMPort.Value = IIf(m_ZodiacConfig.iCOMPort <> -1, m_ZodiacConfig.iCOMPort, 1)
        ' Unset picks item 2. A rate that is not in the list makes IndexOf return -1, which leaves
        ' nothing selected.
        Me.cmbBauds.SelectedIndex = IIf(m_ZodiacConfig.iBauds <> -1, Me.cmbBauds.Items.IndexOf(m_ZodiacConfig.iBauds.ToString), 2)
        ' -1 (unset) and 0 both show None, 1 shows Odd, and any other value shows Even. These
        ' match the codes written back on save and read by the serial link.
        If m_ZodiacConfig.iParity = -1 OrElse m_ZodiacConfig.iParity = 0 Then
            Me.rdbNone.Checked = True
        ElseIf m_ZodiacConfig.iParity = 1 Then
            Me.rdbOdd.Checked = True
        Else
            Me.rdbEven.Checked = True
        End If
        ' Only 7 selects seven data bits. Any other value, -1 included, selects eight.
        If m_ZodiacConfig.iDataBits = 7 Then Me.rdb7.Checked = True Else Me.rdb8.Checked = True
        ' -1 or 1 selects one stop bit, and anything else selects two.
        If m_ZodiacConfig.iStopBits = -1 OrElse m_ZodiacConfig.iStopBits = 1 Then Me.rdb1.Checked = True Else Me.rdb2.Checked = True

        ' COM ETIQ1
        Me.nudCOMPort2.Value = IIf(m_ZodiacConfig.iCOMPort2 <> -1, m_ZodiacConfig.iCOMPort2, 1)
        Me.cmbBauds2.SelectedIndex = IIf(m_ZodiacConfig.iBauds2 <> -1, Me.cmbBauds2.Items.IndexOf(m_ZodiacConfig.iBauds2.ToString), 2)
        ' The second link follows the same mapping rules as the first.
        If m_ZodiacConfig.iParity2 = -1 OrElse m_ZodiacConfig.iParity2 = 0 Then
            Me.rdbNone2.Checked = True
        ElseIf m_ZodiacConfig.iParity2 = 1 Then
            Me.rdbOdd2.Checked = True
        Else
            Me.rdbEven2.Checked = True
        End If
        If m_ZodiacConfig.iDataBits2 = 7 Then Me.rdb72.Checked = True Else Me.rdb82.Checked = True
        If m_ZodiacConfig.iStopBits2 = -1 OrElse m_ZodiacConfig.iStopBits2 = 1 Then Me.rdb12.Checked = True Else Me.rdb22.Checked = True

        ' VARIABLE XDC
        Me.nudVariable.Value = IIf(m_ZodiacConfig.iNumberVariable <> -1, m_ZodiacConfig.iNumberVariable, 9)

        ' In the Spanish layout the accessories label group is hidden.
        Me.gbEtquettesWMAccessoires.Visible = Not (Me.bZodiacEspagneConf)
        ' Otherwise the designer's texts stay as they are.
        If (Me.bZodiacEspagneConf = True) Then
            Me.Text = "Configurar"     'Configuration Zodiac"
            Me.gbEtiquettesNormales.Text = "Impresora"     'Imprimante étiquettes normales"
            Me.lblPortCOM.Text = "COM"
            Me.lblBauds.Text = "Velocidad"
            Me.gbParite.Text = "Paridad"
            Me.rdbNone.Text = "Ninguna"
            Me.rdbEven.Text = "Par"
            Me.rdbOdd.Text = "Impar"
            Me.gbBitsDonnees.Text = "Bits de datos"
            Me.gbBitsStop.Text = "Bits de parada"
            Me.gbVariableXDC.Text = "Número de variable"
            Me.btnCancel.Text = "Cancelar"
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the file rather than appending. The fields are updated before any line is
    ''' written, so a failure part-way leaves m_ZodiacConfig changed but the file incomplete.
    ''' </summary>
    Public Sub WriteZodiacConfigurationFile()
        Dim oFichier As StreamWriter = Nothing

        Try
            ' ouverture du fichier config
            oFichier = New StreamWriter(Application.StartupPath & "\zodiac.cfg", False)

            ' sauvegarde des paramètre de configuration de zodiac
            m_ZodiacConfig.iCOMPort = System.Convert.ToInt32(Me.nudCOMPort.Value)
            ' The combo items are strings, which CInt parses. With nothing selected, CInt gives 0.
            m_ZodiacConfig.iBauds = CInt(Me.cmbBauds.SelectedItem)
            ' Parity codes are 0 none, 1 odd, 2 even, the same ones Load reads back.
            m_ZodiacConfig.iParity = CInt(IIf(Me.rdbNone.Checked, 0, IIf(Me.rdbOdd.Checked, 1, 2)))
            ' Unchecked 7 means 8, matching how Load maps non-7 values.
            m_ZodiacConfig.iDataBits = CInt(IIf(Me.rdb7.Checked, 7, 8))
            m_ZodiacConfig.iStopBits = CInt(IIf(Me.rdb1.Checked, 1, 2))

            m_ZodiacConfig.iCOMPort2 = System.Convert.ToInt32(Me.nudCOMPort2.Value)
            m_ZodiacConfig.iBauds2 = CInt(Me.cmbBauds2.SelectedItem)
            m_ZodiacConfig.iParity2 = CInt(IIf(Me.rdbNone2.Checked, 0, IIf(Me.rdbOdd2.Checked, 1, 2)))
            m_ZodiacConfig.iDataBits2 = CInt(IIf(Me.rdb72.Checked, 7, 8))
            m_ZodiacConfig.iStopBits2 = CInt(IIf(Me.rdb12.Checked, 1, 2))

            m_ZodiacConfig.iNumberVariable = System.Convert.ToInt32(Me.nudVariable.Value)

            ' One KEY=value line per setting, where suffix 1 is the first link and suffix 2 the
            ' second.
            oFichier.WriteLine("COM1=" + m_ZodiacConfig.iCOMPort.ToString)
            oFichier.WriteLine("BAUDS1=" + m_ZodiacConfig.iBauds.ToString)
            oFichier.WriteLine("PARITY1=" + m_ZodiacConfig.iParity.ToString)
            oFichier.WriteLine("DATABITS1=" + m_ZodiacConfig.iDataBits.ToString)
            oFichier.WriteLine("STOPBITS1=" + m_ZodiacConfig.iStopBits.ToString)

            oFichier.WriteLine("COM2=" + m_ZodiacConfig.iCOMPort2.ToString)
            oFichier.WriteLine("BAUDS2=" + m_ZodiacConfig.iBauds2.ToString)
            oFichier.WriteLine("PARITY2=" + m_ZodiacConfig.iParity2.ToString)
            oFichier.WriteLine("DATABITS2=" + m_ZodiacConfig.iDataBits2.ToString)
            oFichier.WriteLine("STOPBITS2=" + m_ZodiacConfig.iStopBits2.ToString)

            oFichier.WriteLine("VARIABLE=" + m_ZodiacConfig.iNumberVariable.ToString)
        Catch ex As Exception
            ' The error is shown here, then rethrown so the caller knows the save failed.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            ' fermeture fichier config
            If oFichier IsNot Nothing Then oFichier.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Closes with OK only after a successful write. On failure it returns without setting
    ''' DialogResult, so the dialog stays open and the message has already been shown.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Ecriture fichier config
        Try
            WriteZodiacConfigurationFile()
        Catch ex As Exception
            Return
        End Try

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaves m_ZodiacConfig and the file untouched, because only WriteZodiacConfigurationFile
    ''' changes them.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
