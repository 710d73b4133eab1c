' Lets the user edit one "Set Output" program block: four outputs, each set to X, 0, 1 or INVX.
' The block's IOOUT field holds three comma-separated bit masks (driven, high, invert), with bit n
' standing for output n. LoadData runs when the control loads: it fills the header controls,
' decodes the masks into the four combos through AnalyzeData, and only then hooks the combos.
' After that, any combo change makes OutputValueChanged re-encode all four combos into a new IOOUT
' string.
Option Explicit On
Imports UCTranslation
Imports CommonStructure
Public Class CSetOutputBlock
    ''' <summary>
    ''' Choices shared by all four combos. By index, each choice adds these mask bits: X adds none,
    ''' "0" adds driven only, "1" adds driven and high, and "INVX" adds driven and invert.
    ''' </summary>
    Dim strPossibleValue(3) As String

    Public Sub New(ByVal oUC As Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        Call MyBase.New(oUC, ApplicationParam)
        InitializeComponent()

        m_UC = oUC
        m_Machine = m_UC.m_Machine

        m_ApplicationParameters = ApplicationParam

        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' The stored position is zero-based; LoadData adds one for display.
        m_iBlockPosition = CInt(m_row.Item("BLOCKPOSITION"))

        m_bDisposing = False
        Me.Font = New Font("Arial", 8)

        m_dtFileCounters = dtFileCounters
    End Sub

    Public Overrides Sub LoadData()
        ' The handlers are detached while the stored values are written into the controls, so
        ' loading does not fire the change handlers, and reattached afterwards.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = (m_row.Item("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked = True, clrBlockActivated, clrBlockDeactivated)
        ' Shows a 1-based position over the total, e.g. stored position 2 of 10 blocks displays
        ' "3/10".
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row.Item("LABEL")

        pbPause.Visible = (m_row.Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()
        SetFunctionsListVisible = True


        SetFunctionName = "Set Output"

        strPossibleValue(0) = "X"
        strPossibleValue(1) = "0"
        strPossibleValue(2) = "1"
        strPossibleValue(3) = "INVX"

        CMidalinCmbIO0.ImageList = m_UC.m_Machine.Images.imglstIO
        CMidalinCmbIO1.ImageList = m_UC.m_Machine.Images.imglstIO
        CMidalinCmbIO2.ImageList = m_UC.m_Machine.Images.imglstIO
        CMidalinCmbIO3.ImageList = m_UC.m_Machine.Images.imglstIO

        CMidalinCmbIO0.Strings = strPossibleValue
        CMidalinCmbIO1.Strings = strPossibleValue
        CMidalinCmbIO2.Strings = strPossibleValue
        CMidalinCmbIO3.Strings = strPossibleValue

        ' Every output starts as "0"; the three mask passes below then overwrite it where their
        ' bits apply.
        CMidalinCmbIO0.CurrentType = strPossibleValue(1)
        CMidalinCmbIO1.CurrentType = strPossibleValue(1)
        CMidalinCmbIO2.CurrentType = strPossibleValue(1)
        CMidalinCmbIO3.CurrentType = strPossibleValue(1)


        ' IOOUT must hold at least three numeric fields. Fewer fields throw an index error, and
        ' non-numeric text makes Convert.ToSingle throw.
        Dim arrsngValue() As String = Convert.ToString(m_row.Item("IOOUT")).Split(CChar(","))
        Dim strBinData As String
        Dim i As Integer

        ' In the driven mask, a clear bit means the output is X.
        strBinData = AnalyzeData(Convert.ToSingle(arrsngValue(0)))
        For i = 0 To 3
            If (strBinData.Substring(i, 1) = "0") Then
                Select Case (i)
                    Case 0
                        CMidalinCmbIO0.CurrentType = strPossibleValue(0)
                    Case 1
                        CMidalinCmbIO1.CurrentType = strPossibleValue(0)
                    Case 2
                        CMidalinCmbIO2.CurrentType = strPossibleValue(0)
                    Case 3
                        CMidalinCmbIO3.CurrentType = strPossibleValue(0)
                End Select
            End If
        Next

        ' A set high bit gives "1". Because this pass runs after the driven pass, it wins over X
        ' for the same output.
        strBinData = AnalyzeData(Convert.ToSingle(arrsngValue(1)))
        For i = 0 To 3
            If (strBinData.Substring(i, 1) = "1") Then
                Select Case (i)
                    Case 0
                        CMidalinCmbIO0.CurrentType = strPossibleValue(2)
                    Case 1
                        CMidalinCmbIO1.CurrentType = strPossibleValue(2)
                    Case 2
                        CMidalinCmbIO2.CurrentType = strPossibleValue(2)
                    Case 3
                        CMidalinCmbIO3.CurrentType = strPossibleValue(2)
                End Select
            End If
        Next

        ' A set invert bit gives "INVX". This pass runs last, so it overrides both earlier passes.
        strBinData = AnalyzeData(Convert.ToSingle(arrsngValue(2)))
        For i = 0 To 3
            If (strBinData.Substring(i, 1) = "1") Then
                Select Case (i)
                    Case 0
                        CMidalinCmbIO0.CurrentType = strPossibleValue(3)
                    Case 1
                        CMidalinCmbIO1.CurrentType = strPossibleValue(3)
                    Case 2
                        CMidalinCmbIO2.CurrentType = strPossibleValue(3)
                    Case 3
                        CMidalinCmbIO3.CurrentType = strPossibleValue(3)
                End Select
            End If
        Next

        ' The combos are hooked only after their initial values are set, so loading does not write
        ' IOOUT back.
        AddHandler CMidalinCmbIO0.TypeSelected, AddressOf OutputValueChanged
        AddHandler CMidalinCmbIO1.TypeSelected, AddressOf OutputValueChanged
        AddHandler CMidalinCmbIO2.TypeSelected, AddressOf OutputValueChanged
        AddHandler CMidalinCmbIO3.TypeSelected, AddressOf OutputValueChanged

        SmallHeight = Me.Height

        ' The block is marked unavailable only when a machine is connected, bUC8 is False and the
        ' IO option is absent.
        If (m_UC.m_Machine.Connected = True) Then
            If m_UC.m_Machine.bUC8 = False AndAlso _
                Not m_UC.m_Machine.AvailableOptions.IO Then

                SetBlockNotAvalaible()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the bit string least significant bit first and pads it on the right with "0" to at
    ''' least four characters. For example, 5 gives "1" (bit 0), "0" (bit 1) and "1" (bit 2), then
    ''' stops because 8 &gt; 5, so the result is "1010". A value of 0 gives "0000". Values of 16 or
    ''' more give longer strings, but callers read only the first four characters.
    ''' </summary>
    Private Function AnalyzeData(ByVal sngValue As Single) As String
        Dim strReturnedValue As String = ""
        Dim i As Integer

        Do
            ' CLng rounds the Single to an integer before the bitwise And tests bit i.
            If (CLng(sngValue) And CLng(2 ^ i)) <> 0 Then
                strReturnedValue &= "1"
            Else
                strReturnedValue &= "0"
            End If
            i += 1
        Loop While (2 ^ i) <= sngValue

        Return String.Format("{0,-4}", strReturnedValue).Replace(" ", "0")

    End Function

    Private Sub CSetOutputBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' Rebuilds all three masks from the current state of all four combos, so which combo fired
    ''' makes no difference. For example, IO0="1" and IO2="INVX" give driven 1+4=5, high 1, invert
    ''' 4, which is "5,1,4". LoadData decodes that back to 1, X, INVX, X.
    ''' </summary>
    Private Sub OutputValueChanged(ByVal strType As String)
        Dim strNewValue As String
        Dim sngDrivenMask As Single = 0
        Dim sngHighMask As Single = 0
        Dim sngInvertMask As Single = 0

        Select Case CMidalinCmbIO0.CurrentType
            Case strPossibleValue(0)
                'Do Nothing 
            Case strPossibleValue(1)
                sngDrivenMask += 1
            Case strPossibleValue(2)
                sngDrivenMask += 1
                sngHighMask += 1
            Case strPossibleValue(3)
                sngDrivenMask += 1
                sngInvertMask += 1
        End Select

        Select Case CMidalinCmbIO1.CurrentType
            Case strPossibleValue(0)
                'Do Nothing 
            Case strPossibleValue(1)
                sngDrivenMask += 2
            Case strPossibleValue(2)
                sngDrivenMask += 2
                sngHighMask += 2
            Case strPossibleValue(3)
                sngDrivenMask += 2
                sngInvertMask += 2
        End Select

        Select Case CMidalinCmbIO2.CurrentType
            Case strPossibleValue(0)
                'Do Nothing 
            Case strPossibleValue(1)
                sngDrivenMask += 4
            Case strPossibleValue(2)
                sngDrivenMask += 4
                sngHighMask += 4
            Case strPossibleValue(3)
                sngDrivenMask += 4
                sngInvertMask += 4
        End Select
        Select Case CMidalinCmbIO3.CurrentType
            Case strPossibleValue(0)
                'Do Nothing 
            Case strPossibleValue(1)
                sngDrivenMask += 8
            Case strPossibleValue(2)
                sngDrivenMask += 8
                sngHighMask += 8
            Case strPossibleValue(3)
                sngDrivenMask += 8
                sngInvertMask += 8
        End Select

        ' The field order must match the order in which LoadData reads arrsngValue(0..2).
        strNewValue = Convert.ToString(sngDrivenMask) & "," & Convert.ToString(sngHighMask) & "," & Convert.ToString(sngInvertMask)
        PropertyValueChanged("IOOUT", strNewValue)
    End Sub

    ''' <summary>
    ''' Focusing a combo on a block that is not selected first selects the block through
    ''' GenBlock_Click, then puts focus back on the combo.
    ''' </summary>
    Private Sub CMidalinCmbIO0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMidalinCmbIO0.GotFocus
        If Selected = False Then
            GenBlock_Click(sender, e)
            CMidalinCmbIO0.Focus()
        End If
    End Sub

    Private Sub CMidalinCmbIO1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMidalinCmbIO1.GotFocus
        If Selected = False Then
            GenBlock_Click(sender, e)
            CMidalinCmbIO1.Focus()
        End If
    End Sub

    Private Sub CMidalinCmbIO2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMidalinCmbIO2.GotFocus
        If Selected = False Then
            GenBlock_Click(sender, e)
            CMidalinCmbIO2.Focus()
        End If
    End Sub

    Private Sub CMidalinCmbIO3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMidalinCmbIO3.GotFocus
        If Selected = False Then
            GenBlock_Click(sender, e)
            CMidalinCmbIO3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Every child control is enabled only in admin mode. The check reads the parameters stored at
    ''' construction rather than the argument.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim i As Integer
        For i = 0 To Me.Controls.Count - 1
            Me.Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub

End Class
