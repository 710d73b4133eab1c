' Edits an image's position, size and opacity in a modal dialog. The caller sets XPosition,
' YPosition, ImgWidth, ImgHeight and ImgOpacity before showing it. Load copies these values into
' the controls, and OK copies the controls back and returns DialogResult.OK. Cancel returns
' DialogResult.Cancel without touching the properties, so the caller should read them only after
' OK.
Imports NorteDor.CGlobalize

Public Class frmImageProperties


    Public m_XPosition As Integer
    Public Property XPosition() As Integer
        Get
            Return m_XPosition
        End Get
        Set(ByVal value As Integer)
            m_XPosition = value
        End Set
    End Property

    Public m_YPosition As Integer
    Public Property YPosition() As Integer
        Get
            Return m_YPosition
        End Get
        Set(ByVal value As Integer)
            m_YPosition = value
        End Set
    End Property

    Public m_Width As Integer
    Public Property ImgWidth() As Integer
        Get
            Return m_Width
        End Get
        Set(ByVal value As Integer)
            m_Width = value
        End Set
    End Property

    Public m_Height As Integer
    Public Property ImgHeight() As Integer
        Get
            Return m_Height
        End Get
        Set(ByVal value As Integer)
            m_Height = value
        End Set
    End Property

    Public m_Opacity As Integer
    Public Property ImgOpacity() As Integer
        Get
            Return m_Opacity
        End Get
        Set(ByVal value As Integer)
            m_Opacity = value
        End Set
    End Property

    ''' <summary>
    ''' Used by the constructor to translate the controls and by Load to fetch the window title.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetInterfaceLanguage()

    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    Private Sub frmImageProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Globalizer.GetString("mnuImagePropertiesLogo")

        ' Each value must lie within its control's Minimum and Maximum, or the assignment throws
        ' ArgumentOutOfRangeException.
        nupX.Value = XPosition
        nupY.Value = YPosition
        nupHeight.Value = ImgHeight
        nupWidth.Value = ImgWidth
        trckbarOpacity.Value = ImgOpacity
        ' ValueChanged does not fire when the assigned opacity equals the trackbar's current
        ' value, so the label is filled here as well.
        lblOpacityValue.Text = trckbarOpacity.Value
    End Sub

    ''' <summary>
    ''' This is the only place the properties are written, so they keep the caller's values unless
    ''' OK is pressed.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ImgHeight = nupHeight.Value
        ImgWidth = nupWidth.Value
        ImgOpacity = trckbarOpacity.Value

        XPosition = nupX.Value
        YPosition = nupY.Value

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the label showing the number while the user drags the trackbar.
    ''' </summary>
    Private Sub trckbarOpacity_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trckbarOpacity.ValueChanged
        lblOpacityValue.Text = trckbarOpacity.Value.ToString
    End Sub


End Class
