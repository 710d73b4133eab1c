' Shows the progress of a run of markings driven by a UCTranslation.Uc object, counting finished
' markings against a total and optionally showing a stopwatch. The constructor subscribes to the
' unit's events, and those handlers turn the Go, Stop and Close buttons on and off as the unit
' moves between ready, marking, paused, stopped and complete. Go starts a marking, and Stop leaves
' error mode and closes the form. Enter and Escape map to Go and Stop. A timer can press Go by
' itself whenever it becomes enabled.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports CommonStructure


Public Class frmMarkingProgress

    Private m_Uc As UCTranslation.Uc
    Private iTotalMarkings As Integer
    Private iActualMarking As Integer
    Private Globalizer As New NorteDor.CGlobalize
    Private ChronoTick As Integer

	Private m_ApplicationParameters As ApplicationParameters

    Public Sub New(ByVal oUc As UCTranslation.Uc, ByVal TotalMarkings As Integer, _
        ByVal oApplicationParameters As CommonStructure.ApplicationParameters, Optional ByVal bProduction As Boolean = False)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		m_Uc = oUc
		m_ApplicationParameters = oApplicationParameters
		iTotalMarkings = TotalMarkings

        ' AndAlso binds tighter than OrElse, so auto-launch is on when AutomaticallyLaunchMarking
        ' is set, or when bProduction, the production auto-launch flag and a spec name different
        ' from the one tested here are all true.
        tmrGoSimulation.Enabled = (m_ApplicationParameters.AutomaticallyLaunchMarking OrElse bProduction AndAlso m_ApplicationParameters.ProductionMode.bAutomaticallyLaunchOpenedMarkingFile AndAlso m_ApplicationParameters.SpecName <> "WELVEDEX YT605661")
		SetInterfaceLanguage()


        AddHandler m_Uc.CUReadyToMark, AddressOf Me.EventRaisedCUReadyToMark
        AddHandler m_Uc.CUMarking, AddressOf Me.EventRaisedCUMarking
        AddHandler m_Uc.MarkingComplete, AddressOf Me.EventRaisedMarkingComplete
        AddHandler m_Uc.MarkingStopped, AddressOf Me.EventRaisedMarkingStopped
        AddHandler m_Uc.MarkingStopAcquited, AddressOf Me.EventRaisedMarkingStopAcquited
        AddHandler m_Uc.PauseFromMarking, AddressOf Me.EventRaisedPauseFromMarking
        ' A reset-open event goes through the completion handler, which closes the form when the
        ' status code reads "ResetOpened".
        AddHandler m_Uc.ResetOpen, AddressOf Me.EventRaisedMarkingComplete

        If m_ApplicationParameters.SpecName = "WELVEDEX YT605661" Then lblInfoSpe.Text = IO.Path.GetFileNameWithoutExtension(m_ApplicationParameters.ProductionMode.strASCIIFilePath)

        If m_ApplicationParameters.SpecName = "PRIDERIO ON48805/ON49286" AndAlso m_ApplicationParameters.JALDANIA48805.bInProgress Then
            lblInfoSpe.Text = "TAG TYPE " & m_ApplicationParameters.JALDANIA48805.strTagType.ToUpper()
        End If

    End Sub

	
    Public Sub SetInterfaceLanguage()
        lblEnter.Text = Globalizer.GetString("EnterKey")
        lblEsc.Text = Globalizer.GetString("EscKey")
    End Sub

   
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        btnGo.Enabled = False
        pctPause.Visible = False

        If m_ApplicationParameters.ShowChrono Then

            tmrChrono.Enabled = True
            tmrChrono.Start()
        End If

        ' If the unit answers that no file is loaded, the file is loaded again by its name without
        ' extension, and the port is read until a carriage return, up to 5000.
        m_Uc.MarkAndCatchAnswer()

        If m_Uc.m_CUStatus.strCodeMessage = "NoFile" Then
            m_Uc.LoadFile(IO.Path.GetFileNameWithoutExtension(m_Uc.m_FileToTransfer.FilePath), 1, "n")
            m_Uc.m_CommunicationPort.ThreadReadUntilCR(5000).ToUpper()
        End If
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click

        btnStop.Enabled = False

        ' For this spec, while its cycle is in progress, stopping needs a Yes in a confirmation
        ' box; otherwise the form stops at once.
        If m_ApplicationParameters.SpecName = "PRIDERIO ON48805/ON49286" AndAlso m_ApplicationParameters.JALDANIA48805.bInProgress Then
            If MsgBox("Are you sure you want to stop the cycle?", MsgBoxStyle.YesNo, m_ApplicationParameters.SpecName) = MsgBoxResult.Yes Then
                m_Uc.ExitErrorMode()
                Me.Close()
            End If
        Else
            m_Uc.ExitErrorMode()
            Me.Close()
        End If

    End Sub

    Private Sub frmMarkingProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BackColor = m_ApplicationParameters.MainColor
        lblActualMarking.Text = "1"
        iActualMarking = 1
        ' The totals -1 and -2 mean there is no fixed count, so "~" is shown and the counter only
        ' goes up.
        If iTotalMarkings = -1 Or iTotalMarkings = -2 Then
            lblTotalMarking.Text = "~"
        Else
            lblTotalMarking.Text = iTotalMarkings.ToString
        End If
        ChronoTick = 0

        ' The height cuts the form off below the chrono picture or below the counter, which hides
        ' the stopwatch area when it is not used.
        If m_ApplicationParameters.ShowChrono Then
            Me.Height = pctChrono.Top + pctChrono.Height + 5
        Else
            Me.Height = lblActualMarking.Top + lblActualMarking.Height + 10
        End If

        btnClose.Text = Globalizer.GetString("btnClose")
    End Sub

    Public Sub EventRaisedCUReadyToMark()
       
        btnClose.Enabled = False
        btnGo.Enabled = True
        btnGo.Focus()

        btnStop.Enabled = True
	End Sub

    Private Sub EventRaisedCUMarking()
        btnGo.Enabled = False
        If m_ApplicationParameters.ShowChrono Then tmrChrono.Start()
        pctPause.Visible = False

        ' Stop is enabled only once the port has flagged GO_M as already received.
        If m_Uc.m_CommunicationPort.GO_M_AlreadyReceived = True Then
            btnStop.Enabled = True
        End If

    End Sub

    Private Sub EventRaisedMarkingComplete()

        btnClose.Focus()

        If m_ApplicationParameters.ShowChrono Then
            tmrChrono.Stop()
            tmrChrono.Enabled = False
        End If
        btnStop.Enabled = False

        ' With a total of 3, the counter goes 1, 2, 3. The third completion gives 4 > 3, so the
        ' form closes, or it enables Close when the chrono is shown so the last time stays on
        ' screen.
        If Not (iTotalMarkings = -1) And Not (iTotalMarkings = -2) Then
            iActualMarking += 1
            If iActualMarking > iTotalMarkings Then
                If m_ApplicationParameters.ShowChrono Then
                    btnClose.Enabled = True
                Else
                    Me.Close()
                End If

            Else
                lblActualMarking.Text = iActualMarking.ToString
            End If
        Else
            iActualMarking += 1
            lblActualMarking.Text = iActualMarking.ToString
        End If
        If m_Uc.m_CUStatus.strCodeMessage = "ResetOpened" Then Me.Close()

        ' The tick count starts again at zero, so each marking is timed on its own.
        ChronoTick = 0
    End Sub

    Private Sub EventRaisedMarkingStopped()
        btnGo.Enabled = False
    End Sub

    Private Sub EventRaisedMarkingStopAcquited()
        btnStop.Enabled = True
    End Sub

    Private Sub EventRaisedPauseFromMarking()
        If m_ApplicationParameters.ShowChrono Then tmrChrono.Stop()
        pctPause.Visible = True
        btnGo.Enabled = True
    End Sub

    Private Sub tmrBlink_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBlink.Tick
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                btnGo.PerformClick()
                Return True
            Case Keys.Escape
                ' When neither button is enabled, Escape closes the form. Otherwise it clicks
                ' Stop, and PerformClick does nothing while Stop is disabled.
                If Not btnGo.Enabled AndAlso Not btnStop.Enabled Then
                    Me.Close()
                Else
                    btnStop.PerformClick()
                End If
                Return True
        End Select
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub tmrChrono_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrChrono.Tick
        ChronoTick += 1
        ' The tick count is divided by ten and scaled by 1.04. For example, 25 ticks gives 2.6,
        ' shown as "2.6 s".
        lblChrono.Text = Format((ChronoTick / 10) * 1.04, "#.###") & " s"
	End Sub

	
	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	
	'Marking Launch Simulation
	Private Sub tmrGoSimulation_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGoSimulation.Tick
		' Go is pressed only while it is enabled, which happens after a ready or pause event. This
		' makes each ready state start one marking.
		If btnGo.Enabled Then
			btnGo.PerformClick()
			btnGo.Enabled = False
		End If
	End Sub
End Class
