' Sets which toolbar buttons are enabled from the connection state, the number of open tabs, the
' CU status string and the admin, demo and master-connection flags, and fills the shortcut box
' with key hints. UpdateToolbar also starts or stops the blink timer. The shortcut routines each
' build a list of keys and pass it to DisplayShortcuts. DisplayShortcuts writes localized key
' labels with their resource descriptions, wraps lines to the box width, then resizes the box and
' the tab control below it. The shortcut routines share bShortcutsDisplayed and the remembered box
' height iRchTxtShortCutsHeight.
#Region " Imports "

Imports System.Data.SqlClient
Imports System.Math
Imports System.Security.Cryptography
Imports CommonStructure.Parameters
Imports CommonStructure.MarkingFile
Imports CommonStructure.Config
Imports Database.Tables
Imports Database.Classes
Imports UsersManagement.classUser
Imports UsersManagement.classUserList
Imports UsersManagement.Parameters
Imports VirtualCU
Imports ExternalData

#End Region

#Region " Gallelio.CCUControl "

Partial Public Class CCUControl

	Inherits System.Windows.Forms.UserControl

#Region " Methods "

	''' <summary>
	''' Only the buttons named in a branch are changed; every other button keeps whatever state an
	''' earlier call left. A status not listed in the Select changes nothing apart from stopping the
	''' timer.
	''' </summary>
	Private Sub UpdateToolbar()

		' The blink is stopped on every call, so it keeps running only while the ready-to-mark,
		' non-autonomous branch below restarts it.
		tmrBlink.Stop()

		If CUProperties.Connected Then

			' With a single tab, the marking, production and origin buttons are all disabled
			' whatever the status; file, login and admin buttons are left as they were.
			If DataTabControl.TabCount = 1 Then
				btnMarkOnce.Enabled = False
				btnMarkNTimes.Enabled = False
				btnMarkInfinite.Enabled = False
				btnProductionOnce.Enabled = False
				btnProductionNTimes.Enabled = False
				btnProductionBatchIntegrated.Enabled = False
				btnProduction.Enabled = False
				btnStopMarking.Enabled = False
				btnStartMarking.Enabled = False
				btnXYOrigins.Enabled = False
				btnDMCOrigin.Enabled = False
				btnZAxisOrigin.Enabled = False
			Else
				' Both the short and the "Status"-prefixed spellings of a state are matched, so
				' either form of the string leads to the same button set.
				Select Case CUStatus
					Case "ReadyToMark", "StatusReadyToMark"

						' In autonomous mode no marking or axis action is allowed, but Open and
						' Login stay usable, and the admin-only buttons follow AdminMode.
						If m_UC.m_Machine.AutonomousModeActive Then
							btnStartMarking.Enabled = False
							btnNew.Enabled = m_ApplicationParameters.AdminMode
							btnOpen.Enabled = True
							btnSave.Enabled = m_ApplicationParameters.AdminMode
							btnPreview.Enabled = False
							btnMarkOnce.Enabled = False
							btnMarkNTimes.Enabled = False
							btnMarkInfinite.Enabled = False
							btnProductionOnce.Enabled = False
							btnProductionNTimes.Enabled = False
							btnProductionBatchIntegrated.Enabled = False
							btnProduction.Enabled = False
							btnStopMarking.Enabled = False
							btnLogin.Enabled = True
							btnDatabase.Enabled = m_ApplicationParameters.AdminMode
							btnLog.Enabled = m_ApplicationParameters.AdminMode
							btnPreferences.Enabled = m_ApplicationParameters.AdminMode
							btnXYOrigins.Enabled = False
							btnDMCOrigin.Enabled = False
							btnZAxisOrigin.Enabled = False
							btnConnectionTest.Enabled = False
							btnPreview.Enabled = False
						Else
							' Start and Stop are offered on the toolbar only when the progress
							' window is off, because in that case nothing else gives the operator
							' those controls; the blinking start button shows that the CU is
							' waiting.
							btnStartMarking.Enabled = Not m_ApplicationParameters.ShowMarkingProgressWindow
							If Not m_ApplicationParameters.ShowMarkingProgressWindow Then
								tmrBlink.Start()
							End If
							btnNew.Enabled = False
							btnOpen.Enabled = False
							btnSave.Enabled = False
							' Preview is enabled here only when SpecName equals this exact string;
							' for any other spec it stays disabled while waiting to mark.
							btnPreview.Enabled = m_ApplicationParameters.SpecName = "YT509170 / YT641978"
							btnMarkOnce.Enabled = False
							btnMarkNTimes.Enabled = False
							btnMarkInfinite.Enabled = False
							btnProductionOnce.Enabled = False
							btnProductionNTimes.Enabled = False
							btnProductionBatchIntegrated.Enabled = False
							btnProduction.Enabled = False
							btnStopMarking.Enabled = Not m_ApplicationParameters.ShowMarkingProgressWindow
							btnLogin.Enabled = False
							btnDatabase.Enabled = False
							btnLog.Enabled = False
							btnPreferences.Enabled = False
							btnXYOrigins.Enabled = False
							btnDMCOrigin.Enabled = False
							btnZAxisOrigin.Enabled = False
							btnConnectionTest.Enabled = False
						End If

					' Idle and finished states enable file handling and, for a master connection
					' outside demo mode, the marking and origin buttons.
					Case "MarkingComplete", "MarkingStopped", "MarkingStopAcquited", "MarkingHeadOffLimits", "DownloadingComplete", "DownloadingError", "StatusWaitingForProgrammation", "Empty", "ResetOpened"
						btnNew.Enabled = m_ApplicationParameters.AdminMode
						btnOpen.Enabled = True
						btnSave.Enabled = m_ApplicationParameters.AdminMode
						btnPreview.Enabled = True
						btnStopMarking.Enabled = False
						btnMarkOnce.Enabled = Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
						btnMarkNTimes.Enabled = Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
						btnMarkInfinite.Enabled = Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
						' Each production button also requires its matching menu item to be
						' enabled; btnProduction and btnProductionNTimes both follow
						' mnuBatchModeProduction.
						btnProductionOnce.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuUnitModeProduction.Enabled AndAlso m_UC.bConnectionIsMaster
						btnProductionNTimes.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuBatchModeProduction.Enabled AndAlso m_UC.bConnectionIsMaster
						btnProductionBatchIntegrated.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuProductionIntegratedBatch.Enabled AndAlso m_UC.bConnectionIsMaster
						btnProduction.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuBatchModeProduction.Enabled AndAlso m_UC.bConnectionIsMaster
						btnStartMarking.Enabled = False
						btnLogin.Enabled = True
						btnDatabase.Enabled = m_ApplicationParameters.AdminMode
						btnLog.Enabled = m_ApplicationParameters.AdminMode
						btnPreferences.Enabled = m_ApplicationParameters.AdminMode
						btnXYOrigins.Enabled = m_UC.bConnectionIsMaster
						btnDMCOrigin.Enabled = m_UC.bConnectionIsMaster
						btnZAxisOrigin.Enabled = m_UC.bConnectionIsMaster
						btnConnectionTest.Enabled = True
						btnPreview.Enabled = True
					' During a pause or an interruption only the start button changes, so the
					' operator can resume unless the progress window handles it.
					Case "PauseFromMarking", "MarkingInterruptionSignal"
						btnStartMarking.Enabled = Not m_ApplicationParameters.ShowMarkingProgressWindow
					Case "StatusMarking", "ResumeMarkingSignal"
						btnStartMarking.Enabled = False
					' Database, Log and Preferences follow AdminMode here.
					Case "AutonomousMode"
						btnMarkOnce.Enabled = False
						btnMarkNTimes.Enabled = False
						btnMarkInfinite.Enabled = False
						btnProductionOnce.Enabled = False
						btnProductionNTimes.Enabled = False
						btnProductionBatchIntegrated.Enabled = False
						btnProduction.Enabled = False
						btnStopMarking.Enabled = False
						btnStartMarking.Enabled = False
						btnLogin.Enabled = True
						btnDatabase.Enabled = m_ApplicationParameters.AdminMode
						btnLog.Enabled = m_ApplicationParameters.AdminMode
						btnPreferences.Enabled = m_ApplicationParameters.AdminMode
						btnXYOrigins.Enabled = False
						btnDMCOrigin.Enabled = False
						btnZAxisOrigin.Enabled = False
						btnConnectionTest.Enabled = False
						btnPreview.Enabled = False
					' This status is matched on purpose and leaves every button as it is.
					Case "CUInMachineModeAndReadyToMark"
				End Select
			End If
		Else
			' When disconnected, all marking, production and origin buttons are turned off; file
			' and admin buttons keep their earlier state.
			btnMarkOnce.Enabled = False
			btnMarkNTimes.Enabled = False
			btnMarkInfinite.Enabled = False
			btnProductionOnce.Enabled = False
			btnProductionNTimes.Enabled = False
			btnProductionBatchIntegrated.Enabled = False
			btnProduction.Enabled = False
			btnStopMarking.Enabled = False
			btnStartMarking.Enabled = False
			btnXYOrigins.Enabled = False
			btnDMCOrigin.Enabled = False
			btnZAxisOrigin.Enabled = False
		End If

	End Sub

	''' <summary>
	''' Each key is drawn in red bold followed by its description from Resources in black. Any
	''' earlier text is cleared first, so each call replaces the whole box.
	''' </summary>
	Private Sub DisplayShortcuts(ByVal strHelp() As String)

		' This font is used only for its family. The fonts are made once and kept, since the box
		' goes on using them.
		Static fntNormal As New Font("Arial", 1)
		Static fntTitle As New Font(fntNormal.FontFamily, 12, FontStyle.Bold)
		Static fntInfo As New Font(fntNormal.FontFamily, 10, FontStyle.Bold)

		Dim iWidth As Integer
		Dim iTextWidth As Integer
		Dim iCount As Integer
		Dim iRchTxtShortCutsHeightInPixel As Integer

		' The scale is relative to a 1050-pixel-high screen, so a 840-pixel screen gives 0.8 and
		' measured widths shrink to match.
		Dim factor As Single = m_ApplicationParameters.ScreenResolution.Height / 1050

		iWidth = 0
		rchTxtShortcuts.Text = ""
		rchTxtShortcuts.SelectionAlignment = HorizontalAlignment.Center
		' Lines are wrapped by hand. Widths are summed, and when the sum passes the box width a
		' line break goes in before the item, and the new line starts at that item's width. With a
		' 600-pixel box and items of 250, 250 and 200, the third item would reach 700, so it
		' starts a new line at 200.
		For iCount = 0 To strHelp.GetUpperBound(0)

			iTextWidth = 0
			Using grfx As Graphics = Me.rchTxtShortcuts.CreateGraphics
				' The width is always measured from the raw key with two spaces, even when a
				' translated label is written later.
				iTextWidth += Convert.ToInt32(grfx.MeasureString("  " + strHelp(iCount) + "=", fntTitle).Width) * factor
				iTextWidth += Convert.ToInt32(grfx.MeasureString(Resources.GetString(strHelp(iCount)), fntInfo).Width) * factor
			End Using
			iWidth += iTextWidth
			If iWidth > rchTxtShortcuts.Width Then
				rchTxtShortcuts.AppendText(ControlChars.CrLf)
				iWidth = iTextWidth
			End If

			rchTxtShortcuts.SelectionFont = fntTitle
			rchTxtShortcuts.SelectionColor = Color.Red

			' A few keys get a label that depends on the UI language; the description is still
			' looked up using the original key.
			Select Case strHelp(iCount)
				Case "Ctrl+Up/Down"
					' Unlisted languages fall back to the English label, and the label written
					' begins with Alt rather than Ctrl.
					Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
						Case "fr" : Me.rchTxtShortcuts.AppendText(" Alt+Haut/Bas=")
						Case "en" : Me.rchTxtShortcuts.AppendText(" Alt+Up/Down=")
						Case "it" : Me.rchTxtShortcuts.AppendText(" Alt+Su/Giù=")
						Case "de" : Me.rchTxtShortcuts.AppendText(" Alt+Hoch/Runter=")
						Case "es" : Me.rchTxtShortcuts.AppendText(" Alt+Arriba/Abajo=")
						Case "da" : Me.rchTxtShortcuts.AppendText(" Alt+Op/Ned=")
						Case "cs" : Me.rchTxtShortcuts.AppendText(" Alt+Nahoru/Dolů=")
						Case "ja" : Me.rchTxtShortcuts.AppendText(" Alt+アップ/ダウン=")
						Case "ko" : Me.rchTxtShortcuts.AppendText(" Alt+위로/아래로=")
						Case "pl" : Me.rchTxtShortcuts.AppendText(" Alt+W górę/W dół=")
						Case "pt" : Me.rchTxtShortcuts.AppendText(" Alt+Acima/Abaixo=")
						Case "ru" : Me.rchTxtShortcuts.AppendText(" Alt+Вверху/Внизу=")
						Case Else : Me.rchTxtShortcuts.AppendText(" Alt+Up/Down=")
					End Select
				Case "Shift+Up/Down"
					Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
						Case "fr" : Me.rchTxtShortcuts.AppendText(" Shift+Haut/Bas=")
						Case "en" : Me.rchTxtShortcuts.AppendText(" Shift+Up/Down=")
						Case "it" : Me.rchTxtShortcuts.AppendText(" Shift+Su/Giù=")
						Case "de" : Me.rchTxtShortcuts.AppendText(" Shift+Hoch/Runter=")
						Case "es" : Me.rchTxtShortcuts.AppendText(" Shift+Arriba/Abajo=")
						Case "da" : Me.rchTxtShortcuts.AppendText(" Shift+Op/Ned=")
						Case "cs" : Me.rchTxtShortcuts.AppendText(" Shift+Nahoru/Dolů=")
						Case "ja" : Me.rchTxtShortcuts.AppendText(" Shift+アップ/ダウン=")
						Case "ko" : Me.rchTxtShortcuts.AppendText(" Shift+위로/아래로=")
						Case "pl" : Me.rchTxtShortcuts.AppendText(" Shift+W górę/W dół=")
						Case "pt" : Me.rchTxtShortcuts.AppendText(" Shift+Acima/Abaixo=")
						Case "ru" : Me.rchTxtShortcuts.AppendText(" Shift+Вверху/Внизу=")
						Case Else : Me.rchTxtShortcuts.AppendText(" Shift+Up/Down=")
					End Select
				Case "Left/Up/Down/Right"
					Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
						Case "fr" : Me.rchTxtShortcuts.AppendText(" Ctrl+Gauche/Haut/Bas/Droite=")
						Case "en" : Me.rchTxtShortcuts.AppendText(" Ctrl+Left/Up/Down/Right=")
						Case "it" : Me.rchTxtShortcuts.AppendText(" Ctrl+Su/Giù/Sinistra/Destra=")
						Case "de" : Me.rchTxtShortcuts.AppendText(" Ctrl+Hoch/Runter/Links/Rechts=")
						Case "es" : Me.rchTxtShortcuts.AppendText(" Ctrl+Arriba/Abajo/Izquierda/Derecha=")
						Case "da" : Me.rchTxtShortcuts.AppendText(" Ctrl+Venstre/Op/Ned/Højre=")
						Case "cs" : Me.rchTxtShortcuts.AppendText(" Ctrl+Vlevo/Nahoru/Dolů/Vpravo=")
						Case "ja" : Me.rchTxtShortcuts.AppendText(" Ctrl+左側/アップ/ダウン/右=")
						Case "ko" : Me.rchTxtShortcuts.AppendText(" Ctrl+우회전/위로/아래로/좌회전=")
						Case "pl" : Me.rchTxtShortcuts.AppendText(" Ctrl+Lewo/W górę/W dół/Prawo=")
						Case "pt" : Me.rchTxtShortcuts.AppendText(" Ctrl+Esquerda/Acima/Abaixo/Direita=")
						Case "ru" : Me.rchTxtShortcuts.AppendText(" Ctrl+Налево/Вверху/Внизу/Направо=")
						Case Else : Me.rchTxtShortcuts.AppendText(" Ctrl+Left/Up/Down/Right=")
					End Select
				' Insert and Delete have translations for only six languages; any other language
				' shows the English name.
				Case "Inser"
					Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
						Case "fr" : Me.rchTxtShortcuts.AppendText(" Inser=")
						Case "en" : Me.rchTxtShortcuts.AppendText(" Insert=")
						Case "it" : Me.rchTxtShortcuts.AppendText(" Ins=")
						Case "de" : Me.rchTxtShortcuts.AppendText(" Einfg=")
						Case "es" : Me.rchTxtShortcuts.AppendText(" Insert=")
						Case "da" : Me.rchTxtShortcuts.AppendText(" Indsæt=")
						Case Else : Me.rchTxtShortcuts.AppendText(" Insert=")
					End Select
				Case "Suppr"
					Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
						Case "fr" : Me.rchTxtShortcuts.AppendText(" Suppr=")
						Case "en" : Me.rchTxtShortcuts.AppendText(" Delete=")
						Case "it" : Me.rchTxtShortcuts.AppendText(" Canc=")
						Case "de" : Me.rchTxtShortcuts.AppendText(" Entf=")
						Case "es" : Me.rchTxtShortcuts.AppendText(" Supr=")
						Case "da" : Me.rchTxtShortcuts.AppendText(" Slet=")
						Case Else : Me.rchTxtShortcuts.AppendText(" Delete=")
					End Select
				' Every other key is shown as written, with two leading spaces instead of one.
				Case Else
					Me.rchTxtShortcuts.AppendText("  " + strHelp(iCount) + "=")
			End Select

			rchTxtShortcuts.SelectionFont = fntInfo
			rchTxtShortcuts.SelectionColor = Color.Black
			' A key with no matching resource gives whatever GetString returns for it, so every
			' key passed in needs a resource entry.
			rchTxtShortcuts.AppendText(Resources.GetString(strHelp(iCount)))
		Next

		Me.rchTxtShortcuts.Visible = False

		Using grfx As Graphics = Me.rchTxtShortcuts.CreateGraphics
			' The height is one title-font line per text line plus 20% spacing; with 19-pixel
			' lines and three lines that is 19 * 3 * 1.2 = 68.4, which CInt makes 68.
			iRchTxtShortCutsHeightInPixel = CInt(Convert.ToInt32(grfx.MeasureString("A", fntTitle).Height) * (rchTxtShortcuts.Lines.GetUpperBound(0) + 1) * 1.2)
		End Using
		' Max keeps the largest height seen so far, so the box never shrinks when a later list
		' needs fewer lines.
		Me.iRchTxtShortCutsHeight = Max(Me.iRchTxtShortCutsHeight, iRchTxtShortCutsHeightInPixel)
		' The zoom applies the same screen scale to the text that was used to measure it, so the
		' wrapping matches what is drawn.
		Me.rchTxtShortcuts.ZoomFactor = factor
		Me.rchTxtShortcuts.Height = CInt(Me.iRchTxtShortCutsHeight * factor)
		' The box is hidden just above, so the second formula is the one used: the tab control
		' fills the control minus the toolbar, the status bar and a 24-pixel margin.
		Me.DataTabControl.Height = IIf(rchTxtShortcuts.Visible, Me.Height - Me.rchTxtShortcuts.Height - Me.ssMainStatusBar.Height - Me.tsMainToolbar.Height - Me.msMainMenu.Height, Me.Height - Me.tsMainToolbar.Height - Me.ssMainStatusBar.Height - 24)
	End Sub

	Private Sub MainShortcuts()

		' The CG4 list leaves out Esc, F1 and F11 and adds Insert and Delete, matching the keys
		' that generation handles.
		Dim strHelp() As String = {"Esc", "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "PageUp/PageDown"}
		Dim strHelpCG4() As String = {"F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F12", "Inser", "Suppr", "PageUp/PageDown"}

		' For a generation not listed here, the box is not refilled and keeps its previous text.
		Select Case m_UC.m_Machine.CUGeneration
			Case CommonStructure.CUGeneration.CG5000, CommonStructure.CUGeneration.CG200, CommonStructure.CUGeneration.CG2010

				Me.DisplayShortcuts(strHelp)

			Case CommonStructure.CUGeneration.CG4

				Me.DisplayShortcuts(strHelpCG4)

		End Select
	End Sub

	Private Sub CtrlShortcutsParametersTab()
		' The shared flag means only the first of the two Ctrl lists is shown, until something
		' clears bShortcutsDisplayed.
		If bShortcutsDisplayed = False Then
			Dim strHelp() As String = {"Ctrl+N", "Ctrl+O", "Ctrl+L", "Ctrl+Q"}
			Me.bShortcutsDisplayed = True
			Me.DisplayShortcuts(strHelp)
		End If
	End Sub

	Private Sub CtrlShortcutsMarkingFile()
		If bShortcutsDisplayed = False Then
			Dim strHelp() As String = {"Ctrl+C", "Ctrl+L", "Ctrl+N", "Ctrl+O", "Ctrl+P", "Ctrl+Q", "Ctrl+S", "Ctrl+V", "Ctrl+W", "Ctrl+X", "Ctrl+PageUp/PageDown"}
			Me.bShortcutsDisplayed = True
			Me.DisplayShortcuts(strHelp)
		End If
	End Sub

	''' <summary>
	''' No flag guards this list, so the box is rebuilt on every call.
	''' </summary>
	Private Sub ShiftShortcuts()
		Dim strHelp() As String = {"Shift+F2", "Shift+PageUp/PageDown"}
		Me.DisplayShortcuts(strHelp)
	End Sub

#End Region

End Class

#End Region
