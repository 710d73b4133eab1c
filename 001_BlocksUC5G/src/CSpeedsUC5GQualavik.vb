' A user control that edits a machine's movement speed, marking speed and quality (TEMPO) for one
' DataRow, plus a "use file speeds" checkbox. The constructor sizes each up-down box from the
' machine's characteristics and picks the visible controls from the head name and the EM flag.
' LoadData pulls out-of-range row values back into range, turns those boxes red with a tooltip
' showing the old value, and fills the controls. While it fills them it detaches the movement and
' marking handlers, so loading raises no ValueChanged for them. User edits never touch the row
' directly; they leave through the ValueChanged event as a column name and a string value, while
' GetFileSpeeds and GetNextBlockControl are raised as requests.
Imports CommonStructure
Imports System.Data
Public Class CSpeedsUC5GQualavik
    Inherits System.Windows.Forms.UserControl


    ' Le Machine et l'ApplicationParameters
    Private m_Machine As Machine
    Private m_ApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' When True the control edits file-level speeds: the checkbox is hidden and, for TBlock rows,
    ''' the boxes stay enabled whatever it holds.
    ''' </summary>
    Private m_bFileSpeeds As Boolean
    ''' <summary>
    ''' Reused by every LoadData call, which clears it first, so tooltips from the previous row
    ''' never remain; disposed with the control.
    ''' </summary>
    Private m_LoadTips As New ToolTip()

    Private Images As System.Resources.ResourceManager = New System.Resources.ResourceManager("BlocksUC5G.Images", System.Reflection.Assembly.GetExecutingAssembly())

    Public Sub New(ByVal oMachine As Machine, ByVal oApplicationParameters As ApplicationParameters, ByVal bFileSpeeds As Boolean)

        ' This call is required by the Windows Form Designer.
        m_bFileSpeeds = bFileSpeeds
        InitializeComponent()
        Me.BackColor = oApplicationParameters.clrBlockColor
        m_Machine = oMachine

        ' In file-speeds mode the checkbox handler is detached here, but LoadData attaches it
        ' again for TBlock rows.
        If m_bFileSpeeds Then
            RemoveHandler chkUseFileSpeeds.CheckedChanged, AddressOf chkUseFileSpeeds_CheckedChanged
        End If

        m_ApplicationParameters = oApplicationParameters
        ' Create reads m_Machine, so the machine must be stored before this call.
        Create()


        ' Gestion des vitesses par fichier
        chkUseFileSpeeds.Visible = Not m_bFileSpeeds

        ' Binding each picture box's Visible to its up-down box keeps an icon shown exactly when
        ' its box is.
        pctMovementSpeed.DataBindings.Add("Visible", nupMovementSpeed, "Visible")
        pctMarkingSpeed.DataBindings.Add("Visible", nupMarkingSpeed, "Visible")
        pctQuality.DataBindings.Add("Visible", nupQuality, "Visible")


        ' IndexOf returning -1 means "impact" is absent: quality needs a non-impact, non-EM head,
        ' movement a non-impact head, and the trackbar only appears for impact heads.
        pctQuality.Visible = m_Machine.Tete.ToLower.IndexOf("impact") <= -1 AndAlso Not m_Machine.EM

        nupQuality.Visible = m_Machine.Tete.ToLower.IndexOf("impact") <= -1 AndAlso Not m_Machine.EM

        pctMovementSpeed.Visible = m_Machine.Tete.ToLower.IndexOf("impact") <= -1

        nupMovementSpeed.Visible = m_Machine.Tete.ToLower.IndexOf("impact") <= -1

        trckbrSpeed.Visible = m_Machine.Tete.ToLower.IndexOf("impact") > -1

        lSpeed.Visible = trckbrSpeed.Visible


        SetInterfaceLanguage()
    End Sub


    ''' <summary>
    ''' Negates a bound Boolean when attached to a Binding's Format or Parse event.
    ''' </summary>
    Private Sub InverseBool(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        e.Value = Not CType(e.Value, Boolean)
    End Sub

    ' Cette procedure gere l'affichage des controles dans la langue desiree
    Public Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub


    ''' <summary>
    ''' Copies minimum, maximum, decimal places and increment from the matching machine
    ''' characteristic set into each box, then lays them out.
    ''' </summary>
    Private Sub Create()

        ' Vitesse de déplacement
        nupMovementSpeed.Minimum = m_Machine.SpeedMoveCharacteristics.decMinimum
        nupMovementSpeed.Maximum = m_Machine.SpeedMoveCharacteristics.decMaximum
        nupMovementSpeed.DecimalPlaces = m_Machine.SpeedMoveCharacteristics.iDecimalPlaces
        nupMovementSpeed.Increment = m_Machine.SpeedMoveCharacteristics.decIncrement
        nupMovementSpeed.TextAlign = HorizontalAlignment.Center
        nupMovementSpeed.BorderStyle = BorderStyle.FixedSingle

        ' Vitesse de marquage
        nupMarkingSpeed.Minimum = m_Machine.SpeedMarkCharacteristics.decMinimum
        nupMarkingSpeed.Maximum = m_Machine.SpeedMarkCharacteristics.decMaximum
        nupMarkingSpeed.DecimalPlaces = m_Machine.SpeedMarkCharacteristics.iDecimalPlaces
        nupMarkingSpeed.Increment = m_Machine.SpeedMarkCharacteristics.decIncrement
        nupMarkingSpeed.TextAlign = HorizontalAlignment.Center
        nupMarkingSpeed.BorderStyle = BorderStyle.FixedSingle

        ' Qualité vidéo
        nupQuality.Minimum = m_Machine.QualityCharacteristics.decMinimum
        nupQuality.Maximum = m_Machine.QualityCharacteristics.decMaximum
        nupQuality.DecimalPlaces = m_Machine.QualityCharacteristics.iDecimalPlaces
        nupQuality.Increment = m_Machine.QualityCharacteristics.decIncrement
        nupQuality.TextAlign = HorizontalAlignment.Center
        nupQuality.BorderStyle = BorderStyle.FixedSingle

        RearrangeControls()

    End Sub

    ''' <summary>
    ''' All three boxes share one row under the checkbox; with a 17-pixel checkbox, iTop = 7 + 17 +
    ''' 7 = 31, and when it is hidden iTop = 7. The control height is that top plus the icon height
    ''' plus 7.
    ''' </summary>
    Private Sub RearrangeControls()
        Dim iYSpace As Integer = 7
        Dim iFullHeight As Integer
        Dim iTop As Integer

        chkUseFileSpeeds.Top = iYSpace
        If chkUseFileSpeeds.Visible Then
            iTop = chkUseFileSpeeds.Top + chkUseFileSpeeds.Height + iYSpace
        Else
            iTop = iYSpace
        End If
        nupMovementSpeed.Top = iTop
        nupMarkingSpeed.Top = iTop
        nupQuality.Top = iTop


        iFullHeight = iTop + pctMovementSpeed.Height + iYSpace
        Me.Height = iFullHeight
    End Sub

    ''' <summary>
    ''' The row must hold SPEEDMOVEMAX, SPEEDMARKMAX and TEMPO, and USEFILESPEEDS when its table is
    ''' TBlock.
    ''' </summary>
    Public Sub LoadData(ByVal RowOfData As DataRow)

        Dim Table As String

        Table = RowOfData.Table.TableName

        'On ne veut pas modifier les champs dotmm dans un fichier de payload.
        If (Table = "TFiles") And Not chkUseFileSpeeds.Checked _
        Then
            ' A TFiles row with the checkbox unchecked leaves every control as it was.
            Exit Sub
        End If

        ' Clears the red marks and tooltips of the previous row before checking this one.
        Dim toolTips As ToolTip = m_LoadTips
        toolTips.RemoveAll()
        toolTips.AutoPopDelay = 5000
        toolTips.InitialDelay = 100
        toolTips.ReshowDelay = 100
        nupMovementSpeed.ResetBackColor()
        nupMarkingSpeed.ResetBackColor()
        nupQuality.ResetBackColor()


        'Speed Movement Max parameters
        If RowOfData("SPEEDMOVEMAX") < m_Machine.SpeedMoveCharacteristics.decMinimum Then

            ' The tooltip keeps the out-of-range value, while the row itself is overwritten with
            ' the nearest bound, so the clamp is written back to the data.
            toolTips.SetToolTip(Me.nupMovementSpeed, RowOfData("SPEEDMOVEMAX"))
            RowOfData("SPEEDMOVEMAX") = m_Machine.SpeedMoveCharacteristics.decMinimum
            nupMovementSpeed.BackColor = Color.Red

        ElseIf RowOfData("SPEEDMOVEMAX") > m_Machine.SpeedMoveCharacteristics.decMaximum Then

            toolTips.SetToolTip(Me.nupMovementSpeed, RowOfData("SPEEDMOVEMAX"))
            RowOfData("SPEEDMOVEMAX") = m_Machine.SpeedMoveCharacteristics.decMaximum
            nupMovementSpeed.BackColor = Color.Red
        End If

        ' Detached so that loading the value is not reported back as a user edit.
        RemoveHandler nupMovementSpeed.ValueChanged, AddressOf nupMovementSpeed_ValueChanged
        nupMovementSpeed.Value = RowOfData("SPEEDMOVEMAX")
        AddHandler nupMovementSpeed.ValueChanged, AddressOf nupMovementSpeed_ValueChanged

        'Speed Max parameters
        If RowOfData("SPEEDMARKMAX") < m_Machine.SpeedMarkCharacteristics.decMinimum Then

            toolTips.SetToolTip(Me.nupMarkingSpeed, RowOfData("SPEEDMARKMAX"))
            RowOfData("SPEEDMARKMAX") = m_Machine.SpeedMarkCharacteristics.decMinimum
            nupMarkingSpeed.BackColor = Color.Red

        ElseIf RowOfData("SPEEDMARKMAX") > m_Machine.SpeedMarkCharacteristics.decMaximum Then

            toolTips.SetToolTip(Me.nupMarkingSpeed, RowOfData("SPEEDMARKMAX"))
            RowOfData("SPEEDMARKMAX") = m_Machine.SpeedMarkCharacteristics.decMaximum
            nupMarkingSpeed.BackColor = Color.Red

        End If

        RemoveHandler nupMarkingSpeed.ValueChanged, AddressOf nupMarkingSpeed_ValueChanged
        RemoveHandler trckbrSpeed.ValueChanged, AddressOf trckbrSpeed_ValueChanged
        nupMarkingSpeed.Value = RowOfData("SPEEDMARKMAX")
        ' Maps a marking speed to a trackbar step: multiples of 10 divide by 10 (100 gives 10),
        ' others use (v - 1) / 11 + 1 (56 gives 6, 23 gives 3). trckbrSpeed_ValueChanged inverts
        ' the second form.
        trckbrSpeed.Value = IIf((RowOfData("SPEEDMARKMAX") Mod 10) = 0, RowOfData("SPEEDMARKMAX") / 10, ((RowOfData("SPEEDMARKMAX") - 1) / 11) + 1)
        lSpeed.Text = trckbrSpeed.Value.ToString
        AddHandler nupMarkingSpeed.ValueChanged, AddressOf nupMarkingSpeed_ValueChanged
        AddHandler trckbrSpeed.ValueChanged, AddressOf trckbrSpeed_ValueChanged

        ' On this path TEMPO is only pulled into the box range, unlike the other branch. Impact or
        ' EM heads always get quality 100.
        If m_Machine.bUC8 Then
            If m_Machine.Tete.ToLower.IndexOf("impact") > -1 OrElse m_Machine.EM Then
                ' The quality handler stays attached on this path, so a changed value raises
                ' ValueChanged("TEMPO").
                nupQuality.Value = 100
            Else
                nupQuality.Value = Math.Min(Math.Max(CDec(RowOfData("TEMPO")), nupQuality.Minimum), nupQuality.Maximum)
            End If
        Else
            'Tempo parameters
            If RowOfData("TEMPO") < m_Machine.QualityCharacteristics.decMinimum Then

                toolTips.SetToolTip(Me.nupQuality, RowOfData("TEMPO"))
                RowOfData("TEMPO") = m_Machine.QualityCharacteristics.decMinimum
                nupQuality.BackColor = Color.Red

            ElseIf RowOfData("TEMPO") > m_Machine.QualityCharacteristics.decMaximum Then

                toolTips.SetToolTip(Me.nupQuality, RowOfData("TEMPO"))
                RowOfData("TEMPO") = m_Machine.QualityCharacteristics.decMaximum
                nupQuality.BackColor = Color.Red

            End If

            ' Also set with its handler attached, so a value different from the box's current one
            ' is reported as a TEMPO edit.
            nupQuality.Value = RowOfData("TEMPO")
        End If

        ' Only TBlock rows carry the checkbox state; it is set with its handler detached so
        ' loading does not write USEFILESPEEDS back, and a "YES" row still asks for the file
        ' speeds.
        If Table = "TBlock" Then
            RemoveHandler chkUseFileSpeeds.CheckedChanged, AddressOf chkUseFileSpeeds_CheckedChanged
            chkUseFileSpeeds.Checked = (RowOfData("USEFILESPEEDS") = "YES")
            AddHandler chkUseFileSpeeds.CheckedChanged, AddressOf chkUseFileSpeeds_CheckedChanged
            If RowOfData("USEFILESPEEDS") = "YES" Then
                RaiseEvent GetFileSpeeds()
            End If

            If m_bFileSpeeds Then
                nupMovementSpeed.Enabled = True
                nupMarkingSpeed.Enabled = True
                nupQuality.Enabled = True
                nudDotmm.Enabled = True
            Else
                ' Outside file-speeds mode, manual speeds are editable only while file speeds are
                ' not in use.
                nupMovementSpeed.Enabled = Not chkUseFileSpeeds.Checked
                nupMarkingSpeed.Enabled = Not chkUseFileSpeeds.Checked
                nupQuality.Enabled = Not chkUseFileSpeeds.Checked
            End If
        End If
        ' Each control with an AccessibleName gets a help tooltip, using that name as the lookup
        ' key for the localized text.
        For Each ctrl As Control In Controls()
            If Not ctrl.AccessibleName Is Nothing Then
                HelpTips.SetToolTip(ctrl, Globalizer.GetString(ctrl.AccessibleName))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each box reports its edits as the row column it stands for.
    ''' </summary>
    Private Sub nupMovementSpeed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupMovementSpeed.ValueChanged
        RaiseEvent ValueChanged("SPEEDMOVEMAX", nupMovementSpeed.Value.ToString)
    End Sub

    Private Sub nupMarkingSpeed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupMarkingSpeed.ValueChanged
        RaiseEvent ValueChanged("SPEEDMARKMAX", nupMarkingSpeed.Value.ToString)
    End Sub

    Private Sub nupQuality_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupQuality.ValueChanged
        RaiseEvent ValueChanged("TEMPO", nupQuality.Value.ToString)
    End Sub

    ''' <summary>
    ''' Outside file-speeds mode, checking sends "YES" before requesting the file speeds and locks
    ''' manual entry; unchecking sends "NO" and unlocks it. The dot-per-mm controls are enabled in
    ''' every case.
    ''' </summary>
    Private Sub chkUseFileSpeeds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseFileSpeeds.CheckedChanged
        If m_bFileSpeeds = False Then
            If chkUseFileSpeeds.Checked Then
                RaiseEvent ValueChanged("USEFILESPEEDS", "YES")
                RaiseEvent GetFileSpeeds()
                nupMovementSpeed.Enabled = False
                nupMarkingSpeed.Enabled = False
                nupQuality.Enabled = False
                trckbrSpeed.Enabled = False
            Else
                RaiseEvent ValueChanged("USEFILESPEEDS", "NO")
                nupMovementSpeed.Enabled = True
                nupMarkingSpeed.Enabled = True
                nupQuality.Enabled = True
                trckbrSpeed.Enabled = True
            End If
        End If
        pbDotmm.Enabled = True
        nudDotmm.Enabled = True
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim parms As CreateParams = MyBase.CreateParams
            ' &H800000 is the Win32 WS_BORDER style, giving the control a thin border.
            parms.Style = parms.Style Or &H800000
            Return parms
        End Get
    End Property
    ''' <summary>
    ''' Enter and Tab are consumed: a NumericUpDown that has focus is first clamped to its range,
    ''' then focus moves on, or GetNextBlockControl is raised when the control named
    ''' trckBarVelsatraSpeeds has focus.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Enter Or keyData = Keys.Tab Then
            ' The type is matched by its full name, lowercased on both sides, so only an actual
            ' NumericUpDown is clamped.
            If Me.ActiveControl.GetType.FullName.ToLower = "System.Windows.forms.NumericUpDown".ToLower Then
                Dim nUpD As NumericUpDown = Me.ActiveControl
                Dim dMin As Decimal = nUpD.Minimum
                Dim dMax As Decimal = nUpD.Maximum
                Dim iDec As Integer = nUpD.DecimalPlaces
                Dim d As Decimal = nUpD.Value
                If d < dMin Then
                    nUpD.Value = dMin
                ElseIf d > dMax Then
                    nUpD.Value = dMax
                End If
            End If
            If Me.ActiveControl.Name = "trckBarVelsatraSpeeds" Then
                RaiseEvent GetNextBlockControl()
            Else
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
            Return True
        ElseIf keyData = Keys.F1 Then
            ' Returns the default False, so F1 is neither consumed nor passed to the base class.
            Exit Function
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Private Sub nupMovementSpeed_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupQuality.Enter, nupQuality.Click, nupMarkingSpeed.Enter, nupMarkingSpeed.Click, nupMovementSpeed.Enter, nupMovementSpeed.Click
        ' Selecting the whole text on focus or click lets typing replace the old value.
        sender.Select(0, sender.Text.Length)
    End Sub

    Private Sub trckBarVelsatraSpeeds_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub CSpeedsUC5GQualavik_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The load tooltip is created by this class, so it is released here.
        m_LoadTips.Dispose()
    End Sub
    ''' <summary>
    ''' Same select-all behaviour, for handlers wired outside this file.
    ''' </summary>
    Protected Sub nupEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.Select(0, sender.Text.Length)
    End Sub

    Private Sub trckbrSpeed_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trckbrSpeed.ValueChanged
        lSpeed.Text = trckbrSpeed.Value
        ' One trackbar step sets both speeds to (step - 1) * 11 + 1, so step 3 sends 23 and step 6
        ' sends 56.
        RaiseEvent ValueChanged("SPEEDMARKMAX", ((trckbrSpeed.Value - 1) * 11 + 1).ToString)
        RaiseEvent ValueChanged("SPEEDMOVEMAX", ((trckbrSpeed.Value - 1) * 11 + 1).ToString)
    End Sub

#Region "Multilangue"
    ''' <summary>
    ''' Used both to translate the controls and to look up help tooltip text.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize
#End Region
#Region "Events"
    ''' <summary>
    ''' ValueChanged carries a row column name and its new value as text; the other two events carry
    ''' no data and only ask the handler to act.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String)
    Public Event GetFileSpeeds()
    Public Event GetNextBlockControl()
#End Region
End Class
