' Shows and edits three character parameters of one block: compression, spacing and italic. The
' numeric controls take their ranges from the machine's characteristics in Create. LoadData fills
' them from a DataRow, pulls out-of-range values back into range and sets what the operator may
' edit. Later edits are passed on through the ValueChanged event, keyed by the row's column name.
' Return or Tab on the italic control raises GetNextBlockControl, so a container can move on to
' the next block.
Imports CommonStructure
Imports TorroZa
Imports NorteDor
Imports System.Resources

Partial Public Class CCharacterParameters

    Private m_Machine As Machine
    Private m_ApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' Background given to numeric controls the operator is allowed to edit when not in admin mode.
    ''' </summary>
    Dim AuthorizationColor As Drawing.Color = Color.LightGreen
    Dim m_row As DataRow
    Private Images As ResourceManager
    Private Globalizer As CGlobalize
    Private m_ToolTipMachine As New ToolTip()
    ''' <summary>
    ''' strProperty is the DataRow column name ("COMPRESSION", "SPACING" or "ITALIC") and strValue
    ''' is the control's new Value as text.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String)
    ''' <summary>
    ''' Raised by ProcessDialogKey when Return or Tab is pressed on nupItalic, the last field of
    ''' this block.
    ''' </summary>
    Public Event GetNextBlockControl()

    ''' <summary>
    ''' Create runs only after InitializeComponent, because it sets limits on the designer-built
    ''' numeric controls.
    ''' </summary>
    Public Sub New(ByVal oMachine As Machine, ByVal oApplicationParameters As ApplicationParameters)
        MyBase.New()
        Images = New ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly())
        Globalizer = New NorteDor.CGlobalize
        InitializeComponent()

        Me.BackColor = oApplicationParameters.clrBlockColor
        m_Machine = oMachine
        m_ApplicationParameters = oApplicationParameters
        Create()

    End Sub

    ''' <summary>
    ''' Copies each characteristic's minimum, maximum, decimal places and increment into the
    ''' matching control. LoadData's clamping uses these same limits, so the row's values must match
    ''' them.
    ''' </summary>
    Private Sub Create()
        nupCompression.Minimum = m_Machine.CompressionCharacteristics.decMinimum
        nupCompression.Maximum = m_Machine.CompressionCharacteristics.decMaximum
        nupCompression.DecimalPlaces = m_Machine.CompressionCharacteristics.iDecimalPlaces
        nupCompression.Increment = m_Machine.CompressionCharacteristics.decIncrement

        nupSpacing.Minimum = m_Machine.SpacingCharacteristics.decMinimum
        nupSpacing.Maximum = m_Machine.SpacingCharacteristics.decMaximum
        nupSpacing.DecimalPlaces = m_Machine.SpacingCharacteristics.iDecimalPlaces
        nupSpacing.Increment = m_Machine.SpacingCharacteristics.decIncrement

        nupItalic.Minimum = m_Machine.ItalicCharacteristics.decMinimum
        nupItalic.Maximum = m_Machine.ItalicCharacteristics.decMaximum
        nupItalic.DecimalPlaces = m_Machine.ItalicCharacteristics.iDecimalPlaces
        nupItalic.Increment = m_Machine.ItalicCharacteristics.decIncrement

    End Sub

    ''' <summary>
    ''' Selects the whole text, so typing replaces the value.
    ''' </summary>
    Protected Sub nupEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Select(0, sender.Text.Length)
    End Sub

    ''' <summary>
    ''' Each call clears the previous row's tooltips and red markers, clamps the three values, sets
    ''' the controls and decides which controls are enabled.
    ''' </summary>
    Public Sub LoadData(ByVal RowOfData As DataRow)
        Dim toolTipMachine As ToolTip = m_ToolTipMachine
        toolTipMachine.AutoPopDelay = 5000
        toolTipMachine.InitialDelay = 100
        toolTipMachine.ReshowDelay = 100

        m_row = RowOfData

        ' Handlers are detached while values are loaded from the row, so loading does not raise
        ' ValueChanged. They are reattached after all three values are set.
        RemoveHandler nupCompression.ValueChanged, AddressOf nupCompression_ValueChanged
        RemoveHandler nupSpacing.ValueChanged, AddressOf nupSpacing_ValueChanged
        RemoveHandler nupItalic.ValueChanged, AddressOf nupItalic_ValueChanged
        toolTipMachine.RemoveAll()
        nupCompression.ResetBackColor()
        nupSpacing.ResetBackColor()
        nupItalic.ResetBackColor()

        ' For example, with a minimum of 50 and a stored 40: the tooltip shows "40", the row is
        ' overwritten with 50 and the control turns red. The caller's DataRow itself is changed.
        ' Clamping comes before the Value assignment, which would reject an out-of-range value.
        If (RowOfData("COMPRESSION") < m_Machine.CompressionCharacteristics.decMinimum) Then
            toolTipMachine.SetToolTip(nupCompression, CStr(RowOfData("COMPRESSION")))
            RowOfData("COMPRESSION") = m_Machine.CompressionCharacteristics.decMinimum
            nupCompression.BackColor = Color.Red
        ElseIf (RowOfData("COMPRESSION") > m_Machine.CompressionCharacteristics.decMaximum) Then
            toolTipMachine.SetToolTip(nupCompression, CStr(RowOfData("COMPRESSION")))
            RowOfData("COMPRESSION") = m_Machine.CompressionCharacteristics.decMaximum
            nupCompression.BackColor = Color.Red
        End If
        nupCompression.Value = RowOfData("COMPRESSION")

        If (RowOfData("SPACING") < m_Machine.SpacingCharacteristics.decMinimum) Then
            toolTipMachine.SetToolTip(nupSpacing, CStr(RowOfData("SPACING")))
            RowOfData("SPACING") = m_Machine.SpacingCharacteristics.decMinimum
            nupSpacing.BackColor = Color.Red
        ElseIf (RowOfData("SPACING") > m_Machine.SpacingCharacteristics.decMaximum) Then
            toolTipMachine.SetToolTip(nupSpacing, CStr(RowOfData("SPACING")))
            RowOfData("SPACING") = m_Machine.SpacingCharacteristics.decMaximum
            nupSpacing.BackColor = Color.Red
        End If
        nupSpacing.Value = RowOfData("SPACING")

        If (RowOfData("ITALIC") < m_Machine.ItalicCharacteristics.decMinimum) Then
            toolTipMachine.SetToolTip(nupItalic, CStr(RowOfData("ITALIC")))
            RowOfData("ITALIC") = m_Machine.ItalicCharacteristics.decMinimum
            nupItalic.BackColor = Color.Red
        ElseIf (RowOfData("ITALIC") > m_Machine.ItalicCharacteristics.decMaximum) Then
            toolTipMachine.SetToolTip(nupItalic, CStr(RowOfData("ITALIC")))
            RowOfData("ITALIC") = m_Machine.ItalicCharacteristics.decMaximum
            nupItalic.BackColor = Color.Red
        End If
        nupItalic.Value = RowOfData("ITALIC")

        ' In admin mode this block is skipped, so every control keeps its current Enabled state.
        If (Not m_ApplicationParameters.AdminMode) Then
            ' When access is limited to the first block, only the row whose BLOCKPOSITION is 0
            ' gets the operator's compression and spacing rights. Every other block has both
            ' controls disabled.
            If (m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly) Then
                'Optionnal : Apply on first block only
                If RowOfData("BLOCKPOSITION") = 0 Then
                    nupCompression.Enabled = m_ApplicationParameters.OperatorAccess.Compression
                    nupSpacing.Enabled = m_ApplicationParameters.OperatorAccess.Spacing
                    ' An enabled control gets the authorization color, which replaces the red
                    ' out-of-range marker set above.
                    If nupCompression.Enabled Then nupCompression.BackColor = AuthorizationColor
                    If nupSpacing.Enabled Then nupSpacing.BackColor = AuthorizationColor
                Else
                    nupCompression.Enabled = False
                    nupSpacing.Enabled = False
                End If
            Else
                'Optionnal : Apply on each block
                nupCompression.Enabled = m_ApplicationParameters.OperatorAccess.Compression
                nupSpacing.Enabled = m_ApplicationParameters.OperatorAccess.Spacing
                If nupCompression.Enabled Then nupCompression.BackColor = AuthorizationColor
                If nupSpacing.Enabled Then nupSpacing.BackColor = AuthorizationColor

            End If
            ' Inside this branch AdminMode is False, so italic is always disabled for operators.
            nupItalic.Enabled = m_ApplicationParameters.AdminMode
        End If

        AddHandler nupCompression.ValueChanged, AddressOf nupCompression_ValueChanged
        AddHandler nupSpacing.ValueChanged, AddressOf nupSpacing_ValueChanged
        AddHandler nupItalic.ValueChanged, AddressOf nupItalic_ValueChanged

        Dim Control As Control
        ' Only direct children of this control are visited. Each control's AccessibleName is used
        ' as the key for its localized help tooltip.
        For Each Control In Me.Controls
            If Not (Control.AccessibleName Is Nothing) Then
                'Globalization
                HelpTips.SetToolTip(Control, Globalizer.GetString(Control.AccessibleName))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Selects all text on both focus and click, so a typed number replaces the old value instead
    ''' of being inserted into it.
    ''' </summary>
    Private Sub nupCompression_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupCompression.Enter, nupSpacing.Enter, nupItalic.Enter, nupCompression.Click, nupSpacing.Click, nupItalic.Click
        sender.Select(0, sender.Text.Length)
    End Sub

    Private Sub nupCompression_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupCompression.ValueChanged
        RaiseEvent ValueChanged("COMPRESSION", nupCompression.Value.ToString)
    End Sub

    Private Sub nupSpacing_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupSpacing.ValueChanged
        RaiseEvent ValueChanged("SPACING", nupSpacing.Value.ToString)
    End Sub

    Private Sub nupItalic_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupItalic.ValueChanged
        RaiseEvent ValueChanged("ITALIC", nupItalic.Value.ToString)
    End Sub

    ''' <summary>
    ''' Return and Tab are taken over. The active NumericUpDown is clamped to its range, then focus
    ''' moves on, and True is returned so the key is not processed further.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = (Keys.Return) Or (keyData = (Keys.Tab)) Then

            ' The active control is identified by its lowercase type name, so only a plain
            ' NumericUpDown is clamped.
            If Me.ActiveControl.GetType().FullName.ToLower() = "System.Windows.forms.NumericUpDown".ToLower Then
                Dim numericUpdown As NumericUpDown = Me.ActiveControl
                Dim minimum As Decimal = numericUpdown.Minimum
                Dim maximum As Decimal = numericUpdown.Maximum
                Dim iDecimalPlaces As Integer = numericUpdown.DecimalPlaces
                Dim Value As Decimal = numericUpdown.Value

                If (Value < minimum) Then
                    numericUpdown.Value = minimum
                ElseIf (Value > maximum) Then
                    numericUpdown.Value = maximum
                End If
            End If

            ' On the italic field, focus leaves this block through GetNextBlockControl. Otherwise
            ' SelectNextControl moves forward with wrap-around to the next tab stop.
            If Me.ActiveControl.Name = "nupItalic" Then
                RaiseEvent GetNextBlockControl()
            Else
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
            Return True
        End If
        ' F1 returns False and is not handed to the base class.
        If keyData = Keys.F1 Then
            Return False
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function


    ''' <summary>
    ''' Adds one more style bit (&amp;H800000) to the base window style when the control's handle is
    ''' created.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams

        Get
            Dim createParam As System.Windows.Forms.CreateParams = MyBase.CreateParams
            createParam.Style = createParam.Style Or &H800000

            Return createParam

        End Get

    End Property

    Private Sub CCharacterParameters_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    ''' <summary>
    ''' Lets derived code raise ValueChanged with its own property name and value.
    ''' </summary>
    Protected Sub PropertyValueChanged(ByVal strProperty As String, ByVal strValue As String)
        RaiseEvent ValueChanged(strProperty, strValue)
    End Sub

End Class
