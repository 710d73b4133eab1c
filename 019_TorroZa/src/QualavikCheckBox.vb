' Keeps a checkbox and a yes/no style string in step. Setting Value picks one of three spellings
' (YES/NO, Y/N or ON/OFF) and sets the check state. Each click writes the new state back into
' m_Value in that same spelling. BlockPosition and Label are combined into Text as
' "position:label", and every text change splits the label back out of Text.
Imports System.Windows.Forms

Partial Public Class QualavikCheckBox
    Inherits CheckBox
    Dim m_Value As String
    ''' <summary>
    ''' Set only by the Value setter. Until then it keeps the enum default YesNo, so a click before
    ''' any Value is set yields "YES" or "NO".
    ''' </summary>
    Dim m_CurrentMode As Mode
    Dim m_BlockPosition As String
    Dim m_Label As String
    Private Enum Mode
        YesNo
        YesNoShort
        OnOff
    End Enum
    Public Property Value() As String
        Get
            Return m_Value
        End Get
        Set(ByVal newValue As String)
            'Determine the mode in which this checkbox will operate in.
            m_Value = newValue
            ' Matching ignores case, so "yes" selects YesNo. A string matching none of the six
            ' keeps the previous mode and check state, although it is still stored.
            Select Case m_Value.ToUpper()
                Case "YES", "NO"
                    m_CurrentMode = Mode.YesNo
                Case "Y", "N"
                    m_CurrentMode = Mode.YesNoShort
                Case "ON", "OFF"
                    m_CurrentMode = Mode.OnOff

            End Select

            'Set current state
            Select Case m_Value.ToUpper()
                Case "YES", "Y", "ON"
                    Me.CheckState = Windows.Forms.CheckState.Checked
                Case "NO", "N", "OFF"
                    Me.CheckState = Windows.Forms.CheckState.Unchecked
            End Select
        End Set
    End Property

    Public Property BlockPosition() As String
        Get
            Return m_BlockPosition
        End Get
        Set(ByVal value As String)
            m_BlockPosition = value
            Me.Text = m_BlockPosition + ":" + m_Label
        End Set
    End Property

    Public Property Label() As String
        Get
            Return m_Label
        End Get
        Set(ByVal value As String)
            m_Label = value
            Me.Text = m_BlockPosition + ":" + m_Label
        End Set
    End Property

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Assigns m_Value directly rather than through the Value setter, so the check state is left as
    ''' the click made it.
    ''' </summary>
    Private Sub QualavikCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Select Case Me.Checked
            Case False 'If the checkbox is unchecked
                Select Case m_CurrentMode
                    Case Mode.YesNo
                        m_Value = "NO"
                    Case Mode.YesNoShort
                        m_Value = "N"
                    Case Mode.OnOff
                        m_Value = "OFF"
                End Select
            Case True 'If the checkbox is checked
                Select Case m_CurrentMode
                    Case Mode.YesNo
                        m_Value = "YES"
                    Case Mode.YesNoShort
                        m_Value = "Y"
                    Case Mode.OnOff
                        m_Value = "ON"
                End Select
        End Select
    End Sub

    Private Sub QualavikCheckBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        Dim myString As String = Me.Text
        Dim firstInstance As String
        ' Splits at the first colon: "A1:Power" gives index 2 and the label "Power". With no colon
        ' the index is -1, and the whole text becomes the label.
        firstInstance = myString.IndexOf(":")
        m_Label = myString.Substring(firstInstance + 1)

    End Sub
End Class
