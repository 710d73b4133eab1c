' Shows and edits one radial block, held in a DataRow, as a Windows Forms control built on
' GenBlock. The constructor stores the parent Uc, its machine, the access parameters, the row and
' the block count, and Load then calls LoadData. LoadData fills the controls from the row with
' their change handlers detached, takes numeric ranges from the machine, and picks plain or
' composed display for the text, X and Y. Edits go back through PropertyValueChanged, the CCU
' editors or direct row writes, and ManageAccess sets which fields the operator may change.
Imports UCTranslation
Imports CommonStructure
Public Class CRadialBlock
    Inherits GenBlock

    ''' <summary>
    ''' The parent control and parameters go to the base constructor and are also kept in this
    ''' class's fields; dtFileCounters stays Nothing unless the caller passes a table.
    ''' </summary>
    Public Sub New(ByVal oUC As Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        'Cet appel est requis par le concepteur.
        InitializeComponent()
        m_UC = oUC 'affectation du contrôle parent
        m_Machine = m_UC.m_Machine 'affectation de la machine associée au bloc
        m_ApplicationParameters = ApplicationParam 'affectation des droits d'accès
        m_row = myrow 'affectation de la ligne associée au bloc
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks 'affectaion du nombre total de bloc
        ' BLOCKPOSITION is zero-based, and LoadData adds one for display, so position 0 of 5
        ' blocks reads "1/5".
        m_iBlockPosition = m_row.Item("BLOCKPOSITION")
        m_bDisposing = False
        Font = New Font("Arial", 8.0) 'affectation de la police d'écriture
        m_dtFileCounters = dtFileCounters
    End Sub

    'MODIF VI 3.1.22
    Private Sub CRadialBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The row is read only when the control loads, not in the constructor, so everything the
        ' constructor stores must already be set by then.
        LoadData()
    End Sub

    'MODIF VI 3.1.22
    Public Overrides Sub LoadData()

        'on empêche l'appel de la méthode de sauvegarde
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        ' Without detaching, setting Checked and Text from the row would fire the save handlers
        ' and write the loaded values back as edits.
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        'affectation de l'activation du bloc
        chkActive.Checked = (m_row.Item("STATE") = "ON")

        'affectation de la couleur de fond du groupbox
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)

        'affectation de la position du bloc
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) + "/" + m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row.Item("LABEL")

        'affectation de la visibilité du panel pause
        pbPause.Visible = (m_row.Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        'rétablissement de l'appel de la méthode de sauvegarde
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' LoadBlockType runs after the handlers are restored.
        LoadBlockType()

        'Affectation du texte
        DataCollection = m_UC.BlockTextToDataCollection(m_row.Item("TEXT"))

        'MODIF VI 3.1.22
        'Gestion de llaffichage du texte en cas d'affichage simple ou avec code CCU
        If m_ApplicationParameters.NewBlockTextInput = False Then 'cas où le mode d'affichage simple est activé'
            ' In simple mode the composed control is still filled and placed over txtText, so
            ' either one can be shown in the same spot.
            ucComposedRadialText.SetCompo = DataCollection
            ucComposedRadialText.Left = txtText.Left
            ucComposedRadialText.Height = txtText.Height
            ' With no CCU codes the text becomes the second line-feed part of each item joined
            ' together, so an item "FreeText" + LF + "ABC" adds "ABC". The collection is indexed
            ' from 1.
            If NoCCUCodes(DataCollection) Then
                txtText.Visible = True
                ' Detached while rebuilding, because clearing and appending would otherwise
                ' rewrite DataCollection on every step.
                RemoveHandler txtText.TextChanged, AddressOf txtText_TextChanged
                txtText.Text = ""
                For iCpt = 1 To DataCollection.Count
                    txtText.Text += DataCollection.Item(iCpt).ToString.Split(Chr(10))(1)
                Next
                AddHandler txtText.TextChanged, AddressOf txtText_TextChanged
            Else
                txtText.Visible = False
            End If
            ' Exactly one of the two text views is visible.
            ucComposedRadialText.Visible = Not txtText.Visible
        Else
            ' The new input mode always uses the composed view, whatever the text holds.
            txtText.Visible = False 'si oui on cache la textebox d'affichage simple
            ucComposedRadialText.SetCompo = DataCollection
            ucComposedRadialText.Visible = True
        End If

        'définition des unités ainsi que des valeurs min et max
        nupX.Tag = "X"
        ' Ranges are set before any Value is assigned; a NumericUpDown throws when Value falls
        ' outside Minimum..Maximum. Each Tag holds a row column name, as "RADIUS" for nupDiameter
        ' matches the column read below.
        nupX.DecimalPlaces = m_Machine.XCircularCharacteristics.iDecimalPlaces
        nupX.Minimum = m_Machine.XCircularCharacteristics.decMinimum
        nupX.Maximum = m_Machine.XCircularCharacteristics.decMaximum
        nupX.Increment = m_Machine.XCircularCharacteristics.decIncrement
        nupY.Tag = "Y"
        nupY.DecimalPlaces = m_Machine.YCircularCharacteristics.iDecimalPlaces
        nupY.Minimum = m_Machine.YCircularCharacteristics.decMinimum
        nupY.Maximum = m_Machine.YCircularCharacteristics.decMaximum
        nupY.Increment = m_Machine.YCircularCharacteristics.decIncrement
        nupHeight.Tag = "HEIGHT"
        nupHeight.DecimalPlaces = m_Machine.HeightCharacteristics.iDecimalPlaces
        nupHeight.Minimum = m_Machine.HeightCharacteristics.decMinimum
        nupHeight.Maximum = m_Machine.HeightCharacteristics.decMaximum
        nupHeight.Increment = m_Machine.HeightCharacteristics.decIncrement
        nupDiameter.Tag = "RADIUS"
        nupDiameter.DecimalPlaces = m_Machine.DiameterCharacteristics.iDecimalPlaces
        nupDiameter.Minimum = m_Machine.DiameterCharacteristics.decMinimum
        nupDiameter.Maximum = m_Machine.DiameterCharacteristics.decMaximum
        nupDiameter.Increment = m_Machine.DiameterCharacteristics.decIncrement

        'récupération de la valeur numérique de chaque champs
        If m_row.Item("XINTERPRETED") = "NO" Then
            UcComposedX.Visible = False
            GetValue(nupX)
        Else
            XDataCollection = m_UC.BlockTextToDataCollection(m_row.Item("XCOMPOSED"))
            UcComposedX.SetCompo = XDataCollection
            UcComposedX.BringToFront()
            UcComposedX.Visible = True
        End If

        If m_row.Item("YINTERPRETED") = "NO" Then
            UcComposedY.Visible = False
            GetValue(nupY)
        Else
            YDataCollection = m_UC.BlockTextToDataCollection(m_row.Item("YCOMPOSED"))
            UcComposedY.SetCompo = YDataCollection
            UcComposedY.BringToFront()
            UcComposedY.Visible = True
        End If
        ' Height and radius are always numeric; a row value outside the machine range throws here.
        nupHeight.Value = Convert.ToDecimal(m_row.Item("HEIGHT"))
        nupDiameter.Value = Convert.ToDecimal(m_row.Item("RADIUS"))

        ' ValueChanged is attached only after every value is loaded, so loading reports no
        ' changes.
        AddHandler nupX.ValueChanged, AddressOf nupValueChanged
        AddHandler nupY.ValueChanged, AddressOf nupValueChanged
        AddHandler nupHeight.ValueChanged, AddressOf nupValueChanged
        AddHandler nupDiameter.ValueChanged, AddressOf nupValueChanged

        'Vérolage de la largeur
        Me.Width = nupDiameter.Left + nupDiameter.Width + 4

        ' SmallHeight is taken after the width is adjusted.
        SmallHeight = Me.Height

        'établissement des tooltips sur chaque contrôle
        Dim ctl As Control
        ' Only direct child controls get tooltips, and each AccessibleName serves as the key for
        ' the translated string.
        For Each ctl In Me.Controls
            If ctl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
            End If
            ' ComboBoxWithImage is matched by full type name and receives the same translated
            ' string through its Tips property.
            If ctl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(ctl, ComboBoxWithImage).Tips = Globalizer.GetString(ctl.AccessibleName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A click on an unselected block first selects it through GenBlock_Click, then puts focus back
    ''' in the text box.
    ''' </summary>
    Private Sub txtText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.Click
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
        txtText.Focus()
    End Sub

    ''' <summary>
    ''' Double-clicking either text view opens the same CCU editor on DataCollection for the TEXT
    ''' column.
    ''' </summary>
    Private Sub txtText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.DoubleClick, ucComposedRadialText.DoubleClick
        EditTextWithCCUCodes(txtText, ucComposedRadialText, DataCollection, "TEXT")
    End Sub

    ''' <summary>
    ''' MouseDown repeats the selection so it also happens on the press itself.
    ''' </summary>
    Private Sub txtText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtText.MouseDown
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
        txtText.Focus()
    End Sub

    'MODIF VI 3.1.22
    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ' The flag keeps edits made by the CCU editor from being taken as typed text. Typing "AB"
        ' stores "FreeText" + LF + "AB" followed by Chr(12).
        If Not bTextWithCCUCodesEdition Then
            ' All items are replaced, so free text is always stored as a single item.
            DataCollection.Clear()
            DataCollection.Add("FreeText" & Chr(10) & txtText.Text)
            PropertyValueChanged("TEXT", "FreeText" & Chr(10) & txtText.Text & Chr(12))
        End If
    End Sub

    'MODIF VI 3.1.22
    Private Sub ucPreviewCCUCodes_GotFocus(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ucComposedRadialText.Click
        ' Despite its name, this handles the composed text control's Click.
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' ucComposedRadialText.Click is also handled above, so the selection check runs twice for it.
    ''' sender.Focus is late-bound, so sender must expose Focus.
    ''' </summary>
    Private Sub nupX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupX.Click, nupY.Click, nupHeight.Click, nupDiameter.Click, ucComposedRadialText.Click, UcComposedX.Click, UcComposedY.Click
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
        sender.Focus()
        nupEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Entering a field by keyboard runs the same nupEnter step as a click.
    ''' </summary>
    Private Sub nup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupX.Enter, nupY.Enter, nupHeight.Enter, nupDiameter.Enter

        nupEnter(sender, e)
    End Sub

    'MODIF VI 3.1.22
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        ' Active state, label and block type are always locked here; only the value fields depend
        ' on operator access.
        chkActive.Enabled = False
        txtLabel.Enabled = False
        cmbBlockType.Enabled = False

        'affectation de l'enabled en fonction du paramétrage
        If ApplicationParam.OperatorAccess.ApplyOnFirstBlockOnly Then
            txtText.Enabled = m_ApplicationParameters.OperatorAccess.Text AndAlso (m_row.Item("BLOCKPOSITION") = 0)
            ucComposedRadialText.Enabled = m_ApplicationParameters.OperatorAccess.Text AndAlso (m_row.Item("BLOCKPOSITION") = 0)
            nupX.Enabled = m_ApplicationParameters.OperatorAccess.X AndAlso (m_row.Item("BLOCKPOSITION") = 0)
            nupY.Enabled = m_ApplicationParameters.OperatorAccess.Y AndAlso (m_row.Item("BLOCKPOSITION") = 0)
            nupHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height AndAlso (m_row.Item("BLOCKPOSITION") = 0)
            nupDiameter.Enabled = m_ApplicationParameters.OperatorAccess.Radius AndAlso (m_row.Item("BLOCKPOSITION") = 0)
        Else
            txtText.Enabled = m_ApplicationParameters.OperatorAccess.Text
            ucComposedRadialText.Enabled = m_ApplicationParameters.OperatorAccess.Text
            nupX.Enabled = m_ApplicationParameters.OperatorAccess.X
            nupY.Enabled = m_ApplicationParameters.OperatorAccess.Y
            nupHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height
            nupDiameter.Enabled = ApplicationParam.OperatorAccess.Radius
        End If

        'affectation de la couleur de fond des contrôles ne comportant plus le fond de couleur gris correspondant aux inactifs. 
        If txtText.Enabled Then txtText.BackColor = clrAccessibleByOperator
        ' Only enabled controls are recoloured; disabled ones keep their current colour.
        If ucComposedRadialText.Enabled Then ucComposedRadialText.BackColor = clrAccessibleByOperator
        If nupX.Enabled Then nupX.BackColor = clrAccessibleByOperator
        If nupY.Enabled Then nupY.BackColor = clrAccessibleByOperator
        If nupHeight.Enabled Then nupHeight.BackColor = clrAccessibleByOperator
        If nupDiameter.Enabled Then nupDiameter.BackColor = clrAccessibleByOperator
    End Sub
    ''' <summary>
    ''' The text width runs up to pctX with a 5-pixel gap, and the composed view matches it so
    ''' either one fits the same space.
    ''' </summary>
    Private Sub CRadialBlock_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        txtText.Width = pctX.Left - txtText.Left - 5
        ucComposedRadialText.Width = txtText.Width
    End Sub

    Private Sub UcComposedX_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcComposedX.DoubleClick, nupX.DoubleClick
        ' While the plain number shows, double-clicks in its right 16 pixels are ignored, which is
        ' where the up/down buttons sit. The cast assumes the event carries mouse data.
        If UcComposedX.Visible = False Then
            Dim clickPoint As Point = CType(e, MouseEventArgs).Location
            If clickPoint.X > nupX.Width - 16 Then
                Exit Sub
            End If
        End If
        ' After editing, a non-empty collection stores the second line-feed part of its first item
        ' in XVARIABLENUMBER; an empty one hides the composed view so nupX shows again.
        EditXYZAngleWithCCUVariable(nupX, UcComposedX, XDataCollection, "XCOMPOSED")
        'modif VI 3.0.15 affectation de la variable de contrôle
        If XDataCollection.Count > 0 Then
            m_row.Item("XVARIABLENUMBER") = XDataCollection.Item(1).split(vbLf)(1)
        Else
            UcComposedX.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same flow as X, storing into YVARIABLENUMBER or hiding UcComposedY.
    ''' </summary>
    Private Sub UcComposedY_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcComposedY.DoubleClick, nupY.DoubleClick
        If UcComposedY.Visible = False Then
            Dim clickPoint As Point = CType(e, MouseEventArgs).Location
            If clickPoint.X > nupY.Width - 16 Then
                Exit Sub
            End If
        End If
        EditXYZAngleWithCCUVariable(nupY, UcComposedY, YDataCollection, "YCOMPOSED")
        'modif VI 3.0.15 affectation de la variable de contrôle
        If YDataCollection.Count > 0 Then
            m_row.Item("YVARIABLENUMBER") = YDataCollection.Item(1).split(vbLf)(1)
        Else
            UcComposedY.Visible = False
        End If
    End Sub

End Class
