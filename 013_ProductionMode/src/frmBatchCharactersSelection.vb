Public Class frmBatchCharactersSelection
    Private Globalizer As New NorteDor.CGlobalize

    ' Variables to store the return values.
    Private bAtRightBarcode As Boolean
    Private iNumberOfCharacters As String

    ' Public members to get the return values.
    Public ReadOnly Property AtRightBarcode() As Boolean
        Get
            Return bAtRightBarcode
        End Get
    End Property
    Public ReadOnly Property NumberOfCharacters() As Integer
        Get
            Return iNumberOfCharacters
        End Get
    End Property

    ' Variable with the Production mode configuration.
    Private m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration

    ' Constructor. Note that production mode configuration can not be null.
    Public Sub New(ByVal pProductionModeConfig As CommonStructure.ProductionModeConfiguration)
        InitializeComponent()

        ' Assigns the Production mode configuration.
        m_ProductionModeConfig = pProductionModeConfig
    End Sub

    Private Sub frmFieldSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the texts depending on the selected language
        SetInterfaceLanguage()

        ' Select the values for the controls
        rdbAtRightBarcode.Checked = m_ProductionModeConfig.bBarcodeBatchAtRight
        ' Both buttons are set so that exactly one is checked.
        rdbAtLeftBarcode.Checked = Not m_ProductionModeConfig.bBarcodeBatchAtRight
        ' The spinner keeps its designer Minimum of 1 and the default Maximum of 100, so a
        ' configured count outside 1 to 100 throws here when the form loads.
        nudNumberCharacters.Value = m_ProductionModeConfig.iBarcodeBatchNumberCharacters
    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The return values are copied only on Ok, so a cancelled dialog leaves them unset and the
        ' properties should be read only after DialogResult.OK.
        bAtRightBarcode = rdbAtRightBarcode.Checked
        iNumberOfCharacters = nudNumberCharacters.Value
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
