Imports NorteDor
Imports CommonStructure

Public Class frmMarkingFileNameSelection

#Region "Attributes"
    Private Globalizer As New CGlobalize
    Private m_ApplicationParameters As ApplicationParameters
#End Region

#Region "Constructor/Destructor"
    Public Sub New(ByVal pApplicationParameters As ApplicationParameters)
        InitializeComponent()
        ' Load reads OpeningFolder from these parameters.
        m_ApplicationParameters = pApplicationParameters
    End Sub
#End Region

#Region "Form Event"
    ''' <summary>
    ''' Load event
    ''' </summary>
    ''' <param name="sender">sender object</param>
    ''' <param name="e">Event arguments</param>
    Private Sub frmMarkingFileNameSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetInterfaceLanguage()

        Dim l_arrFiles() As String = System.IO.Directory.GetFiles(m_ApplicationParameters.OpeningFolder)

        ' For an empty folder the upper bound is -1, so the loop does not run and the list stays
        ' empty.
        For i As Integer = 0 To l_arrFiles.GetUpperBound(0)
            ' The match is case-sensitive, so a file ending in ".RENRENIA" is not listed. Items are the
            ' full paths that GetFiles returns.
            If (l_arrFiles(i).EndsWith(".renrenia")) Then
                cmbMarkingFilesNames.Items.Add(l_arrFiles(i))
            End If
        Next

    End Sub
#End Region

#Region "Private Function"
    ''' <summary>
    ''' Set the texts according to the current language
    ''' </summary>
    ''' <remarks>
    ''' Call: frmMarkingFileNameSelection_Load()
    ''' 
    ''' Calls: CGlobalize.Globalize()
    ''' </remarks>
    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub
#End Region
    
End Class
