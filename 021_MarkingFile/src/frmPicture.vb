' Dialog for placing a picture: the user edits its X, Y, width, height and opacity and previews
' the image through an editable 5x5 GDI+ color matrix. The caller constructs it with a UC object
' whose m_Machine supplies decimal places and travel limits for the inputs. The caller then sets
' the public properties, which push their values into the controls, shows the dialog, and reads
' the properties back after OK. Each matrix spinner rewrites one entry of cm and invalidates the
' form, and the Paint handler redraws the image through cm. ProcessDialogKey clamps numeric inputs
' and moves focus on Enter or Tab.
Imports System.Drawing.Imaging
Imports NorteDor

Public Class frmPicture


  ''' <summary>
  ''' These backing fields change only through the property setters or btnOk_Click, so after Cancel
  ''' the properties still return the values the caller set.
  ''' </summary>
  Private m_sngX As Single
  Private m_sngY As Single
  Private m_sngWidth As Single
  Private m_sngHeight As Single
  Private m_sngOpacity As Single
  ''' <summary>
  ''' Read only in the constructor, where m_Machine supplies decimal places and X/Y ranges for the
  ''' numeric inputs.
  ''' </summary>
  Private m_UC As UCTranslation.Uc
  Private m_strFilePath As String


  ''' <summary>
  ''' Image drawn by the Paint handler on every repaint. Its full pixel size is used as the source
  ''' rectangle.
  ''' </summary>
  Private m_imgTag As Image

  ''' <summary>
  ''' Color matrix shared by the spinner handlers, which write it, and the Paint handler, which
  ''' reads it. Changes show in the preview only after Invalidate.
  ''' </summary>
  Private cm As New ColorMatrix()

  Public Property X() As Single
    Get
      Return m_sngX
    End Get
    Set(ByVal value As Single)
      ' The setter writes the control too, so the property must be set after the constructor has
      ' widened the range. A NumericUpDown throws ArgumentOutOfRangeException for values outside
      ' Minimum..Maximum.
      m_sngX = value
      nupX.Value = CType(m_sngX, Decimal)
    End Set
  End Property

  Public Property Y() As Single
    Get
      Return m_sngY
    End Get
    Set(ByVal value As Single)
      m_sngY = value
      nupY.Value = CType(m_sngY, Decimal)
    End Set
  End Property

  Public Property PicWidth() As Single
    Get
      Return m_sngWidth
    End Get
    Set(ByVal value As Single)
      m_sngWidth = value
      nupWidth.Value = CType(m_sngWidth, Decimal)
    End Set
  End Property

  Public Property PicHeight() As Single
    Get
      Return m_sngHeight
    End Get
    Set(ByVal value As Single)
      m_sngHeight = value
      nupHeight.Value = CType(m_sngHeight, Decimal)
    End Set
  End Property

  Public Property PictureOpacity() As Single
    Get
      Return m_sngOpacity
    End Get
    Set(ByVal value As Single)
      m_sngOpacity = value
      ' The trackbar holds tenths of opacity. For example, 0.5 becomes 5, and btnOk_Click divides
      ' by 10 to return 0.5.
      trckbarOpacity.Value = CType(m_sngOpacity * 10, Int32)
    End Set
  End Property

  Public Sub New(ByVal oUc As UCTranslation.Uc, ByVal imgTag As Image)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    m_UC = oUc
    m_imgTag = imgTag


    ' All four position and size inputs share the machine's decimal precision.
    Me.nupX.DecimalPlaces = Me.m_UC.m_Machine.NumberOfDecimalPlaces
    Me.nupY.DecimalPlaces = Me.m_UC.m_Machine.NumberOfDecimalPlaces
    Me.nupWidth.DecimalPlaces = Me.m_UC.m_Machine.NumberOfDecimalPlaces
    Me.nupHeight.DecimalPlaces = Me.m_UC.m_Machine.NumberOfDecimalPlaces

    ' X ranges from -CourseX to 2*CourseX, and width from 0 to 3*CourseX. With CourseX = 300, X
    ' accepts -300..600 and width accepts 0..900.
    Me.nupX.Minimum = -CDec(Me.m_UC.m_Machine.CourseX)
    Me.nupY.Minimum = -CDec(Me.m_UC.m_Machine.CourseY)
    Me.nupWidth.Minimum = 0
    Me.nupHeight.Minimum = 0

    Me.nupX.Maximum = CDec(Me.m_UC.m_Machine.CourseX) * 2
    Me.nupY.Maximum = CDec(Me.m_UC.m_Machine.CourseY) * 2
    Me.nupWidth.Maximum = 3 * CDec(Me.m_UC.m_Machine.CourseX)
    Me.nupHeight.Maximum = 3 * CDec(Me.m_UC.m_Machine.CourseY)

    ' Identity matrix: with GDI+'s row-vector convention, [r g b a 1] times identity leaves every
    ' color unchanged, so the preview starts as the plain image. Matrix33 scales alpha, and row 4
    ' (Matrix40..Matrix43) adds offsets.
    cm.Matrix00 = 1
    cm.Matrix01 = 0
    cm.Matrix02 = 0
    cm.Matrix03 = 0
    cm.Matrix04 = 0
    cm.Matrix10 = 0
    cm.Matrix11 = 1
    cm.Matrix12 = 0
    cm.Matrix13 = 0
    cm.Matrix14 = 0
    cm.Matrix20 = 0
    cm.Matrix21 = 0
    cm.Matrix22 = 1
    cm.Matrix23 = 0
    cm.Matrix24 = 0
    cm.Matrix30 = 0
    cm.Matrix31 = 0
    cm.Matrix32 = 0
    cm.Matrix33 = 1
    cm.Matrix34 = 0
    cm.Matrix40 = 0
    cm.Matrix41 = 0
    cm.Matrix42 = 0
    cm.Matrix43 = 0
    cm.Matrix44 = 1

    ' Runs last, after every control has been configured, and hands the whole form to CGlobalize.
    SetInterfaceLanguage()

  End Sub 'New 

  Private Sub SetInterfaceLanguage()
    Dim oGlobalize As New CGlobalize
    oGlobalize.Globalize(Me)
  End Sub

  Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
    ' Committing only on OK keeps the properties at their previous values if the dialog is
    ' cancelled.
    m_sngX = CType(nupX.Value, Single)
    m_sngY = CType(nupY.Value, Single)
    m_sngWidth = CType(nupWidth.Value, Single)
    m_sngHeight = CType(nupHeight.Value, Single)
    ' Integer division by 10 yields 0.1 steps. For example, a trackbar value of 7 gives 0.7.
    m_sngOpacity = CType(trckbarOpacity.Value / 10, Single)

    ' Setting DialogResult closes a modal dialog and returns OK to the ShowDialog caller.
    Me.DialogResult = DialogResult.OK
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
  End Sub

  Private Sub nupX_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    nupX.Select(0, nupX.Text.Length)
  End Sub

  Private Sub nupY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    nupY.Select(0, nupY.Text.Length)
  End Sub

  Private Sub nupWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupWidth.ValueChanged
    ' Reselects all text after each change, including spin-arrow clicks, so the next keystroke
    ' replaces the whole value.
    nupWidth.Select(0, nupWidth.Text.Length)
  End Sub

  Private Sub nupHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupHeight.ValueChanged
    nupHeight.Select(0, nupHeight.Text.Length)
  End Sub

  Private Sub frmPicture_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint

    ' The preview area is fixed at 500x500 pixels, placed 10 pixels below label5. The whole source
    ' image is stretched to fill it, so the aspect ratio is not kept.
    Dim oRTmp As New Rectangle

    oRTmp.X = 10
    oRTmp.Y = Me.label5.Top + Me.label5.Height + 10
    oRTmp.Width = 500
    oRTmp.Height = 500

    Using oIAttr As New ImageAttributes

      ' A new ImageAttributes object is built from the current cm on each paint, so the latest
      ' spinner edits always apply. Using disposes it after the draw.
      oIAttr.SetColorMatrix(cm, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)

      e.Graphics.DrawImage(m_imgTag, oRTmp, 0, 0, m_imgTag.Width, m_imgTag.Height, GraphicsUnit.Pixel, oIAttr)
    End Using
  End Sub

  Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean

    ' The type name is compared exactly, ignoring case, so only a plain NumericUpDown qualifies
    ' and derived types fall through to the base handling.
    If Me.ActiveControl.GetType().FullName.ToLower() = "System.Windows.Forms.NumericUpDown".ToLower() Then
      ' keyData includes modifier bits, so Shift+Tab is not equal to Tab and goes to the base
      ' class for normal reverse navigation.
      If keyData = System.Windows.Forms.Keys.Enter Or _
                  keyData = System.Windows.Forms.Keys.Tab Then

        ' Supervise Min-Max
        Try
          ' Min, max and value are read from the control itself, so the same clamp serves every
          ' NumericUpDown on the form.
          Dim decMin As Decimal = CType(Me.ActiveControl, NumericUpDown).Minimum
          Dim decMax As Decimal = CType(Me.ActiveControl, NumericUpDown).Maximum
          Dim iDecimals As Integer = CType(Me.ActiveControl, NumericUpDown).DecimalPlaces
          Dim decCurrent As Decimal = CType(Me.ActiveControl, NumericUpDown).Value

          ' Example: on a control with range -300..600, a value of 700 is clamped to 600. Any
          ' exception is swallowed so the focus move below still happens.
          If decCurrent < decMin Then
            CType(Me.ActiveControl, NumericUpDown).Value = decMin
          ElseIf decCurrent > decMax Then
            CType(Me.ActiveControl, NumericUpDown).Value = decMax
          End If

        Catch ex As Exception

        End Try

        ' Manage focus
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

        ' Discard key press
        Return True
      End If
    End If

    ' Pass key press to base class
    Return MyBase.ProcessDialogKey(keyData)
  End Function 'ProcessDialogKey

  ''' <summary>
  ''' Each numericUpDownRC handler writes the matching MatrixRC entry. For example, setting
  ''' numericUpDown33 to 0.5 halves every pixel's alpha in the preview.
  ''' </summary>
  Private Sub numericUpDown00_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown00.ValueChanged
    cm.Matrix00 = CType(Me.numericUpDown00.Value, Single)
    ' Invalidate queues a repaint, and frmPicture_Paint then rebuilds the attributes from the
    ' updated cm.
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown10_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown10.ValueChanged
    cm.Matrix10 = CType(Me.numericUpDown10.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown20_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown20.ValueChanged
    cm.Matrix20 = CType(Me.numericUpDown20.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown30_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown30.ValueChanged
    cm.Matrix30 = CType(Me.numericUpDown30.Value, Single)
    Me.Invalidate()
  End Sub

  ''' <summary>
  ''' Row 4 entries are offsets added after scaling. For example, Matrix40 = 0.2 adds 0.2 to red, on
  ''' a 0..1 scale, for every pixel.
  ''' </summary>
  Private Sub numericUpDown40_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown40.ValueChanged
    cm.Matrix40 = CType(Me.numericUpDown40.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown01_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown01.ValueChanged
    cm.Matrix01 = CType(Me.numericUpDown01.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown11_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown11.ValueChanged
    cm.Matrix11 = CType(Me.numericUpDown11.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown21_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown21.ValueChanged
    cm.Matrix21 = CType(Me.numericUpDown21.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown31_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown31.ValueChanged
    cm.Matrix31 = CType(Me.numericUpDown31.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown41_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown41.ValueChanged
    cm.Matrix41 = CType(Me.numericUpDown41.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown02_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown02.ValueChanged
    cm.Matrix02 = CType(Me.numericUpDown02.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown12_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown12.ValueChanged
    cm.Matrix12 = CType(Me.numericUpDown12.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown22_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown22.ValueChanged
    cm.Matrix22 = CType(Me.numericUpDown22.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown32_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown32.ValueChanged
    cm.Matrix32 = CType(Me.numericUpDown32.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown42_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown42.ValueChanged
    cm.Matrix42 = CType(Me.numericUpDown42.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown03_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown03.ValueChanged
    cm.Matrix03 = CType(Me.numericUpDown03.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown13_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown13.ValueChanged
    cm.Matrix13 = CType(Me.numericUpDown13.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown23_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown23.ValueChanged
    cm.Matrix23 = CType(Me.numericUpDown23.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown33_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown33.ValueChanged
    cm.Matrix33 = CType(Me.numericUpDown33.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown43_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown43.ValueChanged
    cm.Matrix43 = CType(Me.numericUpDown43.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown04_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown04.ValueChanged
    cm.Matrix04 = CType(Me.numericUpDown04.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown14_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown14.ValueChanged
    cm.Matrix14 = CType(Me.numericUpDown14.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown24_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown24.ValueChanged
    cm.Matrix24 = CType(Me.numericUpDown24.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown34_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown34.ValueChanged
    cm.Matrix34 = CType(Me.numericUpDown34.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub numericUpDown44_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numericUpDown44.ValueChanged
    ' Matrix44 stays 1 in a standard transform. Other values change the homogeneous term that the
    ' translations in row 4 depend on.
    cm.Matrix44 = CType(Me.numericUpDown44.Value, Single)
    Me.Invalidate()
  End Sub

  Private Sub nupX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
  End Sub

  Private Sub nupX_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupX.Enter
    ' sender is used late-bound, so Select and Text are resolved at run time. Selecting all text
    ' on entry lets typing replace the value.
    sender.Select(0, sender.Text.Length)
  End Sub

  Private Sub nupY_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupY.Enter
    sender.Select(0, sender.Text.Length)
  End Sub


  Private Sub nupWidth_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupWidth.Enter
    sender.Select(0, sender.Text.Length)
  End Sub

  Private Sub nupHeight_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupHeight.Enter
    sender.Select(0, sender.Text.Length)
  End Sub

End Class
