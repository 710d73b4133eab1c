' Lets the user edit the 2D-code marking settings of one block stored in a DataRow: strength, a
' plain or composed angle, cell size, marking direction, error-correction level, shape and
' compression, plus embedded speed and EM sub-controls. The constructor builds the sub-controls
' and then calls Create, which sets machine-dependent ranges, lays out the control and applies
' access rules. LoadData must then be given the block's row; it fills every control and writes
' clamped values back into that row. Each user edit, and each edit forwarded from the
' sub-controls, raises ValueChanged with a column name, the value as text and the block position
' held in m_iBlockPosition. While loading, LoadData detaches most handlers so that values it sets
' are not reported as edits.
Imports CommonStructure.ViewModule
Imports CommonStructure
Imports TorroZa
Imports UCTranslation
Imports System.Windows.Forms
Imports TorroZa.NumericTextBox
Imports NorteDor
Imports BlocksUC5G.ApplicationDefinition
Public Class CDatamatrixBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl

#Region "Variables and objects"

    ''' <summary>
    ''' Supplies the machine at construction, turns the stored composed-angle text into a
    ''' collection, and is handed to the composed-text dialog.
    ''' </summary>
    Dim m_UC As UCTranslation.Uc
    Dim m_Machine As CommonStructure.Machine
    Dim m_ApplicationParameters As CommonStructure.ApplicationParameters
    ''' <summary>
    ''' Background given to nupAngle when operator access leaves the angle editable.
    ''' </summary>
    Dim AuthorizationColor As System.Drawing.Color = Drawing.Color.LightGreen
    ''' <summary>
    ''' Composed-angle items; replaced by LoadData and by the composed-angle dialog, and its first
    ''' item supplies XVARIABLENUMBER.
    ''' </summary>
    Dim AngleDataCollection As New Collection
    Public WithEvents cSpeeds As CSpeedsUC5GQualavik
    Public WithEvents cEMParameters As CEMParameters
    Dim Images As New System.Resources.ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly)
    ''' <summary>
    ''' Translates menu entries, tooltips, shape names and the dialog title.
    ''' </summary>
    Dim Globalizer As NorteDor.CGlobalize = New NorteDor.CGlobalize

#End Region

#Region "Properties"
    ''' <summary>
    ''' LoadData also overwrites m_iBlockPosition from the row's BLOCKPOSITION, so whichever runs
    ''' last decides the position.
    ''' </summary>
    Public WriteOnly Property BlockPosition() As Integer
        Set(ByVal Value As Integer)
            m_iBlockPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' Zero-based position attached to every ValueChanged; ManageAccess treats 0 as the first
    ''' block, and the dialog title shows it plus one.
    ''' </summary>
    Private m_iBlockPosition As Integer
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)
    Public Event FocusFirstControlOfBlock()
    Public Event GetFileSpeeds()
    ''' <summary>
    ''' Read by LoadData: when True, the cell-size handler is not attached before the stored cell
    ''' size is set, so that assignment is not reported.
    ''' </summary>
    Public bOnSelection As Boolean = False
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Order matters: cSpeeds and cEMParameters must exist before Create adds and positions them.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal oApplicationParameters As CommonStructure.ApplicationParameters)

        ' Cet appel est requis par le concepteur.
        Me.InitializeComponent()


        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_UC = oUC
        m_Machine = oUC.m_Machine
        m_ApplicationParameters = oApplicationParameters
        Me.BackColor = m_ApplicationParameters.clrBlockColor
        'Arrangement des speeds
        cSpeeds = New CSpeedsUC5GQualavik(m_Machine, m_ApplicationParameters, False)
        'Arrangement des paramètres EM
        cEMParameters = New CEMParameters(m_Machine, m_ApplicationParameters)
        Create()

    End Sub

#End Region

#Region "DataLoad"

    ''' <summary>
    ''' Sets everything that depends only on the machine, not on a block row, then lays out the
    ''' control and applies access rules.
    ''' </summary>
    Private Sub Create()
        nupCellSize.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces

        ' EM machines keep strength 0–100 on the slider; other machines use a 0–4 slider that
        ' LoadData and tbStrength_ValueChanged scale by 25, so slider 3 stands for strength 75.
        If m_Machine.EM Then
            tbStrength.Maximum = 100
            tbStrength.TickFrequency = 25
        Else
            tbStrength.Maximum = 4
            tbStrength.Value = tbStrength.Maximum ' else Mono keeps the designer's 50 and clamps it with a ValueChanged when the handle is made
            tbStrength.TickFrequency = 1
        End If

        'Angle
        nupAngle.Minimum = m_Machine.AngleCharacteristics.decMinimum
        nupAngle.Maximum = m_Machine.AngleCharacteristics.decMaximum
        nupAngle.DecimalPlaces = m_Machine.AngleCharacteristics.iDecimalPlaces
        nupAngle.Increment = m_Machine.AngleCharacteristics.decIncrement

        ' Controls of Speed
        Me.Controls.Add(cSpeeds)
        'Arrangement des paramètres EM
        Me.Controls.Add(cEMParameters)

        RearrangeControls()

        ManageAccess()
    End Sub

    ''' <summary>
    ''' Puts cSpeeds to the right of chkCompression and cEMParameters to the right of cSpeeds,
    ''' centres both vertically, then resizes the control to fit them.
    ''' </summary>
    Private Sub RearrangeControls()
        With cSpeeds
            ' Centring uses the height from before this method changes Me.Height at its end.
            .Top = (Me.Height - .Height) / 2
            .Left = chkCompression.Left + chkCompression.Width + 15
        End With

        With cEMParameters
            .Top = (Me.Height - .Height) / 2
            .Left = cSpeeds.Left + cSpeeds.Width + 8
            .Visible = m_Machine.bUC8 AndAlso m_Machine.EM
        End With
        ' The width takes in cEMParameters even when the next-to-last step has hidden it.
        Me.Width = cEMParameters.Left + cEMParameters.Width
        ' The new height leaves 4 pixels below cSpeeds.
        Me.Height = cSpeeds.Top + cSpeeds.Height + 4
    End Sub

    Private m_RowOfData As DataRow
    ''' <summary>
    ''' Fills each group of controls from the row. Handlers are removed before and added back after
    ''' each group, so the values set here do not raise ValueChanged.
    ''' </summary>
    Public Sub LoadData(ByVal RowOfData As DataRow)
        m_RowOfData = RowOfData
        ' The position comes from the row and overrides BlockPosition. The snail direction item is
        ' then offered only for the DataMatrix, QR and MQR code types, compared in their
        ' human-readable form.
        m_iBlockPosition = RowOfData("BLOCKPOSITION")

        'Gestion visibilité rotation 180° pour datamatrix automatique
        mnuSnail.Visible = ((RowOfData("CODETYPE") = CommonStructure.CODETYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)) OrElse (RowOfData("CODETYPE") = CommonStructure.CODETYPE.QRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)) OrElse (RowOfData("CODETYPE") = CommonStructure.CODETYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)))


        'Load Strength
        RemoveHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged
        ' The non-EM slider holds strength divided by 25: a stored 50 gives slider 2. The label
        ' below shows the stored value unscaled.
        tbStrength.Value = IIf(m_Machine.EM, RowOfData("STRENGTH"), RowOfData("STRENGTH") / 25)
        lblStrength.Text = RowOfData("STRENGTH")
        ' Strength controls are hidden for the stylus type and head values compared here.
        Dim bVisible As Boolean = (m_Machine.StylusType <> "Sr" _
                                   AndAlso m_Machine.Tete <> "Impact p")
        tbStrength.Visible = bVisible
        pctStrength.Visible = bVisible
        lblStrength.Visible = bVisible
        AddHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged

        'Load Angle
        RemoveHandler nupAngle.ValueChanged, AddressOf nupAngle_ValueChanged
        ' Clears any red left by an earlier load; ManageAccess may colour the field again
        ' afterwards.
        nupAngle.ResetBackColor()
        ' Plain angle: a value outside the machine range is clamped, written back into the row and
        ' marked red. For example, with a range of 0 to 360 a stored 400 becomes 360.
        If m_RowOfData("ANGLEINTERPRETED") = "NO" Then
            UcComposedAngle.Visible = False
            If RowOfData("ANGLE") < m_Machine.AngleCharacteristics.decMinimum Then
                RowOfData("ANGLE") = m_Machine.AngleCharacteristics.decMinimum
                nupAngle.BackColor = Color.Red
            ElseIf RowOfData("ANGLE") > m_Machine.AngleCharacteristics.decMaximum Then
                RowOfData("ANGLE") = m_Machine.AngleCharacteristics.decMaximum
                nupAngle.BackColor = Color.Red
            End If
            nupAngle.Value = RowOfData("ANGLE")
        Else
            ' Composed angle: the numeric field is set to 0 and the preview built from
            ' ANGLECOMPOSED is shown over it.
            nupAngle.Value = 0
            AngleDataCollection = m_UC.BlockTextToDataCollection(m_RowOfData("ANGLECOMPOSED"))
            UcComposedAngle.SetCompo = AngleDataCollection
            UcComposedAngle.BringToFront()
            UcComposedAngle.Visible = True
        End If

        AddHandler nupAngle.ValueChanged, AddressOf nupAngle_ValueChanged

        'Load Cell Size
        Dim sngMaxCellSize As Single = IIf(m_Machine.Units = "mm", 5, 0.196)
        ' The cell-size upper limit is 5 in mm and 0.196 in other units. The field is hidden for
        ' IQR codes.
        nupCellSize.Visible = Not (RowOfData("CODETYPE") = CommonStructure.CODETYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable))

        RemoveHandler nupCellSize.ValueChanged, AddressOf nupCellSize_ValueChanged
        nupCellSize.Minimum = IIf(m_Machine.Units = "mm", 0.01, 0.001)
        ' With DATAMATRIXDIMENSIONS 0 (except compact grid matrix), the maximum becomes the stored
        ' cell size itself, or the unit limit when none is stored. The value can then be lowered
        ' but not raised.
        If RowOfData("DATAMATRIXDIMENSIONS") = 0 AndAlso Not (RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact)) Then
            nupCellSize.Maximum = IIf(IsDBNull(RowOfData("CELLSIZE")), sngMaxCellSize, RowOfData("CELLSIZE"))
        Else
            nupCellSize.Maximum = sngMaxCellSize
        End If

        ' With no stored cell size, the default is HEIGHT divided by this: a height of 4 gives
        ' 0.4, capped at the maximum.
        Dim iHeightDivisor As Integer
        iHeightDivisor = 10

        ' Compact grid matrix keeps its size in GMCELLSIZE; every other type uses CELLSIZE.
        If Not (RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact)) Then
            If Not IsDBNull(RowOfData("CELLSIZE")) Then
                If RowOfData("CELLSIZE") > nupCellSize.Maximum Then
                    nupCellSize.Value = nupCellSize.Maximum
                Else
                    ' Attaching here, with nonzero dimensions and bOnSelection False, makes the
                    ' next assignment report CELLSIZE as an edit.
                    If Not (RowOfData("DATAMATRIXDIMENSIONS") = 0) AndAlso (bOnSelection = False) Then
                        AddHandler nupCellSize.ValueChanged, AddressOf nupCellSize_ValueChanged
                    End If
                    nupCellSize.Value = RowOfData("CELLSIZE")
                End If
            Else
                If RowOfData("HEIGHT") / iHeightDivisor > nupCellSize.Maximum Then
                    nupCellSize.Value = nupCellSize.Maximum
                Else
                    nupCellSize.Value = RowOfData("HEIGHT") / (iHeightDivisor)
                End If
            End If
        Else
            If RowOfData("GMCELLSIZE") > nupCellSize.Maximum Then
                nupCellSize.Value = nupCellSize.Maximum
            Else
                nupCellSize.Value = RowOfData("GMCELLSIZE")
            End If
        End If
        ' Writes the chosen, possibly capped, value back into the column it was read from.
        If Not (RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact)) Then
            RowOfData("CELLSIZE") = nupCellSize.Value
        Else
            RowOfData("GMCELLSIZE") = nupCellSize.Value
        End If
        ' Removing before adding leaves a single subscription, whether or not it was attached
        ' above.
        RemoveHandler nupCellSize.ValueChanged, AddressOf nupCellSize_ValueChanged
        AddHandler nupCellSize.ValueChanged, AddressOf nupCellSize_ValueChanged
        ' Cell size is editable only with nonzero dimensions or for grid matrix; ManageAccess may
        ' still disable it.
        nupCellSize.Enabled = (CInt(RowOfData("DATAMATRIXDIMENSIONS")) <> 0 OrElse (RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact) OrElse RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)))

        'Groupe de boutons direction de marquage
        Dim strMarkingDirection As String = RowOfData("DATAMATRIXDIRECTION")
        ' Both text forms of each direction are accepted, and the menu item's image is copied to
        ' both direction controls. Snail shows its image only for DataMatrix, QR and MQR; other
        ' types show Simple without changing the row. An unrecognised direction leaves the images
        ' unchanged.
        If strMarkingDirection = CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.HumanReadable) _
        OrElse strMarkingDirection = CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.Compact) Then
            pbMarkingDirection.Image = mnuSimple.Image
            cmbMarkingDirection.Image = mnuSimple.Image
        ElseIf strMarkingDirection = CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.HumanReadable) _
        OrElse strMarkingDirection = CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.Compact) Then
            pbMarkingDirection.Image = mnuDouble.Image
            cmbMarkingDirection.Image = mnuDouble.Image
        ElseIf strMarkingDirection = CommonStructure.DatamatrixDirection.ESCARGOT(CommonStructure.RENRENIAWritingMode.HumanReadable) _
        OrElse strMarkingDirection = CommonStructure.DatamatrixDirection.ESCARGOT(CommonStructure.RENRENIAWritingMode.Compact) Then
            If RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable) _
            OrElse RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Compact) _
            OrElse RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.QRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable) _
            OrElse RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.QRCODE(CommonStructure.RENRENIAWritingMode.Compact) _
            OrElse RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable) _
            OrElse RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.Compact) Then
                pbMarkingDirection.Image = mnuSnail.Image
                cmbMarkingDirection.Image = mnuSnail.Image
            Else
                pbMarkingDirection.Image = mnuSimple.Image
                cmbMarkingDirection.Image = mnuSimple.Image
            End If
        End If

        'Niveau de correction d'erreurs
        cmbQRecLevel.Visible = Not (RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Compact))
        ' The list is rebuilt for each code type, and QRECLEVEL is used as an index into it (0–3,
        ' 0–4 or 0–4). An index outside the list raises ArgumentOutOfRangeException. A type not
        ' listed below leaves the list empty.
        cmbQRecLevel.Items.Clear()
        RemoveHandler cmbQRecLevel.SelectedIndexChanged, AddressOf cmbQRecLevel_SelectedIndexChanged

        Select Case RowOfData("CODETYPE")
            Case CommonStructure.CODETYPE.QRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbQRecLevel.Items.Add("L")
                cmbQRecLevel.Items.Add("M")
                cmbQRecLevel.Items.Add("Q")
                cmbQRecLevel.Items.Add("H")
                cmbQRecLevel.SelectedIndex = RowOfData("QRECLEVEL")
            Case CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbQRecLevel.Items.Add("1")
                cmbQRecLevel.Items.Add("2")
                cmbQRecLevel.Items.Add("3")
                cmbQRecLevel.Items.Add("4")
                cmbQRecLevel.Items.Add("5")
                cmbQRecLevel.SelectedIndex = RowOfData("QRECLEVEL")
            Case CommonStructure.CODETYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbQRecLevel.Items.Add("L")
                cmbQRecLevel.Items.Add("M")
                cmbQRecLevel.Items.Add("Q")
                cmbQRecLevel.Items.Add("H")
                cmbQRecLevel.Items.Add("S")
                cmbQRecLevel.SelectedIndex = RowOfData("QRECLEVEL")
        End Select
        AddHandler cmbQRecLevel.SelectedIndexChanged, AddressOf cmbQRecLevel_SelectedIndexChanged

        'Shape for IQRCode
        cmbQRShape.Visible = RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
        ' Item order defines QRSHAPE: index 0 is Square and 1 is Rectangle.
        cmbQRShape.Items.Clear()
        cmbQRShape.Items.Add(Globalizer.GetString("Square"))
        cmbQRShape.Items.Add(Globalizer.GetString("Rectangle"))
        RemoveHandler cmbQRShape.SelectedIndexChanged, AddressOf cmbQRShape_SelectedIndexChanged
        cmbQRShape.SelectedIndex = RowOfData("QRSHAPE")
        AddHandler cmbQRShape.SelectedIndexChanged, AddressOf cmbQRShape_SelectedIndexChanged

        'Compression for IQRCode
        chkCompression.Visible = (RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable))
        RemoveHandler chkCompression.CheckedChanged, AddressOf chkCompression_CheckedChanged
        ' Compression is stored as the text "1" or "0", the same form
        ' chkCompression_CheckedChanged reports.
        chkCompression.Checked = (RowOfData("QRCOMPRESSION") = "1")
        AddHandler chkCompression.CheckedChanged, AddressOf chkCompression_CheckedChanged

        'Speeds and EM
        cSpeeds.LoadData(RowOfData)
        ' Both sub-controls load from the same row; the EM dot-per-mm field stays hidden here.
        cEMParameters.LoadData(RowOfData)
        cEMParameters.DotmmVisible = False
        ' Re-run after loading, because LoadData has re-enabled cell size and reset the angle
        ' colour.
        ManageAccess()

        'Internationalisation
        Globalizer.GlobalizeContextMenuStrip(cmMarkingDirection)
        'Internationalisation des Tips
        Dim ctr As Control
        ' Tooltip text comes from each direct child's AccessibleName through the translator;
        ' ComboBoxWithImage children also get it for their own tips.
        For Each ctr In Me.Controls
            If Not ctr.AccessibleName Is Nothing Then
                HelpTips.SetToolTip(ctr, Globalizer.GetString(ctr.AccessibleName))
            End If
            If ctr.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                DirectCast(ctr, BlocksUC5G.ComboBoxWithImage).Tips = Globalizer.GetString(ctr.AccessibleName)
            End If
        Next

        'BackColor pour la direction de marquage
        If m_Machine.Connected AndAlso Not m_Machine.AvailableOptions.SpiralDMX Then mnuSnail.BackColor = Color.Orange

    End Sub
#End Region

#Region "User Actions"
    ''' <summary>
    ''' Converts back to the stored scale: non-EM slider 3 gives "75". The label and the reported
    ''' value are the same text.
    ''' </summary>
    Private Sub tbStrength_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStrength.ValueChanged
        lblStrength.Text = IIf(m_Machine.EM, tbStrength.Value.ToString, (tbStrength.Value * 25).ToString)
        RaiseEvent ValueChanged("STRENGTH", lblStrength.Text, m_iBlockPosition)
    End Sub

    Private Sub nupAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupAngle.ValueChanged
        RaiseEvent ValueChanged("ANGLE", nupAngle.Value.ToString, m_iBlockPosition)
    End Sub

    Private Sub nupCellSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupCellSize.ValueChanged
        ' Before the first LoadData there is no row to read the code type from, so changes are
        ' ignored.
        If m_RowOfData Is Nothing Then
            Exit Sub
        End If

        ' The column name follows the code type, matching where LoadData stored the size.
        If Not (m_RowOfData("CODETYPE") = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact)) Then
            RaiseEvent ValueChanged("CELLSIZE", nupCellSize.Value.ToString, m_iBlockPosition)
        Else
            RaiseEvent ValueChanged("GMCELLSIZE", nupCellSize.Value.ToString, m_iBlockPosition)
        End If
    End Sub

    ''' <summary>
    ''' Sub-control edits are forwarded with this block's position added.
    ''' </summary>
    Private Sub cSpeeds_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cSpeeds.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Private Sub cEMParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cEMParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub


    Private Sub cmbQRecLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQRecLevel.SelectedIndexChanged
        ' The selected index, not the item text, is reported, converted to a string.
        RaiseEvent ValueChanged("QRECLEVEL", cmbQRecLevel.SelectedIndex, m_iBlockPosition)
    End Sub

    ' Force la sélection du texte dans les NumericUpDown quand on les click dessus ou avec TAB
    Protected Sub nupEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Late-bound call that selects all text, so typing replaces the current value.
        sender.Select(0, sender.Text.Length)
    End Sub

    ' Déplace le curseur dans le champ suivant quand on appuie sur TAB ou ENTER
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter and Tab clamp a NumericUpDown's typed value to its range, then move focus forward,
        ' wrapping at the end; returning True consumes the key. The check matches only the exact
        ' NumericUpDown type name. F1 is not passed to the base class.
        If keyData = Keys.Enter Or keyData = Keys.Tab Then
            If Me.ActiveControl.GetType.FullName.ToLower = "System.Windows.forms.NumericUpDown".ToLower Then
                Dim numMin As Decimal
                Dim numMax As Decimal
                Dim numPrec As Integer
                Dim numValue As Decimal
                numMin = CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Minimum
                numMax = CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Maximum
                numPrec = CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).DecimalPlaces
                numValue = CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Value
                If numValue < numMin Then
                    CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Value = numMin
                ElseIf numValue > numMax Then
                    CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Value = numMax
                End If
            End If
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            Return True
        Else
            If keyData <> Keys.F1 Then
                Return MyBase.ProcessDialogKey(keyData)
            End If
        End If
    End Function

    Private Sub cSpeeds_GetNextBlockControl() Handles cSpeeds.GetNextBlockControl
        ' When the speeds sub-control asks for the next block's control, this block raises
        ' FocusFirstControlOfBlock for its container.
        RaiseEvent FocusFirstControlOfBlock()
    End Sub

    ''' <summary>
    ''' Draws a frame around the marking group, from x = 3 to 5 pixels past chkCompression, spanning
    ''' the strength slider and label heights.
    ''' </summary>
    Public Sub CDatamatrixBlockDetailsUC5G_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' marquage 
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, New System.Drawing.Rectangle(3, cmbMarkingDirection.Top - 5, chkCompression.Left + chkCompression.Width + 5, tbStrength.Height + lblStrength.Height + 5))
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Acts only when access management is on and the user is not admin. Editing controls are then
    ''' set to AdminMode, which is False on this path. The angle follows OperatorAccess.Angle,
    ''' restricted to block 0 when ApplyOnFirstBlockOnly is set. Otherwise the enabled states from
    ''' LoadData stand.
    ''' </summary>
    Public Sub ManageAccess()
        If m_ApplicationParameters.AccessParameters.ManagementActivated And Not m_ApplicationParameters.AdminMode Then
            tbStrength.Enabled = m_ApplicationParameters.AdminMode
            nupCellSize.Enabled = m_ApplicationParameters.AdminMode
            pbMarkingDirection.Enabled = m_ApplicationParameters.AdminMode
            cSpeeds.Enabled = m_ApplicationParameters.AdminMode
            cmbMarkingDirection.Enabled = m_ApplicationParameters.AdminMode
            cmbQRecLevel.Enabled = m_ApplicationParameters.AdminMode
            cmbQRShape.Enabled = m_ApplicationParameters.AdminMode
            chkCompression.Enabled = m_ApplicationParameters.AdminMode
            ' For example, with ApplyOnFirstBlockOnly set, the block at position 2 gets its angle
            ' disabled whatever OperatorAccess.Angle says.
            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                If m_iBlockPosition = 0 Then
                    nupAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                    If nupAngle.Enabled Then
                        ' Green marks the angle as the field the operator may change.
                        nupAngle.BackColor = AuthorizationColor
                    End If
                Else
                    nupAngle.Enabled = False
                End If
            Else
                nupAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                If nupAngle.Enabled Then
                    nupAngle.BackColor = AuthorizationColor
                End If
            End If
        End If
    End Sub

    Private Sub cSpeeds_GetFileSpeeds() Handles cSpeeds.GetFileSpeeds
        ' Relays the speeds sub-control's request outward unchanged.
        RaiseEvent GetFileSpeeds()
    End Sub
#End Region


    'Gestion sens de marquage
    Private Sub mnuSimple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSimple.Click
        ' Menu choices always report the compact form of the direction, while LoadData accepts
        ' both forms.
        pbMarkingDirection.Image = mnuSimple.Image
        cmbMarkingDirection.Image = mnuSimple.Image
        RaiseEvent ValueChanged("DATAMATRIXDIRECTION", CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.Compact), m_iBlockPosition)
    End Sub

    Private Sub mnuDouble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDouble.Click
        pbMarkingDirection.Image = mnuDouble.Image
        cmbMarkingDirection.Image = mnuDouble.Image
        RaiseEvent ValueChanged("DATAMATRIXDIRECTION", CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.Compact), m_iBlockPosition)

    End Sub

    Private Sub mnuSnail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSnail.Click
        pbMarkingDirection.Image = mnuSnail.Image
        cmbMarkingDirection.Image = mnuSnail.Image
        RaiseEvent ValueChanged("DATAMATRIXDIRECTION", CommonStructure.DatamatrixDirection.ESCARGOT(CommonStructure.RENRENIAWritingMode.Compact), m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Same select-all behaviour for both numeric fields on click and on focus.
    ''' </summary>
    Private Sub nupAngle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupAngle.Click, nupAngle.Enter, nupCellSize.Click, nupCellSize.Enter
        sender.select(0, sender.text.length)
    End Sub

    Private Sub cmbQRShape_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQRShape.SelectedIndexChanged
        RaiseEvent ValueChanged("QRSHAPE", cmbQRShape.SelectedIndex, m_iBlockPosition)
    End Sub

    Private Sub chkCompression_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompression.CheckedChanged
        RaiseEvent ValueChanged("QRCOMPRESSION", IIf(chkCompression.Checked, "1", "0"), m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Caps the row's CELLSIZE at the current maximum. The handler stays attached, so a changed
    ''' value is reported as a CELLSIZE edit.
    ''' </summary>
    Public Sub UpdateCellSize(ByVal RowOfData As DataRow)
        If RowOfData("CELLSIZE") > nupCellSize.Maximum Then
            nupCellSize.Value = nupCellSize.Maximum
        Else
            nupCellSize.Value = RowOfData("CELLSIZE")
        End If
    End Sub

    ''' <summary>
    ''' Opens the composed-text dialog for one property. Cancel changes nothing. On OK, the ByRef
    ''' DataCol replaces the caller's collection, the preview is refreshed, and the items are
    ''' joined, each followed by Chr(12), then reported through PropertyValueChanged. For example,
    ''' items "a" and "b" give "a", Chr(12), "b", Chr(12).
    ''' </summary>
    Private Sub EditAngleWithCCUVariable(ByRef nud As Windows.Forms.NumericUpDown, ByRef PreviewCCUCodes As ucComposedText, ByRef DataCol As Collection, ByVal PropertyToChange As String)
        Dim strBlocText As String
        Dim frmComposedText As frmComposedTextBlock

        ' At position 0 with label X, the title reads the translated "Block" followed by " #1 - X
        ' - ANGLECOMPOSED".
        strBlocText = Globalizer.GetString("Block") & " #" & (m_iBlockPosition + 1).ToString & " - " & m_RowOfData("LABEL") & " - " & PropertyToChange
        frmComposedText = New frmComposedTextBlock(strBlocText, m_UC, DataCol, Nothing, m_ApplicationParameters.RightToLeftWritingLanguage)
        frmComposedText.HideElementsButton()
        If frmComposedText.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim CCUCode As String = ""
            Dim i As Integer
            DataCol = frmComposedText.GetDataCollection
            PreviewCCUCodes.SetCompo = frmComposedText.GetDataCollection
            PreviewCCUCodes.BringToFront()
            PreviewCCUCodes.Visible = True
            ' Collection indexes run from 1 to Count.
            For i = 1 To DataCol.Count
                CCUCode &= DataCol(i) & Chr(12)
            Next
            PropertyValueChanged(PropertyToChange, CCUCode)
        End If
        frmComposedText.Dispose()
    End Sub

    Private Sub UcComposedAngle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcComposedAngle.DoubleClick, nupAngle.DoubleClick
        ' On the numeric field, only double-clicks left of its rightmost 16 pixels open the
        ' editor; while the preview is visible, any double-click does.
        If UcComposedAngle.Visible OrElse _
            (CType(e, Windows.Forms.MouseEventArgs).Location.X <= nupAngle.Width - 16) Then
            EditAngleWithCCUVariable(nupAngle, UcComposedAngle, AngleDataCollection, "ANGLECOMPOSED")
            If AngleDataCollection.Count > 0 Then
                ' XVARIABLENUMBER is the second line-feed-separated field of the first item; an
                ' empty collection hides the preview instead.
                m_RowOfData("XVARIABLENUMBER") = AngleDataCollection(1).split(vbLf)(1)
            Else
                UcComposedAngle.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the dialog helper report a value with this block's position, like the other handlers.
    ''' </summary>
    Protected Sub PropertyValueChanged(ByVal strProperty As String, ByVal strValue As String)
        ' Déclenche un evenement ValueChanged 
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

End Class
