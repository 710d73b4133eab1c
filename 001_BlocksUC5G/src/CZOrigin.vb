' A Windows Forms control for editing the origin-return settings that apply before and after a
' run: on or off, type, an accurate or fast option for each, and a batch count. Each user edit
' raises ValueChanged with a column key and a string code, and LoadData fills the controls from a
' DataRow read by those same keys. Because LoadData sets control values, any value it actually
' changes also fires the matching handler, so listeners receive ValueChanged events during a load.
Imports NorteDor
Imports TorroZa
Imports CommonStructure
Imports UCTranslation

Public Class CZOrigin
    ''' <summary>
    ''' strProperty is always one of the DataRow column names that LoadData reads, so a listener can
    ''' write strValue straight back into the row.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String)

    ''' <summary>
    ''' Scratch field shared by several handlers; it is overwritten on each change before it is
    ''' raised and holds no lasting state.
    ''' </summary>
    Dim strTempo As String
    Dim Globalizer As New NorteDor.CGlobalize
    Dim m_uc As Uc
    ''' <summary>
    ''' The Uc passed in is stored here and read later by the Load handler, so it must be non-null
    ''' before the control is shown.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_uc = oUC

        ' Tooltip texts are looked up by key from the Globalizer; the accurate and fast boxes for
        ' both phases share the same two keys.
        ZOriginToolTip.SetToolTip(Me.nupBatch, Globalizer.GetString("CyclesBeforeOriginReturn"))
        ZOriginToolTip.SetToolTip(Me.chkBeforeOrigin, Globalizer.GetString("OriginReturnAtBeginning"))
        ZOriginToolTip.SetToolTip(Me.chkAfterOrigin, Globalizer.GetString("OriginReturnAtEnd"))
        ZOriginToolTip.SetToolTip(Me.chkBeforeOriginAccurate, Globalizer.GetString("AccurateMode"))
        ZOriginToolTip.SetToolTip(Me.chkBeforeOriginFast, Globalizer.GetString("QuickMode"))
        ZOriginToolTip.SetToolTip(Me.chkAfterOriginAccurate, Globalizer.GetString("AccurateMode"))
        ZOriginToolTip.SetToolTip(Me.chkAfterOriginFast, Globalizer.GetString("QuickMode"))
    End Sub

#Region "Attribut"
    Private m_SoftwareName As String
#End Region

#Region "Properties"
    ''' <summary>
    ''' DefaultValue only tells the designer and serializer what the default is; m_SoftwareName
    ''' still starts as Nothing until it is set.
    ''' </summary>
    <System.ComponentModel.Category("Version"), System.ComponentModel.DefaultValue(GetType(String), "PW05"), System.ComponentModel.Description("")> _
    Public Property SoftwareName() As String
        Get
            Return m_SoftwareName
        End Get
        Set(ByVal Value As String)
            m_SoftwareName = Value
        End Set
    End Property
#End Region

    Private Sub CZOrigin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the bUC8 flag is set, both type combos and both option groups are hidden, leaving
        ' only the on/off boxes and the batch count visible.
        If m_uc.m_Machine.bUC8 Then
            cmbBeforeOriginType.Visible = False
            gbBeforeOriginOption.Visible = False
            cmbAfterOriginType.Visible = False
            gbAfterOriginOption.Visible = False
        End If
    End Sub

    Private Sub chkBeforeOrigin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBeforeOrigin.CheckedChanged
        If chkBeforeOrigin.Checked Then
            ' The same ZParam codes are what LoadData compares the BEFOREZORIGIN column against,
            ' so saving and loading stay symmetric.
            strTempo = ZParam.OriginActive(RENRENIAWritingMode.Compact)
        Else
            strTempo = ZParam.OriginDisabled(RENRENIAWritingMode.Compact)
        End If
        RaiseEvent ValueChanged("BEFOREZORIGIN", strTempo)
    End Sub

    Private Sub cmbBeforeOriginType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBeforeOriginType.SelectedIndexChanged
        ' Only the first character of the chosen item is sent, uppercased, for example "High"
        ' becomes "H". An empty Text would make Substring throw.
        strTempo = cmbBeforeOriginType.Text.Substring(0, 1).ToUpper
        RaiseEvent ValueChanged("BEFOREZORIGINTYPE", strTempo)
    End Sub

    Private Sub chkBeforeOriginAccurate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBeforeOriginAccurate.CheckedChanged
        ' Cas où l'utilisateur défini l'option avant le CheckBox of
        RemoveHandler chkBeforeOriginFast.CheckedChanged, AddressOf chkBeforeOriginFast_CheckedChanged
        ' The other box is unchecked while its handler is detached, so that one user click raises
        ' a single BEFOREZORIGINOPTION event instead of two. Example: Fast is checked and the user
        ' checks Accurate, so Fast is cleared silently and EvaluateBeforeOption returns "2".
        If chkBeforeOriginFast.Checked Then chkBeforeOriginFast.Checked = False
        AddHandler chkBeforeOriginFast.CheckedChanged, AddressOf chkBeforeOriginFast_CheckedChanged

        ' This also runs when the box is unchecked; in that case the evaluation falls through to
        ' "0" unless the other box is checked.
        RaiseEvent ValueChanged("BEFOREZORIGINOPTION", EvaluateBeforeOption)
    End Sub

    Private Sub chkBeforeOriginFast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBeforeOriginFast.CheckedChanged
        ' Cas où l'utilisateur défini l'option avant le CheckBox of
        RemoveHandler chkBeforeOriginAccurate.CheckedChanged, AddressOf chkBeforeOriginAccurate_CheckedChanged
        If chkBeforeOriginAccurate.Checked Then chkBeforeOriginAccurate.Checked = False
        AddHandler chkBeforeOriginAccurate.CheckedChanged, AddressOf chkBeforeOriginAccurate_CheckedChanged

        RaiseEvent ValueChanged("BEFOREZORIGINOPTION", EvaluateBeforeOption)
    End Sub

    Private Sub chkAfterOrigin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAfterOrigin.CheckedChanged
        If chkAfterOrigin.Checked Then
            strTempo = ZParam.OriginActive(RENRENIAWritingMode.Compact)
        Else
            strTempo = ZParam.OriginDisabled(RENRENIAWritingMode.Compact)
        End If
        RaiseEvent ValueChanged("AFTERZORIGIN", strTempo)
    End Sub

    Private Sub cmbAfterOriginType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAfterOriginType.SelectedIndexChanged
        ' Same first-letter code as the before combo.
        strTempo = cmbAfterOriginType.Text.Substring(0, 1).ToUpper
        RaiseEvent ValueChanged("AFTERZORIGINTYPE", strTempo)
    End Sub

    Private Sub chkAfterOriginAccurate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAfterOriginAccurate.CheckedChanged
        ' Cas où l'utilisateur défini l'option avant le CheckBox of
        RemoveHandler chkAfterOriginFast.CheckedChanged, AddressOf chkAfterOriginFast_CheckedChanged
        If chkAfterOriginFast.Checked Then chkAfterOriginFast.Checked = False
        AddHandler chkAfterOriginFast.CheckedChanged, AddressOf chkAfterOriginFast_CheckedChanged

        RaiseEvent ValueChanged("AFTERZORIGINOPTION", EvaluateAfterOption)
    End Sub

    Private Sub chkAfterOriginFast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAfterOriginFast.CheckedChanged
        ' Cas où l'utilisateur défini l'option avant le CheckBox of
        RemoveHandler chkAfterOriginAccurate.CheckedChanged, AddressOf chkAfterOriginAccurate_CheckedChanged
        ' Same silent mutual exclusion as the before pair, applied to the after boxes.
        If chkAfterOriginAccurate.Checked Then chkAfterOriginAccurate.Checked = False
        AddHandler chkAfterOriginAccurate.CheckedChanged, AddressOf chkAfterOriginAccurate_CheckedChanged

        RaiseEvent ValueChanged("AFTERZORIGINOPTION", EvaluateAfterOption)
    End Sub

    Private Sub nupBatch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupBatch.ValueChanged
        ' The decimal is sent as text, for example 5 becomes "5".
        RaiseEvent ValueChanged("BEFOREZORIGINBATCH", Me.nupBatch.Value.ToString)
    End Sub

    Public Sub LoadData(ByVal RowOfData As DataRow)
        ' Any stored value other than the active code, including an unexpected one, leaves the box
        ' unchecked.
        If RowOfData("BEFOREZORIGIN") = ZParam.OriginActive(RENRENIAWritingMode.Compact) Then
            chkBeforeOrigin.Checked = True
        Else
            chkBeforeOrigin.Checked = False
        End If
        ' Index 0 is used only for the OriginHigh code; every other value selects index 1.
        If RowOfData("BEFOREZORIGINTYPE") = ZParam.OriginHigh(RENRENIAWritingMode.Compact) Then
            cmbBeforeOriginType.SelectedIndex = 0
        Else
            cmbBeforeOriginType.SelectedIndex = 1
        End If
        ' A value outside "0", "1" and "2" matches no case, so both option boxes keep whatever
        ' state they already had.
        Select Case RowOfData("BEFOREZORIGINOPTION")
            Case "0"        ' aucune option
                chkBeforeOriginAccurate.Checked = False
                chkBeforeOriginFast.Checked = False
            Case "1"        ' Fast
                chkBeforeOriginAccurate.Checked = False
                chkBeforeOriginFast.Checked = True
            Case "2"        ' Accurate
                chkBeforeOriginAccurate.Checked = True
                chkBeforeOriginFast.Checked = False
        End Select
        ' NumericUpDown throws if the converted value lies outside its Minimum and Maximum.
        nupBatch.Value = Convert.ToDecimal(RowOfData("BEFOREZORIGINBATCH"))

        ' Unlike the before flag, this one is compared with the literal "A" rather than a ZParam
        ' code.
        If RowOfData("AFTERZORIGIN") = "A" Then
            chkAfterOrigin.Checked = True
        Else
            chkAfterOrigin.Checked = False
        End If

        If RowOfData("AFTERZORIGINTYPE") = ZParam.OriginHigh(RENRENIAWritingMode.Compact) Then
            cmbAfterOriginType.SelectedIndex = 0
        Else
            cmbAfterOriginType.SelectedIndex = 1
        End If

        Select Case RowOfData("AFTERZORIGINOPTION")
            Case "0" 'aucune option
                chkAfterOriginAccurate.Checked = False
                chkAfterOriginFast.Checked = False
            Case "1" 'Fast
                chkAfterOriginAccurate.Checked = False
                chkAfterOriginFast.Checked = True
            Case "2" 'Accurate
                chkAfterOriginAccurate.Checked = True
                chkAfterOriginFast.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' Fast is tested first, so if both boxes were ever checked together the result would be "1".
    ''' The codes match the cases that LoadData decodes.
    ''' </summary>
    Private Function EvaluateBeforeOption() As String
        If chkBeforeOriginFast.Checked Then Return "1"                  ' Vitesse rapide
        If chkBeforeOriginAccurate.Checked Then Return "2"              ' Vitesse Précision
        Return "0"
    End Function

    Private Function EvaluateAfterOption() As String
        If chkAfterOriginFast.Checked Then Return "1"                  ' Vitesse rapide
        If chkAfterOriginAccurate.Checked Then Return "2"              ' Vitesse Précision
        Return "0"
    End Function

End Class
