' Keeps the Machine and ApplicationParameters given to the constructor and paints the control with
' the parameters' block colour. It declares events for value changes, which carry the block
' position set through the write-only BlockPosition property.
Imports System.Windows.Forms
Imports CommonStructure
Imports Qualavik.Win

Public Class CFunctionsBlockDetailsUC5G

    Dim m_Machine As Machine
    Dim m_ApplicationParameters As ApplicationParameters
    Dim AuthorizationColor As Color = Color.LightGreen
    Dim m_iBlockPosition As Integer
    Public WriteOnly Property BlockPosition() As Integer
        Set(ByVal Value As Integer)
            m_iBlockPosition = Value
        End Set
    End Property

    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)
    Public Event FocusFirstControlOfBlock()
    Public Event GetFileSpeeds()

    ''' <summary>
    ''' InitializeComponent runs before BackColor is set, and the parameters object must be non-null
    ''' because its block colour is read at once.
    ''' </summary>
    Public Sub New(ByVal oMachine As Machine, ByVal oApplicationParameters As ApplicationParameters)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        m_Machine = oMachine
        m_ApplicationParameters = oApplicationParameters

        Me.BackColor = m_ApplicationParameters.clrBlockColor

    End Sub

End Class
