' Lets the operator choose whether the batch is taken from the right or the left of a barcode and
' how many characters it spans, starting from the ProductionModeConfiguration given to the
' constructor, which the form only reads. OK copies the choices into AtRightBarcode and
' NumberOfCharacters; Cancel leaves those properties unset, so callers should read them only after
' an OK result.
Option Explicit On 

Imports System.Windows.Forms
Imports CommonStructure

Public Class frmIntegratedBatchProdFolder

    Private Globalizer As New NorteDor.CGlobalize
    Private m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration
    Private bAtRightBarcode As Boolean
    ''' <summary>
    ''' Held as a string: the decimal from the numeric box is turned into text at OK and back into
    ''' an integer by NumberOfCharacters.
    ''' </summary>
    Dim iNumberOfCharacters As String

    Public ReadOnly Property AtRightBarcode() As Boolean
        Get
            Return bAtRightBarcode
        End Get
    End Property

    Public ReadOnly Property NumberOfCharacters() As Integer
        Get
            Return CInt(iNumberOfCharacters)
        End Get
    End Property

    Public Sub New(ByVal pProductionModeConfig As CommonStructure.ProductionModeConfiguration)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_ProductionModeConfig = pProductionModeConfig
        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmFieldSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetInterfaceLanguage()
        rdbAtRight.Checked = m_ProductionModeConfig.bBarcodeBatchAtRight
        ' Both radio buttons come from one flag, so exactly one of them starts checked.
        rdbAtLeft.Checked = Not m_ProductionModeConfig.bBarcodeBatchAtRight
        nudNumberCharacters.Value = m_ProductionModeConfig.iBarcodeBatchNumberCharacters
    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        bAtRightBarcode = rdbAtRight.Checked
        iNumberOfCharacters = nudNumberCharacters.Value
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
