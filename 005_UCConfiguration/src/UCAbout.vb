Imports NorteDor
Imports CommonStructure

''' <summary>
''' Page telling which machine the tab stands for: name, serial number, head, software version,
''' link and axis travel, as the unit reported them when it was identified. It asks the unit
''' nothing, so it also stands on the welcome tab while the machine is disconnected.
''' </summary>
Public Class UCAbout
    Inherits System.Windows.Forms.UserControl

    Private m_UC As UCTranslation.Uc
    Private m_ApplicationParameters As ApplicationParameters
    Private Globalizer As New CGlobalize
    Private tlpAbout As New TableLayoutPanel
    ''' <summary>
    ''' One caption and one value per line, in the order of CaptionKeys.
    ''' </summary>
    Private CaptionKeys() As String = {"frmMachine", "lblSerialNumber", "lblHead", "lblVersion", "lblProtocol", "lblCourse"}
    Private lblCaptions(5) As Label
    Private lblValues(5) As Label

    Public Sub New(ByVal oUc As UCTranslation.Uc, ByVal pApplicationParams As ApplicationParameters)
        MyBase.New()
        m_UC = oUc
        m_ApplicationParameters = pApplicationParams

        Me.Name = "UCAbout"
        Me.Dock = DockStyle.Fill
        tlpAbout.Dock = DockStyle.Fill
        tlpAbout.ColumnCount = 2
        tlpAbout.RowCount = CaptionKeys.Length
        For i As Integer = 0 To CaptionKeys.GetUpperBound(0)
            lblCaptions(i) = New Label
            lblCaptions(i).AutoSize = True
            lblCaptions(i).Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            lblValues(i) = New Label
            lblValues(i).AutoSize = True
            lblValues(i).Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            tlpAbout.Controls.Add(lblCaptions(i), 0, i)
            tlpAbout.Controls.Add(lblValues(i), 1, i)
        Next
        Me.Controls.Add(tlpAbout)

        FillInterface()
    End Sub

    ''' <summary>
    ''' Writes the captions in the current language and the machine's values; called again after
    ''' a change of language.
    ''' </summary>
    Public Sub FillInterface()
        For i As Integer = 0 To CaptionKeys.GetUpperBound(0)
            lblCaptions(i).Text = Globalizer.GetString(CaptionKeys(i))
        Next
        With m_UC.m_Machine
            lblValues(0).Text = .Name
            lblValues(1).Text = .Serie
            lblValues(2).Text = .Tete
            lblValues(3).Text = .Version
            lblValues(4).Text = .CommType.ToString & " " & .CommParameters
            lblValues(5).Text = "X " & .CourseX.ToString & " / Y " & .CourseY.ToString & " " & .Units
        End With
        Me.BackColor = m_ApplicationParameters.MainColor
        tlpAbout.ForeColor = m_ApplicationParameters.SecondaryColor
    End Sub

End Class
