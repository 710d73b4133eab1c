' Declares the state and controls of a Windows Forms wizard that builds a UID string. Its parts
' are a table of data identifier names, four per-format identifier arrays with matching index
' constants, separator and length limits, the chosen format and resulting string, and labelled
' marker strings. The constructor builds the designer controls and localizes the interface. It
' then keeps the translation object and application parameters and colours three buttons from
' those parameters. Callers can read and set the result through UIDString.
Option Explicit On 
Option Strict On

Imports Microsoft.Win32

Partial Public Class frmUIDWizard
    Inherits System.Windows.Forms.Form

#Region " Data Identifier "
    'Data Identifiers:
    Private Const DI_8002 As String = "8002"
    Private Const DI_8003 As String = "8003"
    Private Const DI_8004 As String = "8004"
    ''' <summary>
    ''' Text such as " &amp; " sits inside the quotes, so each value is the literal label, for
    ''' example "01 &amp; 21", not the joined "0121".
    ''' </summary>
    Private Const DI_0121 As String = "01 & 21"
    Private Const DI_1B As String = "1B"
    Private Const DI_5B As String = "5B"
    Private Const DI_I As String = "I"
    Private Const DI_18S As String = "18S"
    Private Const DI_22S As String = "22S"
    Private Const DI_25S As String = "25S"
    Private Const DI_3V1PS As String = "3V & 1P & S"
    Private Const DI_12V1PS As String = "12V & 1P & S"
    Private Const DI_12VS As String = "12V & S"
    Private Const DI_17V1PS As String = "17V & 1P & S"
    Private Const DI_17VS As String = "17V & S"
    Private Const DI_18V1PS As String = "18V & 1P & S"
    Private Const DI_CAGPNOSEQ As String = "CAG & PNO & SEQ"
    Private Const DI_CAGSER As String = "CAG & SER"
    Private Const DI_CAGUCN As String = "CAG & UCN"
    Private Const DI_DUNPNOSEQ As String = "DUN & PNO & SEQ"
    Private Const DI_DUNSER As String = "DUN & SER"
    Private Const DI_DUNUCN As String = "DUN & UCN"
    Private Const DI_MFRPNOSEQ As String = "MFR & PNO & SEQ"
    Private Const DI_MFRPNRSER As String = "MFR & PNR & SER"
    Private Const DI_MFRSER As String = "MFR & SER"
    Private Const DI_SPLPNOSEQ As String = "SPL & PNO & SEQ"
    Private Const DI_SPLUCN As String = "SPL & UCN"
    Private Const DI_EUCPNOSEQ As String = "EUC & PNO & SEQ"
    Private Const DI_EUCSER As String = "EUC & SER"
    Private Const DI_EUCUCN As String = "EUC & UCN"
    Private Const DI_UID As String = "UID"
    Private Const DI_USN As String = "USN"
    Private Const DI_UST As String = "UST"
    Private Const CUSTOM1 As String = "Custom1"
    Private Const CUSTOM12 As String = "Custom1 & Custom 2"
    Private Const CUSTOM123 As String = "Custom1 & Custom 2 & Custom 3"
    Private Const DI_USNPNR As String = "USN & PNR"
    Private Const DI_PNR As String = "PNR"

#End Region

#Region " Variables & Properties "

    ''' <summary>
    ''' Declared without a size, so these arrays stay Nothing until code assigns them.
    ''' </summary>
    Private Format05DI() As String
    Private Format06DI() As String
    Private FormatDDDI() As String
    Private Format12DI() As String

    ''' <summary>
    ''' The consecutive values 0 to 3 give each of the four formats an index, one per identifier
    ''' array declared above.
    ''' </summary>
    Private Const iFormat05 As Integer = 0
    Private Const iFormat06 As Integer = 1
    Private Const iFormatDD As Integer = 2
    Private Const iFormat12 As Integer = 3

    ''' <summary>
    ''' Separators start disallowed and both size limits start at 0 until a format sets them.
    ''' </summary>
    Private bSlashAllowed As Boolean = False
    Private bCommaAllowed As Boolean = False
    Private bDashAllowed As Boolean = False
    Private iMinSize As Integer = 0
    Private iMaxsize As Integer = 0

    ''' <summary>
    ''' Never set in the constructor, so it starts at 0, the same value as iFormat05. m_UIDString
    ''' starts as Nothing.
    ''' </summary>
    Private m_UIDFormat As Integer
    Private m_UIDString As String

    Private m_UC As UCTranslation.Uc

    ' Kludge
    Private strDataTypes() As String
    ''' <summary>
    ''' Each marker joins two parts with vbLf, so it holds two lines, for example "RS", a line feed,
    ''' then "RS" again.
    ''' </summary>
    Private Const MessageHeader As String = "FreeText" & vbLf & "[)>"
    Private Const RecordSeparator As String = "RS" & vbLf & "RS"
    Private Const GroupSeparator As String = "GS" & vbLf & "GS"
    Private Const EndOfTransmission As String = "EOT" & vbLf & "EOT"
    Private Const FreeTextPrefix As String = "FreeText" & vbLf
    Private Const FormFeed As String = Chr(12) '1-character string; Dec=12, Hex=0C, Oct=14, Description=Form feed; C escape code=\f, Caret notation=^L

#End Region

    Friend WithEvents cmbDataElement3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataElement2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataElement1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataType3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataType2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataType1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnCustomIdConfig As System.Windows.Forms.Button

    ''' <summary>
    ''' Each form builds its own CGlobalize instance when the form is constructed.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize
    Private m_ApplicationsParameters As CommonStructure.ApplicationParameters

    ''' <summary>
    ''' Returns the parameters given to the constructor, and there is no setter.
    ''' </summary>
    Public ReadOnly Property ApplicationParams() As CommonStructure.ApplicationParameters
        Get
            Return m_ApplicationsParameters
        End Get
    End Property

    ''' <summary>
    ''' Plain get and set over m_UIDString, so callers can read or preload the string directly.
    ''' </summary>
    Public Property UIDString() As String
        Get
            Return m_UIDString
        End Get
        Set(ByVal value As String)
            m_UIDString = value
        End Set
    End Property

#Region " Form Loading "

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef ApplicationsParams As CommonStructure.ApplicationParameters)
        ' InitializeComponent must run before the BackColor lines below, because it creates the
        ' buttons they colour.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        SetInterfaceLanguage()

        m_UC = oUC
        m_ApplicationsParameters = ApplicationsParams
        ' Generate, OK and Cancel all take the parameters' MainColor, so they share one colour.
        btnGenerateUIDString.BackColor = m_ApplicationsParameters.MainColor
        btnOk.BackColor = m_ApplicationsParameters.MainColor
        btnCancel.BackColor = m_ApplicationsParameters.MainColor

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer's component container only on an explicit Dispose call, not from a
        ' finalizer. A Nothing container is skipped.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Windows Form Designer generated code "

    Friend WithEvents lblDataIdentifier As System.Windows.Forms.Label
    Friend WithEvents cmbDataIdentifier As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataElement1 As System.Windows.Forms.Label
    Friend WithEvents lblDataElement2 As System.Windows.Forms.Label
    Friend WithEvents lblDataElement3 As System.Windows.Forms.Label
    Friend WithEvents gbDataElements As System.Windows.Forms.GroupBox
    Friend WithEvents btnGenerateUIDString As System.Windows.Forms.Button
    Friend WithEvents txtUIDString As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblEncodedUIDString As System.Windows.Forms.Label
    Friend WithEvents txtDataElement1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDataElement2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDataElement3 As System.Windows.Forms.TextBox

#End Region

End Class
