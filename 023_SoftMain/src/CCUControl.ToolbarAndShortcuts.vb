' Sets the enabled state of the main control's toolbar and fills the shortcut help strip under the
' data tabs. UpdateToolbar reads the connection flag, the tab count and the CUStatus string, sets
' each toolbar button, and decides whether the blink timer runs. The shortcut helpers build arrays
' of key names and pass them to DisplayShortcuts. DisplayShortcuts writes each key in red bold and
' its Resources description in black into rchTxtShortcuts, wraps by measured width, then resizes
' the strip and DataTabControl. The Ctrl and Alt helpers share bShortcutsDisplayed, so a list is
' drawn only once until that flag is set back to False.
#Region "Imports"

Imports System
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Globalization.CultureInfo
Imports Microsoft.VisualBasic
Imports System.Threading

Imports QualaVik_Soft.SystemWindows

Imports CommonStructure.Laser
Imports CommonStructure.GlobalConstants
Imports CommonStructure.ClassConstants
Imports CommonStructure.ApplFont
Imports CommonStructure.ViConstFiles
Imports CommonStructure.Views
Imports CommonStructure.VectorOIP
Imports CommonStructure.PageOIP
Imports CommonStructure.ModelInfo
Imports CommonStructure.ViConstValue
Imports CommonStructure.ViConst
Imports CommonStructure.Generator
Imports CommonStructure.BarCode
Imports CommonStructure.FieldOIP
Imports CommonStructure.Bitmap
Imports CommonStructure.File
Imports CommonStructure.DMCCriteria
Imports SoftMain.UCTranslation
Imports CommonStructure.FldSection
Imports CommonStructure.Selecting
Imports CommonStructure.OPCTag
Imports CommonStructure.Point
Imports CommonStructure.Table
Imports CommonStructure.TableCellSet
Imports CommonStructure.TableCell
Imports CommonStructure.PropertyCell
Imports CommonStructure.FieldProperty
Imports SoftMain.Database

#End Region 'Imports

Partial Public Class CCUControl
  Inherits UserControl

#Region "Methods"

#Region "Methods: Private"

  ''' <summary>
  ''' Recomputes button states from the current connection and CU status. Any status not matched
  ''' below keeps the previous button states, apart from the blink timer, which is always stopped
  ''' first.
  ''' </summary>
  Private Sub UpdateToolbar()

    ' Interdiction de pendouiller...
    tmrBlink.Stop()

    ' Only the Connected flag is read from CUProperties; the rest of the decision uses CUStatus,
    ' the machine mode and the application parameters.
    With CUProperties
      ' La CU (Start CU) est inaccessible ou n'est pas configurée. En d'autres termes, tous les boutons sont désactivés.
      If Not .Connected Then
        ' When disconnected, only the marking, production and origin buttons are forced off. New,
        ' Open, Save, Login, Database, Log, Preferences, Preview and ConnectionTest keep whatever
        ' state they last had.
        btnMarkOnce.Enabled = False
        btnMarkNTimes.Enabled = False
        btnMarkInfinite.Enabled = False
        btnProductionOnce.Enabled = False
        btnProductionNTimes.Enabled = False
        btnProduction.Enabled = False
        btnStopMarking.Enabled = False
        btnStartMarking.Enabled = False
        btnXYOrigins.Enabled = False
        btnDMCOrigin.Enabled = False
        btnZAxisOrigin.Enabled = False

        ' Aucun (fichier) des paramètres ni de données issus de la production n'est accessible parce que sa valeur par défaut n'existe pas.
        ' En d'autres termes, tous les fichier sont inaccessibles et seuls l'accès au compte administrateur (déjà connecté via la procédure 'Start/CU') et les préférences sont accessibles.
      ElseIf DataTabControl.TabCount = 1 Then
        ' A single tab page leaves the same marking, production and origin buttons off as the
        ' disconnected branch, and leaves the file and account buttons untouched.
        btnMarkOnce.Enabled = False
        btnMarkNTimes.Enabled = False
        btnMarkInfinite.Enabled = False
        btnProductionOnce.Enabled = False
        btnProductionNTimes.Enabled = False
        btnProduction.Enabled = False
        btnStopMarking.Enabled = False
        btnStartMarking.Enabled = False
        btnXYOrigins.Enabled = False
        btnDMCOrigin.Enabled = False
        btnZAxisOrigin.Enabled = False

      Else
        ' Framework : 'Configuration for launching the automation system from TCS
        Select Case CUStatus

          ' Both status spellings are treated alike. The machine's AutonomousModeActive flag then
          ' chooses between two very different layouts.
          Case "ReadyToMark", "StatusReadyToMark"
            ' In autonomous mode, every marking, production, origin and test button is off. Open
            ' and Login stay on, and New, Save, Database, Log and Preferences follow AdminMode.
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
              ' Le bouton ‘Start marking’ est actif si le paramètre ‘Show marking progression’ est désactivé.
              btnStartMarking.Enabled = Not m_ApplicationParameters.ShowMarkingProgressWindow
              If Not m_ApplicationParameters.ShowMarkingProgressWindow Then tmrBlink.Start()
              btnNew.Enabled = False
              btnOpen.Enabled = False
              btnSave.Enabled = False
              ' Preview is enabled only when SpecName equals this exact string. For any other
              ' SpecName, Preview stays off while the CU is ready to mark.
              btnPreview.Enabled = m_ApplicationParameters.SpecName = "YT509170 / YT641978"
              btnMarkOnce.Enabled = False
              btnMarkNTimes.Enabled = False
              btnMarkInfinite.Enabled = False
              btnProductionOnce.Enabled = False
              btnProductionNTimes.Enabled = False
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

          ' After marking or downloading ends, or when the CU is idle or reset, the file, account
          ' and origin controls all become available. The marking buttons depend on DemoMode.
          Case "MarkingComplete", "MarkingStopped", "MarkingStopAcquited", "MarkingHeadOffLimits", "DownloadingComplete", "DownloadingError", "StatusWaitingForProgrammation", "Empty", "ResetOpened"

            btnNew.Enabled = m_ApplicationParameters.AdminMode
            btnOpen.Enabled = True
            btnSave.Enabled = m_ApplicationParameters.AdminMode
            btnPreview.Enabled = True
            btnStopMarking.Enabled = False
            ' In DemoMode the three Mark buttons stay off, so the program can be browsed without
            ' sending marking orders.
            btnMarkOnce.Enabled = Not m_ApplicationParameters.DemoMode
            btnMarkNTimes.Enabled = Not m_ApplicationParameters.DemoMode
            btnMarkInfinite.Enabled = Not m_ApplicationParameters.DemoMode
            ' Production buttons also need the matching menu item enabled. With DemoMode False,
            ' unit menu disabled and batch menu enabled, ProductionOnce is off while
            ' ProductionNTimes and Production are on.
            btnProductionOnce.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuUnitModeProduction.Enabled
            btnProductionNTimes.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuBatchModeProduction.Enabled
            btnProduction.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuBatchModeProduction.Enabled
            btnStartMarking.Enabled = False
            btnLogin.Enabled = True
            btnDatabase.Enabled = m_ApplicationParameters.AdminMode
            btnLog.Enabled = m_ApplicationParameters.AdminMode
            btnPreferences.Enabled = m_ApplicationParameters.AdminMode
            btnXYOrigins.Enabled = True
            btnDMCOrigin.Enabled = True
            btnZAxisOrigin.Enabled = True
            btnConnectionTest.Enabled = True
            btnPreview.Enabled = True

          ' During a pause, only Start marking changes, following the same progress-window rule as
          ' the ready-to-mark branch. Every other button keeps its state.
          Case "PauseFromMarking", "MarkingInterruptionSignal"
            ' Stop displaying "Ready to Mark" position when Laser starts  
            ' Le bouton ‘Start marking’ est actif si le paramètre ‘Show marking progression’ est désactivé.
            btnStartMarking.Enabled = Not m_ApplicationParameters.ShowMarkingProgressWindow

            ' Some menus should be disabled when marking by CU Framework or TCS    
          Case "StatusMarking", "ResumeMarkingSignal"
            ' While marking is in progress, only Start marking is turned off. The buttons set by
            ' the previous status are left as they were.
            btnStartMarking.Enabled = False

          ' Database, log and preferences follow AdminMode, as in the autonomous branch under
          ' ready-to-mark.
          Case "AutonomousMode"
            ' Everything tied to marking, production, origins, connection test and preview is off.
            ' Login always stays reachable.
            btnMarkOnce.Enabled = False
            btnMarkNTimes.Enabled = False
            btnMarkInfinite.Enabled = False
            btnProductionOnce.Enabled = False
            btnProductionNTimes.Enabled = False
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

          ' This status matches but changes nothing, so the buttons keep their previous states and
          ' only the blink timer has been stopped.
          Case "CUInMachineModeAndReadyToMark"

        End Select
      End If
    End With
  End Sub 'UpdateToolbar

  ''' <summary>
  ''' Writes one "key=description" entry per array item into rchTxtShortcuts. Each key is also used
  ''' as the Resources lookup name for its description text, and the method then sizes the strip and
  ''' the data tab area around it.
  ''' </summary>
  Private Sub DisplayShortcuts(ByVal strHelp As String())
    ' This 1-point font is only used to obtain the Arial family for the two display fonts. The
    ' fonts are made once and kept, since the box goes on drawing with them.
    Static tmpFontText As New Font("Arial", 1.0F)
    Static tmpBoldFont As New Font(tmpFontText.FontFamily, 12, FontStyle.Bold)
    Static tmpFontHelp As New Font(tmpFontText.FontFamily, 10, FontStyle.Bold)
    Dim i, iHeight, iWidth As Integer
    Dim iTotalWidth As Integer = 0
    ' Scales every measurement to screen height against a 1050-pixel reference. A screen height of
    ' 1050 gives 1.0, and 840 gives 0.8.
    Dim factor As Single = m_ApplicationParameters.ScreenResolution.Height / 1050

    iTotalWidth = 0
    ' Clear the RichTextBox.
    rchTxtShortcuts.Text = ""
    rchTxtShortcuts.SelectionAlignment = HorizontalAlignment.Center

    ' Each pass measures the entry, wraps if needed, then appends the key in red bold and the
    ' description in black.
    For i = 0 To strHelp.GetUpperBound(0)
      iWidth = 0
      Using grfx As Graphics = rchTxtShortcuts.CreateGraphics()
        ' Measured widths are rounded to Integer, scaled by factor, and the result is converted
        ' back to Integer on assignment.
        iWidth = iWidth + Convert.ToInt32(grfx.MeasureString("  " & strHelp(i) & "=", tmpBoldFont).Width) * factor
        iWidth = iWidth + Convert.ToInt32(grfx.MeasureString(Resources.GetString(strHelp(i)), tmpFontHelp).Width) * factor
      End Using

      iTotalWidth = iTotalWidth + iWidth

      ' Wraps by running width. With a box 600 wide and entries of 250, 250 and 200, the third
      ' entry pushes the total to 700, so a line break is added and the total restarts at 200.
      If iTotalWidth > rchTxtShortcuts.Width Then
        rchTxtShortcuts.AppendText(vbCrLf)
        iTotalWidth = iWidth
      End If

      rchTxtShortcuts.SelectionFont = tmpBoldFont
      rchTxtShortcuts.SelectionColor = Color.Red

      ' A few key names are printed with a label in the UI language's two-letter code, falling
      ' back to the English label. Every other key is printed as given, after two spaces.
      Select Case strHelp(i)
        Case "Ctrl+Up/Down"
          Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            Case "fr"
              rchTxtShortcuts.AppendText(" Alt+Haut/Bas=")
            Case "en"
              rchTxtShortcuts.AppendText(" Alt+Up/Down=")
            Case "it"
              rchTxtShortcuts.AppendText(" Alt+Su/Giù=")
            Case "de"
              rchTxtShortcuts.AppendText(" Alt+Hoch/Runter=")
            Case "es"
              rchTxtShortcuts.AppendText(" Alt+Arriba/Abajo=")
            Case "da"
              rchTxtShortcuts.AppendText(" Alt+Op/Ned=")
            Case "cs"
              rchTxtShortcuts.AppendText(" Alt+Nahoru/Dolů=")
            Case "ja"
              rchTxtShortcuts.AppendText(" Alt+アップ/ダウン=")
            Case "ko"
              rchTxtShortcuts.AppendText(" Alt+위로/아래로=")
            Case "pl"
              rchTxtShortcuts.AppendText(" Alt+W górę/W dół=")
            Case "pt"
              rchTxtShortcuts.AppendText(" Alt+Acima/Abaixo=")
            Case "ru"
              rchTxtShortcuts.AppendText(" Alt+Вверху/Внизу=")
            Case Else
              rchTxtShortcuts.AppendText(" Alt+Up/Down=")
          End Select

        Case "Shift+Up/Down"
          Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            Case "fr"
              rchTxtShortcuts.AppendText(" Shift+Haut/Bas=")
            Case "en"
              rchTxtShortcuts.AppendText(" Shift+Up/Down=")
            Case "it"
              rchTxtShortcuts.AppendText(" Shift+Su/Giù=")
            Case "de"
              rchTxtShortcuts.AppendText(" Shift+Hoch/Runter=")
            Case "es"
              rchTxtShortcuts.AppendText(" Shift+Arriba/Abajo=")
            Case "da"
              rchTxtShortcuts.AppendText(" Shift+Op/Ned=")
            Case "cs"
              rchTxtShortcuts.AppendText(" Shift+Nahoru/Dolů=")
            Case "ja"
              rchTxtShortcuts.AppendText(" Shift+アップ/ダウン=")
            Case "ko"
              rchTxtShortcuts.AppendText(" Shift+위로/아래로=")
            Case "pl"
              rchTxtShortcuts.AppendText(" Shift+W górę/W dół=")
            Case "pt"
              rchTxtShortcuts.AppendText(" Shift+Acima/Abaixo=")
            Case "ru"
              rchTxtShortcuts.AppendText(" Shift+Вверху/Внизу=")
            Case Else
              rchTxtShortcuts.AppendText(" Shift+Up/Down=")
          End Select

        Case "Left/Up/Down/Right"
          Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            Case "fr"
              rchTxtShortcuts.AppendText(" Ctrl+Gauche/Haut/Bas/Droite=")
            Case "en"
              rchTxtShortcuts.AppendText(" Ctrl+Left/Up/Down/Right=")
            Case "it"
              rchTxtShortcuts.AppendText(" Ctrl+Su/Giù/Sinistra/Destra=")
            Case "de"
              rchTxtShortcuts.AppendText(" Ctrl+Hoch/Runter/Links/Rechts=")
            Case "es"
              rchTxtShortcuts.AppendText(" Ctrl+Arriba/Abajo/Izquierda/Derecha=")
            Case "da"
              rchTxtShortcuts.AppendText(" Ctrl+Venstre/Op/Ned/Højre=")
            Case "cs"
              rchTxtShortcuts.AppendText(" Ctrl+Vlevo/Nahoru/Dolů/Vpravo=")
            Case "ja"
              rchTxtShortcuts.AppendText(" Ctrl+左側/アップ/ダウン/右=")
            Case "ko"
              rchTxtShortcuts.AppendText(" Ctrl+우회전/위로/아래로/좌회전=")
            Case "pl"
              rchTxtShortcuts.AppendText(" Ctrl+Lewo/W górę/W dół/Prawo=")
            Case "pt"
              rchTxtShortcuts.AppendText(" Ctrl+Esquerda/Acima/Abaixo/Direita=")
            Case "ru"
              rchTxtShortcuts.AppendText(" Ctrl+Налево/Вверху/Внизу/Направо=")
            Case Else
              rchTxtShortcuts.AppendText(" Ctrl+Left/Up/Down/Right=")
          End Select

        ' Inser and Suppr have labels for fewer languages than the arrow keys. Any other language
        ' gets the English Insert or Delete.
        Case "Inser"
          Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            Case "fr"
              rchTxtShortcuts.AppendText(" Inser=")

            Case "en"
              rchTxtShortcuts.AppendText(" Insert=")

            Case "it"
              rchTxtShortcuts.AppendText(" Ins=")

            Case "de"
              rchTxtShortcuts.AppendText(" Einfg=")

            Case "es"
              rchTxtShortcuts.AppendText(" Insert=")

            Case "da"
              rchTxtShortcuts.AppendText(" Indsæt=")

            Case Else
              rchTxtShortcuts.AppendText(" Insert=")
          End Select

        Case "Suppr"
          Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            Case "fr"
              rchTxtShortcuts.AppendText(" Suppr=")

            Case "en"
              rchTxtShortcuts.AppendText(" Delete=")

            Case "it"
              rchTxtShortcuts.AppendText(" Canc=")

            Case "de"
              rchTxtShortcuts.AppendText(" Entf=")

            Case "es"
              rchTxtShortcuts.AppendText(" Supr=")

            Case "da"
              rchTxtShortcuts.AppendText(" Slet=")

            Case Else
              rchTxtShortcuts.AppendText(" Delete=")
          End Select

        Case Else
          ' Keys without a localized label, such as F-keys or Ctrl+ combinations, are shown
          ' exactly as they appear in the array.
          rchTxtShortcuts.AppendText("  " & strHelp(i) & "=")
      End Select

      rchTxtShortcuts.SelectionFont = tmpFontHelp
      rchTxtShortcuts.SelectionColor = Color.Black
      ' The description is looked up with the raw key string, not the localized label, so
      ' Resources must hold an entry named after each key.
      rchTxtShortcuts.AppendText(Resources.GetString(strHelp(i)))
    Next i
    ' The strip is hidden when iSelectedFile is -1, even though its text has just been filled.
    rchTxtShortcuts.Visible = (iSelectedFile <> -1)

    Using grfx As Graphics = rchTxtShortcuts.CreateGraphics()
      ' Height is one bold line height, rounded to Integer, times the number of text lines, times
      ' 1.2 for spacing. Three lines of a 19-pixel font give about 68.
      iHeight = Convert.ToInt32(grfx.MeasureString("A", tmpBoldFont).Height) * (rchTxtShortcuts.Lines.GetUpperBound(0) + 1) * 1.2
    End Using
    ' Keeping the maximum means the strip grows to fit a longer list but never shrinks when a
    ' shorter one is shown later.
    iRchTxtShortCutsHeight = Math.Max(iRchTxtShortCutsHeight, iHeight)


    rchTxtShortcuts.ZoomFactor = factor
    ' The stored height is unscaled, and factor is applied here to match the zoom set just above.
    rchTxtShortcuts.Height = iRchTxtShortCutsHeight * factor
    ' With the strip visible, the tabs take the control height minus the strip, status bar,
    ' toolbar and menu. Otherwise they take the height minus toolbar, status bar and a fixed 24.
    DataTabControl.Height = IIf(rchTxtShortcuts.Visible, Me.Height - rchTxtShortcuts.Height - ssMainStatusBar.Height - tsMainToolbar.Height - msMainMenu.Height, Me.Height - tsMainToolbar.Height - ssMainStatusBar.Height - 24)

  End Sub 'DisplayShortcuts


  ''' <summary>
  ''' Chooses the function-key list from the machine's CU generation. A generation not listed here
  ''' draws nothing and leaves the strip as it was.
  ''' </summary>
  Private Sub MainShortcuts()
    Dim strHelp0205(), strHelp07() As String


    ' Used for CU2, CU4 and CU4MultiHeads: 14 entries covering Esc, F1 to F12 and page navigation.
    strHelp0205 = New String() {"Esc", "F1", "F2", "F3", "F4", _
                                "F5", "F6", "F7", "F8", "F9", _
                                "F10", "F11", "F12", "PageUp/PageDown"}

    ' Used for CU7: 13 entries without Esc, F1 or F11, but with Inser and Suppr, which get
    ' localized labels.
    strHelp07 = New String() {"F2", "F3", "F4", "F5", "F6", _
                              "F7", "F8", "F9", "F10", "F12", _
                              "Inser", "Suppr", "PageUp/PageDown"}
    Select Case m_UC.m_Machine.CUGeneration
      Case CommonStructure.CUGeneration.CU2, CommonStructure.CUGeneration.CU4, CommonStructure.CUGeneration.CU4MultiHeads
        DisplayShortcuts(strHelp0205)
      Case CommonStructure.CUGeneration.CU7
        DisplayShortcuts(strHelp07)
    End Select
  End Sub ' MainShortcuts

  ''' <summary>
  ''' The flag makes repeated calls, such as key repeats while Ctrl is held, skip redrawing until it
  ''' is set back to False.
  ''' </summary>
  Private Sub CtrlShortcutsParametersTab()
    Dim strHelp() As String
    If bShortcutsDisplayed = False Then
      bShortcutsDisplayed = True
      ' This shorter Ctrl list is shown when the parameters tab is active instead of a marking
      ' file.
      strHelp = New String() {"Ctrl+N", "Ctrl+O", "Ctrl+L", "Ctrl+Q"}

      DisplayShortcuts(strHelp)
    End If
  End Sub ' CtrlShortcutsParametersTab

  ''' <summary>
  ''' The fuller Ctrl list for an open marking file, guarded by the same shared flag as the other
  ''' Ctrl and Alt helpers.
  ''' </summary>
  Private Sub CtrlShortcutsMarkingFile()
    Dim strHelp() As String
    If bShortcutsDisplayed = False Then
      bShortcutsDisplayed = True
      strHelp = New String() {"Ctrl+C", "Ctrl+L", "Ctrl+N", "Ctrl+O", "Ctrl+P", _
                              "Ctrl+Q", "Ctrl+S", "Ctrl+V", "Ctrl+W", "Ctrl+X", _
                              "Ctrl+PageUp/PageDown"}

      DisplayShortcuts(strHelp)
    End If
  End Sub

  ''' <summary>
  ''' Unlike the Ctrl and Alt helpers, this one has no bShortcutsDisplayed guard, so it redraws on
  ''' every call.
  ''' </summary>
  Private Sub ShiftShortcuts()
    Dim strHelp As String() = {"Shift+F2", "Shift+PageUp/PageDown"}
    DisplayShortcuts(strHelp)
  End Sub

  Private Sub AltShortcuts()
    Dim strHelp() As String
    If bShortcutsDisplayed = False Then
      bShortcutsDisplayed = True

      ' Each Alt code is passed through as its own key name, so its description must exist in
      ' Resources under that exact name.
      strHelp = New String() {"Alt+0128", "Alt+0145", "Alt+0146", "Alt+0147", "Alt+0148", _
                              "Alt+0153", "Alt+0163", "Alt+0165", "Alt+0169", "Alt+0171", _
                              "Alt+0174", "Alt+0176", "Alt+0177", "Alt+0178", "Alt+0179", _
                              "Alt+0181", "Alt+0187", "Alt+0188", "Alt+0189", "Alt+0190", _
                              "Alt+0216", "Alt+0937", "Alt+0960"}

      DisplayShortcuts(strHelp)
    End If
  End Sub

  ''' <summary>
  ''' Creates the parameters editor once and keeps it in ParametersConfigurationControl. Later calls
  ''' only re-enable the existing instance, so it is never added to the tab twice.
  ''' </summary>
  Public Sub ConstructParametersConfigurationControl()
    If ParametersConfigurationControl IsNot Nothing Then
      ParametersConfigurationControl.Enabled = True
    Else
      ParametersConfigurationControl = New ParametersConfiguration.ctrlParametersConfiguration(m_UC, m_ApplicationParameters, FileInformation)
      ParametersConfigurationControl.Dock = DockStyle.Fill
      ParametersConfigurationControl.Visible = True
      ' The editor fills the first tab page, which is the page counted when UpdateToolbar checks
      ' for a single tab.
      DataTabControl.TabPages(0).Controls.Add(ParametersConfigurationControl)
    End If
  End Sub 'ConstructParametersConfigurationControl

  ''' <summary>
  ''' Turns off the File, Marking and Language menus together. SetCUGuiEnabled turns the same three
  ''' back on, so the two should be called as a pair.
  ''' </summary>
  Private Sub SetCUGuiDisabled()
    mnuFile.Enabled = False
    mnuMarking.Enabled = False
    mnuLanguage.Enabled = False
  End Sub

  ''' <summary>
  ''' Mirrors SetCUGuiDisabled for the same three menus. Other menus and toolbar buttons are left to
  ''' UpdateToolbar.
  ''' </summary>
  Private Sub SetCUGuiEnabled()
    mnuFile.Enabled = True
    mnuMarking.Enabled = True
    mnuLanguage.Enabled = True
  End Sub

#End Region 'Methods: Private

#End Region 'Methods

End Class
