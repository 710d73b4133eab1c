' Shows a machine's option flags as check boxes, once the connected unit has answered a probe. The
' constructor stores the unit and display parameters, sends "st" over the unit's communication
' port and reads a reply. If the reply is empty, it warns and disables and hides the control.
' Otherwise it docks the control and applies the colour scheme. The Load handler then copies each
' AvailableOptions flag into its check box.
Imports NorteDor
Imports CommonStructure

Public Class UCOptions

    Private m_UC As UCTranslation.Uc
    Private Globalizer As CGlobalize = New CGlobalize
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters

    Public Sub New(ByVal oUc As UCTranslation.Uc, ByVal pApplicationParams As ApplicationParameters)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_UC = oUc
        m_ApplicationParameters = pApplicationParams

        ' The probe must come after m_UC is assigned, since it goes through the unit's port.
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
        ' An empty reply is taken to mean the unit did not answer, so no options are shown.
        If (m_UC.m_CommunicationPort.ThreadReadUntilCR(500) = "") Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
            Enabled = False
            Visible = False
            ' Leaving here also skips the docking and colouring below.
            Exit Sub
        End If

        Dock = DockStyle.Fill
        BackColor = m_ApplicationParameters.MainColor
        Dim oControl As Control
        For Each oControl In Controls
            ' Every child control must be a CheckBox, otherwise CType throws InvalidCastException.
            CType(oControl, CheckBox).ForeColor = m_ApplicationParameters.SecondaryColor
        Next
    End Sub

    Private Sub UCOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkAdd.Checked = m_UC.m_Machine.AvailableOptions.Add
        chkDatamatrix.Checked = m_UC.m_Machine.AvailableOptions.Datamatrix
        chkUID.Checked = m_UC.m_Machine.AvailableOptions.UID
        chkIO.Checked = m_UC.m_Machine.AvailableOptions.IO
        chkEthernet.Checked = m_UC.m_Machine.AvailableOptions.Ethernet
        chkCommandInstruction.Checked = m_UC.m_Machine.AvailableOptions.CommandInstruction
        chkEncryptedInstruction.Checked = m_UC.m_Machine.AvailableOptions.EncryptedInstruction
        chkVarBranch.Checked = m_UC.m_Machine.AvailableOptions.VarBranch
        chkIfFunction.Checked = m_UC.m_Machine.AvailableOptions.IfFunction
        chkWriteLine.Checked = m_UC.m_Machine.AvailableOptions.WriteLine
        chkVarOut.Checked = m_UC.m_Machine.AvailableOptions.VarOut
        chkCsvFile.Checked = m_UC.m_Machine.AvailableOptions.CsvFile
        chkQRCode.Checked = m_UC.m_Machine.AvailableOptions.QRCode
        chkFTP.Checked = m_UC.m_Machine.AvailableOptions.FTP
        chkGridMatrix.Checked = m_UC.m_Machine.AvailableOptions.GridMatrix
        chkVarRENRENIA.Checked = m_UC.m_Machine.AvailableOptions.VarRENRENIA
        chkVarCounter.Checked = m_UC.m_Machine.AvailableOptions.VarCounter
        chkSpiralDMX.Checked = m_UC.m_Machine.AvailableOptions.SpiralDMX
        ' The Z-axis box is shown only when the machine has a non-empty Z axis name. Its Checked
        ' value is still copied when it is hidden.
        chkZAxisOverride.Visible = m_UC.m_Machine.AxeZName <> ""
        chkZAxisOverride.Checked = m_UC.m_Machine.AvailableOptions.ZAxisOverride
    End Sub
End Class
