Imports System.IO
Imports TFLogo

''' <summary>
''' Editor window for LO3 and PLT logos. InitForm creates the drawing surface CtrlLogoEditor1 only
''' when a New, Open or conversion command starts. The reference is set back to Nothing when that
''' command is cancelled or the logo is closed. Nearly every handler tests it for Nothing, so it
''' serves as the form's "a logo is open" flag. A trailing "*" in the window title marks unsaved
''' edits, and a background thread keeps re-reading the dongle and enabling or disabling the editing
''' commands.
''' </summary>
Public Class frmEditLogo

#Region "   - Private Variables"

    '********************************************************************************************
    ' VARIABLES
    '********************************************************************************************
    Private m_strFilePath As String
    ''' <summary>
    ''' Name of the current logo without folder or extension. btnSave refreshes it from txtLogoName
    ''' before building the target path, so renaming in the text box renames the saved file.
    ''' </summary>
    Private m_strFileName As String
    ''' <summary>
    ''' Full path of the file last loaded or saved, with extension; m_strFilePath above holds only
    ''' its folder. btnSave compares its freshly built target path against this to decide whether a
    ''' save-as prompt is needed. It stays Nothing for a logo started with New.
    ''' </summary>
    Private m_strOriginTotalFilePath As String
    ''' <summary>
    ''' Records whether the logo was opened or created as LO3. m_bLO3 below is the format actually
    ''' used when saving, and the rdbLo3/rdbPlt CheckedChanged handlers keep it in step with the
    ''' radio buttons.
    ''' </summary>
    Private m_bOriginLO3 As Boolean
    Private m_bLO3 As Boolean
    Private bLaunching As Boolean = True

    ' Object used to translate the interface
    Private Globalizer As New NorteDor.CGlobalize
    Private SelectionColor As Color = Color.Moccasin 'Color of Selection when switching to .LO3 mode

    'New BMP
    Private m_ModelImage As Bitmap

    'Flag to know if the application is in LO3 Converter mode
    Private bLO3Converter As Boolean = True

    ''' <summary>
    ''' Field initializers run in declaration order, so bLO3Converter is already True here. The
    ''' constructor then appends strVersion, giving the title "LO3 Converter - v3.00" that Close,
    ''' Save and the conversions restore before adding a file path.
    ''' </summary>
    Private strTitle As String = IIf(bLO3Converter, "LO3 Converter", "LOGO_Editor")
    Private strVersion As String = IIf(bLO3Converter, " - v3.00", " - v2.00")

    ''' <summary>
    ''' Worker started in the Load handler that loops forever polling the dongle; FormClosed aborts
    ''' it.
    ''' </summary>
    Private DongleLO3EditorThread As System.Threading.Thread
    Private KeyVerifLO3Editor As TFDongle.CDongleVerification = New TFDongle.CDongleVerification
    ''' <summary>
    ''' Set once the missing-dongle or bad-configuration message has been shown, so the polling loop
    ''' does not pop the same box on every pass. It is cleared when the dongle is seen again after a
    ''' warning.
    ''' </summary>
    Private DongleMessageShow As Boolean = False
    ''' <summary>
    ''' Once a bad configuration has been reported this stays True, so the configuration check and
    ''' its message run at most once per form.
    ''' </summary>
    Private bNotGoodConfig As Boolean = False

    ''' <summary>
    ''' True when the editor runs standalone. In that case the language menu is built and shown, and
    ''' the dongle must carry the LOGO_Editor right. Embedded use also accepts T500WPW05G5000W.
    ''' </summary>
    Private m_bLOGO_Editor_Alone As Boolean

    'Languages management
    Private strLanguage() As String
    ''' <summary>
    ''' LCIDs parallel to strLanguage. Menu item i is created in the same order and maps to
    ''' iLanguageLCID(i); both the startup file read and mnuLanguageClick rely on this to translate
    ''' between menu index and culture.
    ''' </summary>
    Private iLanguageLCID() As Integer
    Const iDefaultLanguageLCID As Integer = 1036

    ''' <summary>
    ''' One-line text file next to the executable holding the chosen LCID as a number. The
    ''' constructor writes it on first run and mnuLanguageClick rewrites it.
    ''' </summary>
    Private strLanguageFilePath As String = Application.StartupPath + "\language.conf"

    'Used to display image tag
    Private recImgTag As New Rectangle(0, 0, 0, 0)

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Builds the window for either standalone or embedded use, in a fixed order. The title is set
    ''' first, then the standalone branch restores the saved language and sets the thread cultures.
    ''' Only after the converter-mode layout is applied does SetInterfaceLanguage translate the
    ''' texts, so the translated strings land on the final set of controls.
    ''' </summary>
    Public Sub New(Optional ByVal bLOGO_Editor_Alone As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        strTitle += strVersion
        Me.Text = strTitle

        m_bLOGO_Editor_Alone = bLOGO_Editor_Alone

        ' The language menu exists only in standalone mode. Embedded, the thread cultures are left
        ' as they already were.
        mnuLanguageLogo.Visible = bLOGO_Editor_Alone

        If bLOGO_Editor_Alone = True Then
            'LANGUAGES MANAGEMENT
            strLanguage = New String() {"FR  - Français", "EN  - English"}
            iLanguageLCID = New Integer() {iDefaultLanguageLCID, 2057}

            Dim id As Integer

            'Create language menus dynamically
            For id = 0 To strLanguage.GetUpperBound(0)
                ' Every item shares mnuLanguageClick, which identifies the item by its Index, so
                ' the order of creation here must match iLanguageLCID.
                mnuLanguageLogo.MenuItems.Add(strLanguage(id), AddressOf mnuLanguageClick)
            Next

            Dim strLanguageLCID As String
            ' Three cases. If the file is missing, it is created holding the default LCID and the
            ' first item is checked. If it is empty (ReadLine returns Nothing), it is closed and
            ' deleted so the next start recreates it, and the default LCID is used. Otherwise the
            ' stored LCID is looked up in iLanguageLCID.
            If File.Exists(strLanguageFilePath) = True Then
                Dim filLanguage As New StreamReader(strLanguageFilePath)

                strLanguageLCID = filLanguage.ReadLine()
                If strLanguageLCID Is Nothing Then
                    filLanguage.Close()
                    File.Delete(strLanguageFilePath)
                    ' Assigning the Integer constant to the String variable stores its digits,
                    ' which CInt turns back into a number when the cultures are set.
                    strLanguageLCID = iDefaultLanguageLCID
                Else
                    'if id of the language is > 0
                    If Array.IndexOf(iLanguageLCID, CInt(strLanguageLCID)) > 0 Then
                        mnuLanguageLogo.MenuItems.Item(Array.IndexOf(iLanguageLCID, CInt(strLanguageLCID))).Checked = True
                    Else
                        mnuLanguageLogo.MenuItems.Item(0).Checked = True
                        strLanguageLCID = iDefaultLanguageLCID
                    End If
                    filLanguage.Close()
                End If

            Else
                Dim filLanguage As StreamWriter = File.CreateText(strLanguageFilePath)

                strLanguageLCID = iDefaultLanguageLCID
                mnuLanguageLogo.MenuItems.Item(0).Checked = True

                filLanguage.WriteLine(strLanguageLCID)
                filLanguage.Close()
            End If

            ' Both the UI culture (resource lookup) and the formatting culture of the interface
            ' thread follow the chosen LCID. The second argument keeps the user's regional
            ' overrides.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(CInt(strLanguageLCID), True)
            'enhance user experience by specifing a culture for formatting
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(CInt(strLanguageLCID), True)

        End If

        'APPLICATION MODE CONFIGURATION
        'Logo editor mode
        If bLO3Converter = True Then
            ' bLO3Converter is only assigned at its declaration, so this converter layout is
            ' applied on every construction. The New command and the name and size fields are
            ' hidden, the main toolbar fills its container, and every toolbar button gets the
            ' alternative icon set.
            tsMainToolbar.Dock = DockStyle.Fill

            btnNew.Visible = False
            mnuNewLogo.Visible = False

            lblName.Visible = False
            txtLogoName.Visible = False
            lblExtension.Visible = False
            lblWidth.Visible = False
            nudWidth.Visible = False
            lblHeight.Visible = False
            nudHeight.Visible = False


            btnOpen.Image = My.Resources.new_open
            btnSave.Image = My.Resources.new_save
            btnImport.Image = My.Resources.new_plttolo3
            btnDpD.Image = My.Resources.new_dot_per_dot
            btnZoomOut.Image = My.Resources.new_zoomout
            btnZoomIn.Image = My.Resources.new_zoomin
            btnUndo.Image = My.Resources.new_undo
            btnRedo.Image = My.Resources.new_redo
            btnImage.Image = My.Resources.new_picture
            btnShortcuts.Image = My.Resources.new_keyboard_shortcuts
            btnClose.Image = My.Resources.new_close

            'Load tools bar
            btnSelection.Image = My.Resources.new_selection
            btnAddPoint.Image = My.Resources.new_addpoint
            btnInsert.Image = My.Resources.new_insertpoint
            btnEllipse.Image = My.Resources.new_ellipse
            btnRect.Image = My.Resources.new_rectangle
            btnFreePen.Image = My.Resources.new_freepen
            btnDelete.Image = My.Resources.new_trash
        End If

        ' Runs after the culture is set and the converter layout is applied. mnuLanguageClick
        ' calls it again, so it only overwrites texts and may run any number of times.
        SetInterfaceLanguage()

    End Sub

#End Region

#Region "   - Public Variables"
    ''' <summary>
    ''' Set to False when the user declines to save while closing a modified logo.
    ''' </summary>
    Public SaveChanges As Boolean
#End Region

#Region " Component Variables "
    ''' <summary>
    ''' InitForm creates a new instance for each logo. WithEvents lets the MouseDown handler below
    ''' mark edits.
    ''' </summary>
    Public WithEvents CtrlLogoEditor1 As CtrlLogoEditor
#End Region


    '********************************************************************************************
    ' Form initialization when we load an existing logo
    '********************************************************************************************
    Public Sub LoadLogo(ByVal strFilepath As String)
        ' Splits the path into full path, folder and bare name, so btnSave can later rebuild the
        ' target and compare it with the original.
        m_strOriginTotalFilePath = strFilepath
        m_strFilePath = Path.GetDirectoryName(strFilepath)
        m_strFileName = Path.GetFileNameWithoutExtension(strFilepath)

        ' When the string is changed, it raise the event textChanged. This event is
        ' lured when the user is typing something. This is the reason why we insert
        ' this code called "TextModif" (TXT) to the title when the text is modified by
        ' the user. However whe have to ignore this event when the title is initialized
        ' in the code.
        RemoveHandler txtLogoName.TextChanged, AddressOf txtLogoName_TextChanged
        txtLogoName.Text = m_strFileName
        AddHandler txtLogoName.TextChanged, AddressOf txtLogoName_TextChanged

        ' The file path is appended to whatever the title is now. btnClose resets the title to
        ' strTitle, so after an Open preceded by a close the title reads "<title> - <path>".
        Me.Text += " - " + strFilepath

        ' Drawing is suppressed while the file is imported and the size boxes change; one full
        ' redraw runs at the end.
        CtrlLogoEditor1.bNoDrawing = True

        ' Only .lo3 and .plt are handled, case-insensitively through ToLower. Any other extension
        ' leaves the editor empty and the radios unchanged.
        Dim strExt As String = Path.GetExtension(strFilepath).ToLower()
        If strExt = ".lo3" Then
            m_bOriginLO3 = True
            ' Checking the radio raises CheckedChanged, which sets m_bLO3, so a later Save writes
            ' the same format back.
            rdbLo3.Checked = True

            Dim Logo As New CLO3
            Logo.Load(strFilepath)

            ' Update of the Numeric UpDown
            nudWidth.Minimum = Logo.XMax
            nudWidth.Maximum = Short.MaxValue
            nudWidth.Value = Logo.XMax

            nudHeight.Minimum = Logo.YMax
            nudHeight.Maximum = Short.MaxValue
            nudHeight.Value = Logo.YMax

            ' Copy the logo inside the valuelist
            CtrlLogoEditor1.ImportLogoLO3(Logo)
            lblExtension.Text = ".lo3"
        ElseIf strExt = ".plt" Then
            m_bOriginLO3 = False
            rdbPlt.Checked = True

            Dim Logo As New CPlt
            Logo.Load(strFilepath)

            ' Update of the Numeric UpDown
            nudWidth.Minimum = Logo.XMax
            nudWidth.Maximum = Short.MaxValue
            nudWidth.Value = Logo.XMax

            nudHeight.Minimum = Logo.YMax
            nudHeight.Maximum = Short.MaxValue
            nudHeight.Value = Logo.YMax

            CtrlLogoEditor1.ImportLogo(Logo)
            lblExtension.Text = ".plt"
        Else
            ' Shouldn't happen
        End If

        ' Drawing is re-enabled only after the import and the size updates, so the final
        ' DrawAll(True) paints the whole logo once.
        CtrlLogoEditor1.bNoDrawing = False
        CtrlLogoEditor1.DrawAll(True)

    End Sub

    '********************************************************************************************
    ' Interface language management
    '********************************************************************************************

    Private Sub SetInterfaceLanguage()
        ' Globalize(Me) handles the form's own controls, and the assignments below cover toolbar
        ' tooltips and menu items. Several menu items reuse the button keys; for example, the
        ' Close menu item takes "LOGOEditor.btnClose".
        Globalizer.Globalize(Me)
        btnNew.ToolTipText = Globalizer.GetString("LOGOEditor.btnNew")
        btnOpen.ToolTipText = Globalizer.GetString("LOGOEditor.btnOpen")
        btnSave.ToolTipText = Globalizer.GetString("LOGOEditor.btnSave")
        btnImport.ToolTipText = Globalizer.GetString("LOGOEditor.btnImport")
        btnDpD.ToolTipText = Globalizer.GetString("LOGOEditor.btnDpD")
        btnZoomOut.ToolTipText = Globalizer.GetString("LOGOEditor.btnZoomOut")
        btnZoomIn.ToolTipText = Globalizer.GetString("LOGOEditor.btnZoomIn")
        btnUndo.ToolTipText = Globalizer.GetString("LOGOEditor.btnUndo")
        btnRedo.ToolTipText = Globalizer.GetString("LOGOEditor.btnRedo")
        btnImage.ToolTipText = Globalizer.GetString("LOGOEditor.btnImage")
        btnShortcuts.ToolTipText = Globalizer.GetString("LOGOEditor.btnShortcuts")
        btnClose.ToolTipText = Globalizer.GetString("LOGOEditor.btnClose")
        btnSelection.ToolTipText = Globalizer.GetString("LOGOEditor.btnSelection")
        btnInsert.ToolTipText = Globalizer.GetString("LOGOEditor.btnInsert")
        btnAddPoint.ToolTipText = Globalizer.GetString("LOGOEditor.btnAddPoint")
        btnEllipse.ToolTipText = Globalizer.GetString("LOGOEditor.btnEllipse")
        btnRect.ToolTipText = Globalizer.GetString("LOGOEditor.btnRectangle")
        btnFreePen.ToolTipText = Globalizer.GetString("LOGOEditor.btnFreePen")
        btnDelete.ToolTipText = Globalizer.GetString("LOGOEditor.btnDelete")

        mnuAboutLogo.Text = Globalizer.GetString("mnuAboutLogo")
        mnuCloseLogo.Text = Globalizer.GetString("LOGOEditor.btnClose")

        mnuConvertLO3DpD.Text = Globalizer.GetString("LOGOEditor.btnDpD")
        mnuConvertPLTToLO3.Text = Globalizer.GetString("LOGOEditor.btnImport")
        mnuConvertDXFToLO3.Text = Globalizer.GetString("LOGOEditor.btnDXFToLO3")
        mnuConvertDXFToPLT.Text = Globalizer.GetString("LOGOEditor.btnDXFToPLT")

        mnuEditLogo.Text = Globalizer.GetString("mnuEditLogo")
        mnuFileLogo.Text = Globalizer.GetString("mnuFileLogo")

        mnuAddPicture.Text = Globalizer.GetString("LOGOEditor.btnImage")

        mnuNewLogo.Text = Globalizer.GetString("LOGOEditor.btnNew")
        mnuOpenLogo.Text = Globalizer.GetString("LOGOEditor.btnOpen")
        mnuRedoLogo.Text = Globalizer.GetString("LOGOEditor.btnRedo")
        mnuSaveLogo.Text = Globalizer.GetString("LOGOEditor.btnSave")
        mnuShortcutsLogo.Text = Globalizer.GetString("LOGOEditor.btnShortcuts")

        mnuToolsLogo.Text = Globalizer.GetString("mnuToolsLogo")
        mnuUndoLogo.Text = Globalizer.GetString("LOGOEditor.btnUndo")
        mnuZoomInLogo.Text = Globalizer.GetString("LOGOEditor.btnZoomIn")
        mnuZoomOutLogo.Text = Globalizer.GetString("LOGOEditor.btnZoomOut")
        mnuLanguageLogo.Text = Globalizer.GetString("mnuLanguageLogo")

        mnuImagePropertiesLogo.Text = Globalizer.GetString("mnuImagePropertiesLogo")
        mnuDisplayHideImageLogo.Text = Globalizer.GetString("mnuDisplayHideImageLogo")
        mnuDeleteImageLogo.Text = Globalizer.GetString("mnuDeleteImageLogo")

        lblName.Text = Globalizer.GetString("lblName")
        lblHeight.Text = Globalizer.GetString("lblHeight")
        lblWidth.Text = Globalizer.GetString("lblWidth")
    End Sub

    '********************************************************************************************
    ' Change the window size (for smaller screen resolution)
    '********************************************************************************************

    Private Sub frmEditLogo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears the extension label so none shows before a logo is open.
        lblName.Text = Globalizer.GetString("lblName")
        lblExtension.Text = ""
        ' On screens narrower than 1280 pixels, the name box is moved and several toolbar buttons
        ' are hidden so the toolbar fits.
        If Screen.PrimaryScreen.Bounds.Size.Width < 1280 Then
            RearrangeMainToolbarButtons()
        End If
        ' As a background thread it never keeps the process alive, and Lowest priority makes it
        ' yield to the interface thread. It runs ReadDongleLO3EditorContinuous until FormClosed
        ' aborts it.
        DongleLO3EditorThread = New System.Threading.Thread(AddressOf ReadDongleLO3EditorContinuous)
        DongleLO3EditorThread.Priority = System.Threading.ThreadPriority.Lowest
        DongleLO3EditorThread.IsBackground = True
        DongleLO3EditorThread.Start()
    End Sub

    Private Sub frmEditLogo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The polling thread loops forever, so it is stopped explicitly when the window closes.
        If Not DongleLO3EditorThread Is Nothing Then DongleLO3EditorThread.Abort()
    End Sub

    ''' <summary>
    ''' Moves the name box and extension label left to where lblName sat (lblName is hidden in
    ''' converter mode). Then hides the zoom, undo/redo, image and shortcut buttons.
    ''' </summary>
    Private Sub RearrangeMainToolbarButtons()
        txtLogoName.Left = lblName.Left
        lblExtension.Left = txtLogoName.Left + txtLogoName.Width + 2
        btnZoomOut.Visible = False
        btnZoomIn.Visible = False
        btnUndo.Visible = False
        btnRedo.Visible = False
        btnImage.Visible = False
        btnShortcuts.Visible = False
    End Sub


    '********************************************************************************************
    ' Form initialization when we initialize a new logo
    '********************************************************************************************
    Public Sub NewLogo(ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bLO3 As Boolean, _
                             ByVal strFilepath As String)
        ' Sets the canvas size directly. The nudWidth/nudHeight assignments below then raise
        ' ValueChanged, which sets it again as the box value times Zoom.
        CtrlLogoEditor1.DrawingWidth = iWidth
        CtrlLogoEditor1.DrawingHeight = iHeight
        CtrlLogoEditor1.DrawAll(True) ' Draw empty drawing. Usefull in order to clear the previous logo

        ' btnNew passes "C:\", so a new logo is saved under the root of C: with the name typed in
        ' txtLogoName unless save-as is triggered.
        m_strFilePath = strFilepath
        m_bOriginLO3 = bLO3
        ' Setting both radios fires their CheckedChanged handlers, which copy rdbLo3 into m_bLO3.
        rdbLo3.Checked = bLO3
        rdbPlt.Checked = Not bLO3

        ' Update of the numeric updown
        nudWidth.Minimum = 0
        nudWidth.Maximum = Short.MaxValue
        nudWidth.Value = iWidth

        nudHeight.Minimum = 0
        nudHeight.Maximum = Short.MaxValue
        nudHeight.Value = iHeight
    End Sub

    '********************************************************************************************
    ' Form Events
    '********************************************************************************************
    Private Sub frmEditChar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' With Ctrl held, the keypad and editing keys act on whole contours; without Ctrl, the
        ' same keys act on the selected points. Ctrl+N, Ctrl+O and Ctrl+W are handled in a second
        ' Select outside the null test, so they work even with no logo open.
        If e.Control Then

            ' Ctrl is pressed
            If Not CtrlLogoEditor1 Is Nothing Then
                ' Tells the editor that Ctrl is held. KeyUp writes e.Control back, clearing it
                ' when Ctrl is released.
                CtrlLogoEditor1.CtrlKeyDown = True
                ' RESERVED = 		UP, DOWN, LEFT, RIGHT, PGUP, PGDWN, SHIFT, CTRL, TAB, ESC, W, P, B, N, LOGIN, DYN, T, L, H, DELETE, SUPPR, N°, DEL
                Select Case e.KeyCode

                    Case Keys.NumPad8  'Up
                        ' Keypad directions move by one unit: 8 up (y -1), 2 down, 4 left, 6
                        ' right, and 7/9/1/3 diagonally. For example, NumPad9 gives (1, -1).
                        CtrlLogoEditor1.MoveContour(0, -1)
                    Case Keys.NumPad2   ' Down
                        CtrlLogoEditor1.MoveContour(0, 1)
                    Case Keys.NumPad4   ' Left
                        CtrlLogoEditor1.MoveContour(-1, 0)
                    Case Keys.NumPad6   ' Right
                        CtrlLogoEditor1.MoveContour(1, 0)
                    Case Keys.NumPad7
                        CtrlLogoEditor1.MoveContour(-1, -1)
                    Case Keys.NumPad9
                        CtrlLogoEditor1.MoveContour(1, -1)
                    Case Keys.NumPad1
                        CtrlLogoEditor1.MoveContour(-1, 1)
                    Case Keys.NumPad3
                        CtrlLogoEditor1.MoveContour(1, 1)
                    Case Keys.Space
                        CtrlLogoEditor1.SelectNextContour()
                    Case Keys.Add
                        CtrlLogoEditor1.ZoomIn()
                    Case Keys.Subtract
                        CtrlLogoEditor1.ZoomOut()
                    Case Keys.Delete
                        CtrlLogoEditor1.DeleteContour()
                    Case Keys.PageUp
                        ' PageUp and PageDown rotate by +1 and -1 of the editor's rotation step.
                        CtrlLogoEditor1.Rotate(1)
                    Case Keys.PageDown
                        CtrlLogoEditor1.Rotate(-1)
                        '##################################################################################
                        'EDIT MENU
                        '##################################################################################
                        '##################################################################################
                        'SAVE LOGO
                        '##################################################################################
                    Case Keys.S
                        ' Keyboard shortcuts reuse the toolbar buttons through PerformClick, so
                        ' each command has one implementation.
                        btnSave.PerformClick()
                        '##################################################################################
                        'UNDO
                        '##################################################################################
                    Case Keys.Z
                        btnUndo.PerformClick()
                        '##################################################################################
                        'REDO
                        '##################################################################################
                    Case Keys.Y
                        btnRedo.PerformClick()
                        '##################################################################################
                        'Add a background image
                        '##################################################################################
                    Case Keys.P
                        btnImage.PerformClick()
                        '##################################################################################
                        'Display / hide background image
                        '##################################################################################
                    Case Keys.H
                        mnuDisplayHideImageLogo.PerformClick()
                        '##################################################################################
                        'Display / hide grid
                        '##################################################################################
                    Case Keys.G
                        ' Toggles the grid directly, since no button exists for it.
                        CtrlLogoEditor1.DisplayGrid = Not CtrlLogoEditor1.DisplayGrid
                End Select
            End If
            Select Case e.KeyCode
                '##################################################################################
                'FILE MENU
                '##################################################################################
                '##################################################################################
                ' NEW LOGO
                '##################################################################################
                Case Keys.N
                    ' Ctrl+N, Ctrl+O and Ctrl+W route to btnNew, btnOpen and btnClose. With no
                    ' logo open, Ctrl+W closes the window itself.
                    btnNew.PerformClick()
                    '##################################################################################
                    'OPEN LOGO
                    '##################################################################################
                Case Keys.O
                    btnOpen.PerformClick()
                    '##################################################################################
                    'CLOSE LOGO / QUIT
                    '##################################################################################
                Case Keys.W
                    btnClose.PerformClick()
            End Select
        Else
            If Not CtrlLogoEditor1 Is Nothing Then
                ' RESERVED = 		ESC, W, P, B, N, LOGIN, DYN, T, L, H, DELETE, SUPPR, N°, DEL
                Select Case e.KeyCode

                    ' NumPad5 is listed only to do nothing explicitly.
                    Case Keys.NumPad5
                        ' Do nothing
                    Case Keys.NumPad8  'Up 
                        ' Same direction mapping as the Ctrl branch, but moves the selected points
                        ' instead of the contour.
                        CtrlLogoEditor1.MovePoints(0, -1)
                    Case Keys.NumPad2  ' Down
                        CtrlLogoEditor1.MovePoints(0, 1)
                    Case Keys.NumPad4   ' Left 
                        CtrlLogoEditor1.MovePoints(-1, 0)
                    Case Keys.NumPad6   ' Right
                        CtrlLogoEditor1.MovePoints(1, 0)
                    Case Keys.NumPad7
                        CtrlLogoEditor1.MovePoints(-1, -1)
                    Case Keys.NumPad9
                        CtrlLogoEditor1.MovePoints(1, -1)
                    Case Keys.NumPad1
                        CtrlLogoEditor1.MovePoints(-1, 1)
                    Case Keys.NumPad3
                        CtrlLogoEditor1.MovePoints(1, 1)
                    Case Keys.Space     ' Next point
                        CtrlLogoEditor1.SelectNextPoint()
                    Case Keys.Delete    ' Suppr
                        ' Plain Delete removes the selected points; Ctrl+Delete removes the whole
                        ' contour.
                        CtrlLogoEditor1.DeletePoints()
                        '##################################################################################
                        'TOOLS BAR 
                        '##################################################################################
                        '##################################################################################
                        'SELECT TOOL (IF LO3)
                        '##################################################################################
                    Case Keys.S
                        ' Unmodified keys pick drawing tools: S selection, Insert insert-point, A
                        ' add-point, E ellipse, R rectangle, F free pen. Ctrl+S saves instead.
                        btnSelection.PerformClick()
                        '##################################################################################
                        'INSERT POINT
                        '##################################################################################
                    Case Keys.Insert     ' Insert
                        btnInsert.PerformClick()
                        '##################################################################################
                        'ADD POINT
                        '##################################################################################
                    Case Keys.A
                        btnAddPoint.PerformClick()
                        '##################################################################################
                        'DRAW ELLIPSE
                        '##################################################################################
                    Case Keys.E
                        btnEllipse.PerformClick()
                        '##################################################################################
                        'DRAW RECTANGLE
                        '##################################################################################
                    Case Keys.R
                        btnRect.PerformClick()
                        '##################################################################################
                        'FREE PEN
                        '##################################################################################
                    Case Keys.F
                        btnFreePen.PerformClick()
                End Select
            End If
        End If
    End Sub

    ' Updating the currently pressed key
    Private Sub frmEditLogo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If Not CtrlLogoEditor1 Is Nothing Then
            ' Keeps the editor's Ctrl state equal to whether Ctrl is still held after any key
            ' release.
            CtrlLogoEditor1.CtrlKeyDown = e.Control
        End If
    End Sub

    '********************************************************************************************
    ' Controls Events
    '********************************************************************************************
    Private Sub nudWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudWidth.ValueChanged
        If Not CtrlLogoEditor1 Is Nothing Then
            ' The box holds logo units while the canvas is in screen units, so the value is scaled
            ' by the current Zoom. Example: 250 at Zoom 2 gives a canvas width of 500.
            CtrlLogoEditor1.DrawingWidth = Convert.ToSingle(nudWidth.Value) * CtrlLogoEditor1.Zoom
            CtrlLogoEditor1.DrawAll(True)
        End If
    End Sub

    Private Sub nudHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudHeight.ValueChanged
        If Not CtrlLogoEditor1 Is Nothing Then
            CtrlLogoEditor1.DrawingHeight = Convert.ToSingle(nudHeight.Value) * CtrlLogoEditor1.Zoom
            CtrlLogoEditor1.DrawAll(True)
        End If
    End Sub

    Private Sub chlClose_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chlClose.CheckedChanged
        If Not CtrlLogoEditor1 Is Nothing Then
            ' Mirrors the check box into the editor's LockLastAndFirstPoints setting.
            CtrlLogoEditor1.LockLastAndFirstPoints = chlClose.Checked
        End If
    End Sub

    Private Sub rdbLo3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLo3.CheckedChanged
        ' Both radio handlers read rdbLo3, so whichever of the pair fires, m_bLO3 ends up True
        ' exactly when LO3 is selected.
        m_bLO3 = rdbLo3.Checked
    End Sub

    Private Sub rdbPlt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPlt.CheckedChanged
        m_bLO3 = rdbLo3.Checked
    End Sub

#Region "CONTINUOUS DONGLE VALIDATION"
    ''' <summary>
    ''' Polls forever. Each pass reads the dongle on this worker thread, then marshals a delegate to
    ''' the interface thread with BeginInvoke and blocks in EndInvoke until it has run. Because of
    ''' that wait, at most one pass is queued at a time, and an open message box holds the loop
    ''' until it is dismissed.
    ''' </summary>
    Private Sub ReadDongleLO3EditorContinuous()
        While True 'Infinite loop
            Dim bDonglePresent As Boolean = KeyVerifLO3Editor.ReadConfig()

            ' The message and the interface are left to the interface thread: under Mono a second thread's message loop takes
            ' the X events that thread waits for. (Mono's Invoke would run them here while Load is still running.)
            Me.EndInvoke(Me.BeginInvoke(New MethodInvoker(Sub()
            ' Cases per pass. Dongle absent and no message shown: warn once and set
            ' DongleMessageShow. Dongle back after a warning: only clear the flag, so the
            ' configuration check runs on the next pass. Dongle present with no message shown and
            ' the configuration not yet rejected: check the rights.
            If bDonglePresent = False AndAlso DongleMessageShow = False Then
                MsgBox(Globalizer.GetString("DongleNotPresent"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Dongle")
                DongleMessageShow = True
            ElseIf bDonglePresent = True AndAlso DongleMessageShow = True Then
                DongleMessageShow = False
            ElseIf bDonglePresent = True AndAlso bNotGoodConfig = False Then
                ' Standalone use needs LOGO_Editor, while embedded use accepts either
                ' T500WPW05G5000W or LOGO_Editor. A failure is reported once, with the form
                ' disabled while the box is shown, and bNotGoodConfig stops further checks.
                If m_bLOGO_Editor_Alone = True Then
                    If KeyVerifLO3Editor.LOGO_Editor = False Then
                        Me.Enabled = False
                        MsgBox(Globalizer.GetString("DongleNotWellConfigured"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Dongle")
                        Me.Enabled = True
                        bNotGoodConfig = True
                        DongleMessageShow = True
                    End If
                ElseIf (KeyVerifLO3Editor.T500WPW05G5000W = False AndAlso KeyVerifLO3Editor.LOGO_Editor = False) Then
                    Me.Enabled = False
                    MsgBox(Globalizer.GetString("DongleNotWellConfigured"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Dongle")
                    Me.Enabled = True
                    bNotGoodConfig = True
                    DongleMessageShow = True
                End If
            End If

            ' Runs on every pass whatever the branch, so the commands follow dongle presence
            ' within one polling pass.
            ManageInterfaceAccess(bDonglePresent)
            End Sub)))
        End While
    End Sub

#Region "DISABLE ALL ACCES TO THE SOFTWARE WHEN THE DONGLE IS NOT PRESENT"
    ''' <summary>
    ''' Enables or disables the commands that create, save, convert or change a logo. Open, Close,
    ''' zoom, shortcuts and DXF-to-PLT are left alone. btnClose reads btnSave.Enabled, so without a
    ''' dongle, closing a modified logo does not prompt to save.
    ''' </summary>
    Private Sub ManageInterfaceAccess(ByVal bDonglePresent As Boolean)
        'Toolbar
        btnNew.Enabled = bDonglePresent
        btnSave.Enabled = bDonglePresent
        btnImport.Enabled = bDonglePresent
        btnDXFToLO3.Enabled = bDonglePresent
        btnDpD.Enabled = bDonglePresent
        btnUndo.Enabled = bDonglePresent
        btnRedo.Enabled = bDonglePresent
        btnImage.Enabled = bDonglePresent
        tsTools.Enabled = bDonglePresent 'Tools

        'Menus
        mnuSaveLogo.Enabled = bDonglePresent
        mnuUndoLogo.Enabled = bDonglePresent
        mnuRedoLogo.Enabled = bDonglePresent
        mnuNewLogo.Enabled = bDonglePresent
        mnuToolsLogo.Enabled = bDonglePresent
    End Sub
#End Region

#End Region

#Region "LOGOEDITOR"

#Region "SUBS ASSOCIATED TO FORMS ELEMENT"
    ''' <summary>
    ''' Creates a fresh editor below Panel1 and right of the tools strip, sized from the form with
    ''' fixed margins. Example: a 1000x700 form with Panel1 80 high and tsTools 40 wide gives a
    ''' 940x570 editor at (40, 80). It starts hidden, and callers show it once their dialog
    ''' succeeds.
    ''' </summary>
    Private Sub InitForm()
        'Create a new LogoEditor
        CtrlLogoEditor1 = New CtrlLogoEditor
        'Position and Size of the LogoEditor
        CtrlLogoEditor1.Top = Panel1.Height
        CtrlLogoEditor1.Left = tsTools.Width
        CtrlLogoEditor1.Height = Me.Height - Panel1.Height - 50
        CtrlLogoEditor1.Width = Me.Width - tsTools.Width - 20

        Me.Controls.Add(CtrlLogoEditor1)
        CtrlLogoEditor1.Visible = False
    End Sub

    Private Sub CtrlLogoEditor1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CtrlLogoEditor1.MouseDown
        ' The first edit after a load or save appends "*" once. btnClose checks for it to decide
        ' whether to ask about saving, and a successful save rewrites the title without it.
        If Me.Text.EndsWith("*") = False Then
            'Tag that the logo has been edited
            Me.Text += "*"
        End If
    End Sub

    Private Sub txtLogoName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLogoName.TextChanged
        ' LoadLogo detaches this handler while it fills the box, so only typing by the user marks
        ' the logo as modified.
        If Me.Text.EndsWith("*") = False Then
            'Tag that the logo has been edited
            Me.Text += "*"
        End If
    End Sub

    ' ProcessDialogKey is called when keydown is invoked
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape or Enter switches back to the selection tool.
        If keyData = Keys.Escape Or keyData = Keys.Enter Then 'Press ESC, select the selection tool
            Me.btnSelection.PerformClick()
        End If
    End Function

#End Region

#Region "SUBS ASSOCIATED TO BACKGROUND IMAGE MANAGEMENT"
    ' Method to manage the visibility of the background image menus 
    Private Sub ManageImageMenus(ByVal bVisible As Boolean)
        ' The properties, show/hide and delete items only apply when a background image exists.
        ' Hiding them also resets the remembered opacity to 10, the full value.
        mnuImagePropertiesLogo.Visible = bVisible
        mnuDisplayHideImageLogo.Visible = bVisible
        mnuDeleteImageLogo.Visible = bVisible
        If bVisible = False Then
            iCurrentOpacity = 10
        End If
    End Sub

    ''' <summary>
    ''' Builds an ImageAttributes whose color matrix keeps red, green and blue unchanged and scales
    ''' alpha by iOpacity/10 (floating division). Example: 10 gives 1.0, fully opaque, and 4 gives
    ''' 0.4. Matrix44 = 1 keeps the matrix's homogeneous term.
    ''' </summary>
    Private Function SetBackgroundImageOpacity(ByVal iOpacity As Integer)
        Dim imgAttrib As New System.Drawing.Imaging.ImageAttributes
        Dim mx As New System.Drawing.Imaging.ColorMatrix
        mx.Matrix00 = 1
        mx.Matrix11 = 1
        mx.Matrix22 = 1
        mx.Matrix33 = iOpacity / 10 ' Opacity percent
        mx.Matrix44 = 1

        imgAttrib.SetColorMatrix(mx)

        Return (imgAttrib)
    End Function
#End Region

#Region "DROP DOWN MENU BAR SUBS (FILE CONTAINER)"
    Private Sub mnuNewLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewLogo.Click
        ' Menu items only forward to the toolbar buttons.
        btnNew.PerformClick()
    End Sub

    Private Sub mnuOpenLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenLogo.Click
        btnOpen.PerformClick()
    End Sub

    Private Sub mnuSaveLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveLogo.Click
        btnSave.PerformClick()
    End Sub

    Private Sub mnuCloseLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseLogo.Click
        btnClose.PerformClick()
    End Sub

#End Region

#Region "DROP DOWN MENU BAR SUBS (TOOL CONTAINER)"
    Private Sub mnuZoomOutLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomOutLogo.Click
        btnZoomOut.PerformClick()
    End Sub

    Private Sub mnuZoomInLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomInLogo.Click
        btnZoomIn.PerformClick()
    End Sub

    Private Sub mnuUndoLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndoLogo.Click
        btnUndo.PerformClick()
    End Sub

    Private Sub mnuRedoLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedoLogo.Click
        btnRedo.PerformClick()
    End Sub

    Private Sub mnuConvertPLTToLO3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConvertPLTToLO3.Click
        btnImport.PerformClick()
    End Sub

    Private Sub mnuConvertLO3DpD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConvertLO3DpD.Click
        btnDpD.PerformClick()
    End Sub

    Private Sub mnuImageLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddPicture.Click
        btnImage.PerformClick()
    End Sub
#End Region

#Region "DROP DOWN MENU BAR SUBS (HELP)"
    Private Sub mnuShortcutsLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShortcutsLogo.Click
        ' Passes False, while btnShortcuts passes bLO3Converter, so the two entry points can show
        ' different shortcut sheets.
        Dim frmTemp As New frmShortcuts(False)
        frmTemp.Show()
    End Sub

    Private Sub mnuAboutLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutLogo.Click
        ' The About box shows only the title with its version, e.g. "LO3 Converter - v3.00".
        MsgBox(strTitle, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Globalizer.GetString("mnuAboutLogo"))
    End Sub

    ' Manage language menu click
    Private Sub mnuLanguageClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Walks the language items once. Clicking the item that is already checked exits without
        ' change. Otherwise the old item is unchecked and the clicked one checked, and its LCID is
        ' taken from iLanguageLCID by the same Index. That LCID is written to language.conf and
        ' applied to both thread cultures, then the interface is retranslated. sender is
        ' late-bound, so it must be a MenuItem.
        Dim mnuItem As MenuItem

        For Each mnuItem In mnuLanguageLogo.MenuItems
            If mnuItem.Checked = True Then
                If sender.Index = mnuItem.Index Then
                    Exit Sub
                Else
                    mnuItem.Checked = False
                End If
            Else
                If sender.Index = mnuItem.Index Then
                    'Give the checkmark to the language menu clicked
                    mnuItem.Checked = True
                    'Get the LCID associated to the value
                    Dim iLanguage As Integer = iLanguageLCID(sender.Index)
                    'Write the configuration file
                    Dim filLanguage As StreamWriter = File.CreateText(strLanguageFilePath)

                    filLanguage.WriteLine(iLanguage)
                    filLanguage.Close()

                    System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(iLanguage, True)
                    'enhance user experience by specifing a culture for formatting
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(iLanguage, True)

                    SetInterfaceLanguage()
                End If
            End If
        Next

    End Sub
#End Region

#Region "IMAGE BACKGROUND RIGHT MENU CLICK EVENTS AND THEIR ASSOCIATED SUBS"
    Private Sub mnuDeleteImageLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteImageLogo.Click
        ' Drops both references: the one the editor paints and the copy kept for show/hide.
        CtrlLogoEditor1.ModelImage = Nothing
        m_ModelImage = Nothing
        ManageImageMenus(False)
    End Sub

    Private Sub mnuDisplayHideImageLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisplayHideImageLogo.Click
        ' Hiding moves the bitmap from the editor into m_ModelImage, and showing moves it back. If
        ' neither holds an image, nothing happens.
        If CtrlLogoEditor1.ModelImage Is Nothing Then
            If Not m_ModelImage Is Nothing Then
                CtrlLogoEditor1.ModelImage = m_ModelImage
                mnuDisplayHideImageLogo.Checked = True
            End If

        Else
            m_ModelImage = CtrlLogoEditor1.ModelImage
            CtrlLogoEditor1.ModelImage = Nothing
            mnuDisplayHideImageLogo.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Last opacity chosen, in tenths from 0 to 10, fed back into the properties dialog.
    ''' ManageImageMenus(False) resets it to 10.
    ''' </summary>
    Dim iCurrentOpacity As Integer

    Private Sub mnuImagePropertiesLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImagePropertiesLogo.Click
        Dim frmTemp As New frmImageProperties

        ' The editor's image rectangle carries a fixed offset of 20 pixels in X and 5 in Y. The
        ' dialog works without the offset, and the OK branch adds it back. Example: ImgRec.X 35
        ' shows as 15, and confirming 15 stores 35 again.
        frmTemp.XPosition = CtrlLogoEditor1.ImgRec.X - 20
        frmTemp.YPosition = CtrlLogoEditor1.ImgRec.Y - 5
        frmTemp.ImgHeight = CtrlLogoEditor1.ImgRec.Height
        frmTemp.ImgWidth = CtrlLogoEditor1.ImgRec.Width
        frmTemp.ImgOpacity = iCurrentOpacity

        If frmTemp.ShowDialog(Me) = DialogResult.OK Then
            CtrlLogoEditor1.ImgRec = New Rectangle(20 + frmTemp.XPosition, 5 + frmTemp.YPosition, frmTemp.ImgWidth, frmTemp.ImgHeight)
            ' Opacity and rectangle are applied only on OK, followed by a full redraw.
            CtrlLogoEditor1.ImgAttributes = SetBackgroundImageOpacity(frmTemp.ImgOpacity)
            iCurrentOpacity = frmTemp.ImgOpacity
            CtrlLogoEditor1.DrawAll(True)
        End If
    End Sub
#End Region

#End Region 'LOGOEDITOR

#Region "CONVERTION TOOLS SUBS"
    'CONVERTION OF DXF TO LO3 FORMAT
    Private Sub mnuConvertDXFToLO3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConvertDXFToLO3.Click
        btnDXFToLO3.PerformClick()
    End Sub
#End Region

#Region " Bottom Toolbar Event Handlers "

#Region "FILE TOOLBAR"

#Region "NEW"
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Any open logo is first closed through btnClose, which may ask to save, and a fresh
        ' editor is created. If the size dialog is cancelled, the new editor reference is dropped
        ' so the form returns to its no-logo state.
        Dim frmTemp As New frmLogoSize

        If CtrlLogoEditor1 Is Nothing Then
            InitForm()
        Else
            btnClose.PerformClick()
            InitForm()
        End If

        If frmTemp.ShowDialog() = Windows.Forms.DialogResult.OK Then

            CtrlLogoEditor1.Visible = True

            ' LogoFormat True means LO3, as the extension label below shows. The folder "C:\"
            ' becomes the default save location.
            NewLogo(frmTemp.LogoWidth, frmTemp.LogoHeight, frmTemp.LogoFormat, "C:\")

            If (frmTemp.LogoFormat = True) Then ' .lo3
                lblExtension.Text = ".lo3"
            Else ' .plt
                lblExtension.Text = ".plt"
            End If
        Else
            CtrlLogoEditor1 = Nothing
        End If
    End Sub
#End Region

#Region "OPEN"
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' frmMain serves here as a file chooser. After OK, its GetFileName is passed to LoadLogo,
        ' which picks LO3 or PLT by extension.
        Dim frmTemp As New frmMain(Nothing)

        If CtrlLogoEditor1 Is Nothing Then
            InitForm()
        Else
            btnClose.PerformClick()
            InitForm()
        End If

        frmTemp.Text = Globalizer.GetString("LOGOEditor.btnOpen")
        If frmTemp.ShowDialog() = Windows.Forms.DialogResult.OK Then

            CtrlLogoEditor1.Visible = True


            LoadLogo(frmTemp.GetFileName)
        Else
            CtrlLogoEditor1 = Nothing
        End If
    End Sub
#End Region

#Region "SAVE"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' There is nothing to save when no logo is open.
        If CtrlLogoEditor1 Is Nothing Then Exit Sub

        Dim bSaveAs As Boolean = False

        ' Check if the name has changed
        m_strFileName = txtLogoName.Text
        Dim strFilePathName As String
        strFilePathName = m_strFilePath + "\" + m_strFileName

        ' Replace the doubllon
        strFilePathName = strFilePathName.Substring(0, 2) + strFilePathName.Substring(2).Replace("\\", "\")

        If m_bLO3 = True Then
            strFilePathName += ".lo3"
        Else
            strFilePathName += ".plt"
        End If

        'Save as when the file name is empty
        If m_strFileName = "" Then
            ' An empty name always asks for a path. A path different from the loaded one asks only
            ' when a file already exists there, so renaming to an unused name saves straight to
            ' it. Example: "C:\logos\star.lo3" opened and renamed to "moon" opens the dialog only
            ' if "C:\logos\moon.lo3" exists. The same path is overwritten without asking.
            bSaveAs = True

            ' If the file had been renamed from the title zone (file changed), save as.
        ElseIf Not strFilePathName = m_strOriginTotalFilePath Then
            bSaveAs = File.Exists(strFilePathName)  ' Save as new file
        End If

        If bSaveAs Then
            If m_bLO3 = True Then
                ' The filter follows m_bLO3 so the chosen file keeps the selected format.
                ' Cancelling the dialog abandons the save.
                SaveFileDialog.Filter = "LO3 (*.lo3)|*.lo3"
            Else
                SaveFileDialog.Filter = "PLT (*.plt)|*.plt"
            End If

            If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                strFilePathName = SaveFileDialog.FileName
            Else
                Exit Sub
            End If

        End If

        If m_bLO3 Then
            ' Create the Logo obect
            Dim Logo As New CLO3
            ' The target file is loaded first, then the editor content is exported into the same
            ' object. Its LogoType, read after the export, is compared with LO3Dot to form the
            ' last SaveAs argument.
            Logo.Load(strFilePathName)

            ' Convert the CtrlLogoEditor Object on the CLO3 Object
            CtrlLogoEditor1.ExportLogoLO3(Logo)
            If Logo.SaveAs(strFilePathName, m_strFileName, False, Logo.LogoType = CLO3.eLogoType.LO3Dot) = False Then
                MsgBox("Unable to save changes. File is probably readonly")
            Else
                ' On success the title is rewritten without "*", clearing the unsaved mark. The
                ' saved path becomes the comparison base for the next save.
                Me.Text = strTitle + " - " + strFilePathName
                m_strOriginTotalFilePath = strFilePathName
                m_strFilePath = Path.GetDirectoryName(strFilePathName)
                m_strFileName = Path.GetFileNameWithoutExtension(strFilePathName)
            End If
        Else

            ' Create the Logo obect
            Dim Logo As New CPlt
            ' Convert the CtrlLogoEditor Object on the CPlt Object
            CtrlLogoEditor1.ExportLogo(Logo)
            If Logo.SaveAs(strFilePathName, False) = False Then
                MsgBox("Unable to save changes. File is probably readonly")
            Else
                Me.Text = strTitle + " - " + strFilePathName
                m_strOriginTotalFilePath = strFilePathName
                m_strFilePath = Path.GetDirectoryName(strFilePathName)
                m_strFileName = Path.GetFileNameWithoutExtension(strFilePathName)
            End If
        End If

        ' Display the LogoName in the TextBox
        txtLogoName.Text = m_strFileName

    End Sub
#End Region

#Region "CONVERT"

#Region "PLT TO LO3"
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' frmMain is built with "plt" and rdbPlt is preset, so the user picks a PLT source.
        Dim frmTemp As New frmMain("plt")

        If CtrlLogoEditor1 Is Nothing Then
            InitForm()
        Else
            btnClose.PerformClick()
            InitForm()
        End If

        frmTemp.rdbPlt.Checked = True
        frmTemp.Text = Globalizer.GetString("LOGOEditor.SelectPLT")
        If frmTemp.ShowDialog() = DialogResult.OK Then
            ' The PLT is loaded into the hidden editor, which then exports it as LO3, so the
            ' editor performs the conversion. The save dialog defaults to the source's folder and
            ' base name.
            CtrlLogoEditor1.Visible = False
            LoadLogo(frmTemp.GetFileName)

            SaveFileDialog.Filter = "LO3 (*.lo3)|*.lo3"

            SaveFileDialog.Title = Globalizer.GetString("LOGOEditor.SaveAsLO3")
            SaveFileDialog.InitialDirectory = Path.GetDirectoryName(frmTemp.GetFileName)
            SaveFileDialog.FileName = Path.GetFileNameWithoutExtension(frmTemp.GetFileName)

            Dim strFilepathName As String
            If (SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                strFilepathName = SaveFileDialog.FileName
            Else
                ' Cancelling the destination drops the editor reference, leaving the form with no
                ' logo open.
                CtrlLogoEditor1 = Nothing
                Exit Sub
            End If

            ' Create the Logo obect
            Dim Logo As New CLO3
            ' Convert the CtrlLogoEditor Object on the CLO3 Object
            CtrlLogoEditor1.ExportLogoLO3(Logo)
            ' The last SaveAs argument is False here. The dot-per-dot command passes True, and
            ' Save passes LogoType = LO3Dot.
            If Logo.SaveAs(strFilepathName, Path.GetFileNameWithoutExtension(strFilepathName), False, False) = False Then
                MsgBox(Globalizer.GetString("LOGOEditor.ReadOnlyLogo"))
            Else
                m_strOriginTotalFilePath = strFilepathName
                m_strFilePath = Path.GetDirectoryName(strFilepathName)
                m_strFileName = Path.GetFileNameWithoutExtension(strFilepathName)
            End If

            ' Title, name and extension are updated, and m_bLO3 is forced True. This makes a later
            ' Save write LO3 even though LoadLogo set the radio to PLT.
            txtLogoName.Text = m_strFileName
            Me.Text = strTitle + " - " + strFilepathName
            lblExtension.Text = ".lo3"
            m_bLO3 = True

            CtrlLogoEditor1.Visible = True
        Else
            CtrlLogoEditor1 = Nothing
        End If
    End Sub
#End Region

#Region "LO3 TO DpD"
    Private Sub btnDpD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDpD.Click
        ' Takes an LO3 file and asks for the output name, defaulting to "ppp_" plus the source
        ' name. It then asks for a density, converts the loaded file with DotPerDot, saves it and
        ' finally loads the result into the editor. The editor itself takes no part in the
        ' conversion.
        Dim frmTemp As New frmMain(Nothing)

        If CtrlLogoEditor1 Is Nothing Then
            InitForm()
        Else
            btnClose.PerformClick()
            InitForm()
        End If

        frmTemp.rdbLo3.Checked = True
        ' Hiding rdbPlt limits the chooser to LO3. The PLT branch below runs only if rdbPlt ends
        ' up checked anyway.
        frmTemp.rdbPlt.Visible = False
        frmTemp.Text = Globalizer.GetString("LOGOEditor.SelectLO3")
        If frmTemp.ShowDialog() = DialogResult.OK Then
            'If LO3
            Dim strFilepathName As String
            If frmTemp.rdbLo3.Checked = True Then
                SaveFileDialog.Filter = "LO3 (*.lo3)|*.lo3"
                SaveFileDialog.Title = Globalizer.GetString("LOGOEditor.SaveAsLO3dpd")
                SaveFileDialog.InitialDirectory = Path.GetDirectoryName(frmTemp.GetFileName)
                SaveFileDialog.FileName = "ppp_" + Path.GetFileNameWithoutExtension(frmTemp.GetFileName)

                If (SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                    strFilepathName = SaveFileDialog.FileName
                Else
                    CtrlLogoEditor1 = Nothing
                    Exit Sub
                End If

                ' Create the Logo obect
                Dim Logo As New CLO3
                Logo.Load(frmTemp.GetFileName)
                Dim fDensity As New frmDensity

                If fDensity.ShowDialog(Me) = DialogResult.OK Then
                    ' The dialog's Density is mirrored around 11 before use: Density 3 passes 8,
                    ' Density 10 passes 1 and Density 11 passes 0.
                    Logo.DotPerDot(Math.Abs(fDensity.Density - 11))
                Else
                    CtrlLogoEditor1 = Nothing
                    Exit Sub
                End If

                ' This branch always passes True as the last SaveAs argument.
                If Logo.SaveAs(strFilepathName, Path.GetFileNameWithoutExtension(strFilepathName), False, True) = False Then
                    MsgBox(Globalizer.GetString("LOGOEditor.ReadOnlyLogo"))
                Else
                    m_strOriginTotalFilePath = strFilepathName
                    m_strFilePath = Path.GetDirectoryName(strFilepathName)
                    m_strFileName = Path.GetFileNameWithoutExtension(strFilepathName)
                End If

            ElseIf frmTemp.rdbPlt.Checked Then
                SaveFileDialog.Filter = "PLT (*.plt)|*.plt"
                SaveFileDialog.Title = "Save as your created dot per dot PLT logo"

                If (SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                    strFilepathName = SaveFileDialog.FileName
                Else
                    CtrlLogoEditor1 = Nothing
                    Exit Sub
                End If

                Dim Logo As New CPlt
                Logo.Load(frmTemp.GetFileName)
                Dim fDelta As New frmDelta

                If fDelta.ShowDialog() = DialogResult.OK Then
                    Logo.DotPerDot(fDelta.Delta)
                Else
                    Exit Sub
                End If
                If Logo.SaveAs(strFilepathName, False) = False Then
                    MsgBox("Unable to save changes. File is probably readonly")
                Else
                    m_strOriginTotalFilePath = strFilepathName
                    m_strFilePath = Path.GetDirectoryName(strFilepathName)
                    m_strFileName = Path.GetFileNameWithoutExtension(strFilepathName)
                End If
            End If

            ' Reloads the saved output so the editor shows the converted logo. LoadLogo also
            ' appends its path to the title.
            txtLogoName.Text = m_strFileName
            LoadLogo(strFilepathName)

            CtrlLogoEditor1.Visible = True
        Else
            CtrlLogoEditor1 = Nothing
        End If
    End Sub
#End Region

#Region "DXF TO LO3"
    ''' <summary>
    ''' Converts in two steps. The DXF is imported into a CPlt and written next to it as
    ''' "&lt;name&gt;.tmp.plt", and that file is opened in the editor. The editor then exports it to
    ''' an LO3 the user chooses. The form is disabled with a wait cursor for the whole operation.
    ''' </summary>
    Private Sub btnDXFToLO3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXFToLO3.Click

        ' Setup the open dialog filter
        Me.ofdDXFLogo.DefaultExt = "dxf"
        Me.ofdDXFLogo.Filter = "(*.dxf)|*.dxf"
        Me.ofdDXFLogo.FileName = Nothing 'Empty string when we open th dialog box
        Me.ofdDXFLogo.Title = Globalizer.GetString("SelectDXFLogo")

        ' Path of the temporary PLT file
        Dim strTmpPlt As String = ""

        If Me.ofdDXFLogo.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Put the Cursor in wait mode
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            ' Everything that may fail runs inside Try, and any exception is shown as a message
            ' box. The cleanup after End Try still runs. Example temporary path:
            ' "D:\art\shield.dxf" gives "D:\art\shield.tmp.plt".
            Try
                ' Create a new tempo PLT logo object
                Dim PltTmp As New CPlt
                ' Create a new tempo LO3 logo object
                Dim Lo3Tmp As New CLO3
                ' Get the file name of the dxf file
                Dim strDxfName As String = Me.ofdDXFLogo.FileName
                ' Import the dxf file to plt format
                PltTmp.ImportFromDXF(strDxfName)

                ' Create a name for the tmp plt file
                strTmpPlt = Path.GetDirectoryName(strDxfName) + "\" + _
                             Path.GetFileNameWithoutExtension(strDxfName) + ".tmp.plt"

                ' Save the plt on disk so that this file can be loaded by the drawing editor
                PltTmp.SaveAs(strTmpPlt, False)

                ' Initializes the form in  new configuration
                If CtrlLogoEditor1 Is Nothing Then
                    InitForm()
                Else
                    btnClose.PerformClick()
                    InitForm()
                End If

                ' Load the logo in the editor
                CtrlLogoEditor1.Visible = False
                ' The temporary PLT is opened like any file, so the title and extension label
                ' first show it. They are overwritten once the LO3 is saved.
                LoadLogo(strTmpPlt)

                Dim strLO3FileName As String = "" ' When you convert a PLT to a LO3, you must overwrite its name, component by component
                SaveFileDialog.Filter = "LO3 (*.lo3)|*.lo3"
                SaveFileDialog.Title = Globalizer.GetString("LOGOEditor.SaveAsLO3")
                SaveFileDialog.InitialDirectory = Path.GetDirectoryName(strDxfName)
                SaveFileDialog.FileName = Path.GetFileNameWithoutExtension(strDxfName)
                'Display the dialog
                If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                    strLO3FileName = SaveFileDialog.FileName
                Else
                    CtrlLogoEditor1 = Nothing
                    ' Exit Try jumps to the cleanup, so the temporary file is still deleted and
                    ' the form re-enabled on cancel.
                    Exit Try
                End If

                ' Convert the CtrlLogoEditor Object to the CLO3 Object
                CtrlLogoEditor1.ExportLogoLO3(Lo3Tmp)

                ' Save the logo on the disk
                If (Lo3Tmp.SaveAs(strLO3FileName, Path.GetFileNameWithoutExtension(strLO3FileName), False, False) = False) Then
                    MsgBox(Globalizer.GetString("LOGOEditor.ReadOnlyLogo"))
                Else
                    m_strOriginTotalFilePath = strLO3FileName
                    m_strFilePath = Path.GetDirectoryName(strLO3FileName)
                    m_strFileName = Path.GetFileNameWithoutExtension(strLO3FileName)
                End If

                txtLogoName.Text = m_strFileName
                Me.Text = strTitle + " - " + strLO3FileName
                lblExtension.Text = ".lo3"

                CtrlLogoEditor1.Visible = True

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' Delete the tmp files
            If (File.Exists(strTmpPlt) = True) Then
                ' Removes the intermediate PLT once the editor holds its content, whether or not
                ' the LO3 save succeeded.
                File.Delete(strTmpPlt)
            End If

            Me.Cursor = Cursors.Default
            ' The form is re-enabled in every path after the DXF was chosen, including errors and
            ' cancel.
            Me.Enabled = True
        End If

    End Sub
#End Region

#Region "DXF TO PLT"
    ''' <summary>
    ''' Imports a DXF into a CPlt, saves it straight to the PLT the user picks, then opens that file
    ''' in a fresh editor.
    ''' </summary>
    Private Sub btnDXFToPLT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXFToPLT.Click

        ' Setup the open dialog filter
        Me.ofdDXFLogo.DefaultExt = "dxf"
        Me.ofdDXFLogo.Filter = "(*.dxf)|*.dxf"
        Me.ofdDXFLogo.FileName = Nothing 'Empty string when we open th dialog box
        Me.ofdDXFLogo.Title = Globalizer.GetString("SelectDXFLogo")

        Dim strPLTFileName As String = "" ' You have to overwrite the initial PLT name

        If Me.ofdDXFLogo.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Put the Cursor in wait mode
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            Try
                ' Create a new tempo PLT logo object
                Dim PltTmp As New CPlt
                ' Get the file name of the dxf file
                Dim strDxfName As String = Me.ofdDXFLogo.FileName
                ' Import the dxf file to plt format
                PltTmp.ImportFromDXF(strDxfName)

                SaveFileDialog.Filter = "PLT (*.plt)|*.plt"
                SaveFileDialog.Title = Globalizer.GetString("LOGOEditor.SaveAsPLT")
                SaveFileDialog.InitialDirectory = Path.GetDirectoryName(strDxfName)
                SaveFileDialog.FileName = Path.GetFileNameWithoutExtension(strDxfName)
                'Display the dialog
                If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                    strPLTFileName = SaveFileDialog.FileName
                Else
                    Exit Try
                End If

                ' The file is written before the current editor is replaced. If the write throws,
                ' or the user cancels the save dialog, any open logo stays as it was.
                PltTmp.SaveAs(strPLTFileName, False)

                ' Initializes the form in  new configuration
                If CtrlLogoEditor1 Is Nothing Then
                    InitForm()
                Else
                    btnClose.PerformClick()
                    InitForm()
                End If

                ' Load the logo in the editor
                CtrlLogoEditor1.Visible = False
                LoadLogo(strPLTFileName)

                CtrlLogoEditor1.Visible = True

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End If

    End Sub
#End Region

#End Region

#Region "ZOOM BAR"

#Region "IN"
    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            ' Zoom changes go through the editor and leave the size boxes alone. Their next change
            ' multiplies by the new Zoom.
            CtrlLogoEditor1.ZoomIn()
        End If
    End Sub
#End Region

#Region "OUT"
    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            CtrlLogoEditor1.ZoomOut()
        End If
    End Sub
#End Region

#End Region

#Region "UNDO BAR"

#Region "UNDO"
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            ' Undo and Redo use the history held by the editor and do nothing without an open
            ' logo.
            CtrlLogoEditor1.Undo()
        End If
    End Sub
#End Region

#Region "REDO"
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            CtrlLogoEditor1.Redo()
        End If
    End Sub
#End Region

#End Region

#Region "IMAGE LOGO BAR"

    Private Sub btnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            ' Accepts BMP, JPEG and GIF. The file is opened as a Bitmap, and the properties dialog
            ' is prefilled with position 0,0, the image's own size and full opacity 10.
            Dim dlgOpenImg As New OpenFileDialog
            dlgOpenImg.Filter = "All supported format|*.bmp;*.jpg;*.gif"

            If dlgOpenImg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Load images
                Dim bmpImage As New Bitmap(dlgOpenImg.FileName)

                ' Image properties
                Dim frmTemp As New frmImageProperties
                frmTemp.XPosition = 0
                frmTemp.YPosition = 0
                frmTemp.ImgHeight = bmpImage.Height
                frmTemp.ImgWidth = bmpImage.Width
                frmTemp.ImgOpacity = 10

                ' On OK the dialog values are used, adding the fixed 20/5 offset. On Cancel the
                ' image is still added, at that offset with its natural size and full opacity.
                If frmTemp.ShowDialog(Me) = DialogResult.OK Then
                    CtrlLogoEditor1.ImgRec = New Rectangle(20 + frmTemp.XPosition, 5 + frmTemp.YPosition, frmTemp.ImgWidth, frmTemp.ImgHeight)
                    CtrlLogoEditor1.ImgAttributes = SetBackgroundImageOpacity(frmTemp.ImgOpacity)
                    iCurrentOpacity = frmTemp.ImgOpacity
                Else
                    CtrlLogoEditor1.ImgRec = New Rectangle(20, 5, bmpImage.Width, bmpImage.Height)
                    CtrlLogoEditor1.ImgAttributes = SetBackgroundImageOpacity(10)
                    iCurrentOpacity = 10
                End If
                ' The bitmap is kept both in the editor, which paints it, and in m_ModelImage,
                ' which the show/hide command uses to restore it.
                CtrlLogoEditor1.ModelImage = bmpImage
                m_ModelImage = bmpImage

                'Display Image Properties / Delete Image
                ManageImageMenus(True)
            End If
        End If
    End Sub

#End Region

#Region "SHORTCUTS"
    Private Sub btnShortcuts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortcuts.Click
        Dim frmTemp As New frmShortcuts(bLO3Converter) 'If LO3Converter then displau the correct shortcuts template
        frmTemp.Show()
    End Sub
#End Region

#Region "QUIT"
    ''' <summary>
    ''' Has two roles. With no logo open, it closes the window with DialogResult OK. With a logo
    ''' open, it offers to save when the logo is modified and saving is enabled. It then discards
    ''' the editor and resets the name, size boxes, title, format radio and background image,
    ''' leaving the window open.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'CLOSE LOGOEDITOR
        If CtrlLogoEditor1 Is Nothing Then
            DialogResult = DialogResult.OK
            Close()
        Else 'CLOSE CURRENT LOGO + LOGOEDITOR
            If btnSave.Enabled AndAlso Me.Text.EndsWith("*") Then
                If MsgBox(Globalizer.GetString("SaveModifications"), MsgBoxStyle.YesNo, strTitle) = MsgBoxResult.Yes Then
                    ' Save can abandon itself when the user cancels its dialog, but closing goes
                    ' ahead regardless.
                    btnSave.PerformClick()
                Else
                    SaveChanges = False
                End If
            End If
            Me.Controls.Remove(CtrlLogoEditor1)
            CtrlLogoEditor1 = Nothing
            ' Minimum is lowered before Value is set to 0, because NumericUpDown rejects a Value
            ' below Minimum. Both assignments raise ValueChanged, but the editor is already
            ' Nothing, so the handlers do nothing.
            nudHeight.Minimum = 0
            nudHeight.Value = 0
            nudWidth.Minimum = 0
            nudWidth.Value = 0
            txtLogoName.Text = ""
            Me.Text = strTitle

            ' Restores the default LO3 selection; its CheckedChanged sets m_bLO3 True.
            rdbLo3.Checked = True
            ' Background image
            m_ModelImage = Nothing
            ManageImageMenus(False)
        End If


    End Sub
#End Region

#End Region ' File Toolbar

#Region "TOOLS BAR"

#Region "SELECTION"
    Private Sub btnSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelection.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            ' Tool buttons hand a TFDrawingEditor tool to the editor and do nothing without an
            ' open logo.
            CtrlLogoEditor1.ChangeTool(TFDrawingEditor.CtrlDrawingEditor.CTools.Selection)
        End If
    End Sub
#End Region

#Region "INSERT"
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            CtrlLogoEditor1.ChangeTool(TFDrawingEditor.CtrlDrawingEditor.CTools.InsertPoints)
        End If
    End Sub
#End Region


#Region "ADD POINT"
    Private Sub btnAddPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPoint.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            CtrlLogoEditor1.ChangeTool(TFDrawingEditor.CtrlDrawingEditor.CTools.AddPoints)
        End If
    End Sub
#End Region

#Region "RECTANGLE"
    Private Sub btnRect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRect.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            CtrlLogoEditor1.ChangeTool(TFDrawingEditor.CtrlDrawingEditor.CTools.InsertRect)
        End If
    End Sub
#End Region

#Region "ELLIPSE"
    Private Sub btnEllipse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEllipse.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            CtrlLogoEditor1.ChangeTool(TFDrawingEditor.CtrlDrawingEditor.CTools.InsertEllipse)
        End If
    End Sub
#End Region

#Region "FOREEHAND FREE PEN"
    Private Sub btnFreePen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreePen.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            CtrlLogoEditor1.ChangeTool(TFDrawingEditor.CtrlDrawingEditor.CTools.FreePen)
        End If
    End Sub
#End Region

#Region "DELETE POINT"
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Not CtrlLogoEditor1 Is Nothing Then
            ' The Delete button removes the selected points, like plain Delete. Deleting a whole
            ' contour is only available through Ctrl+Delete.
            CtrlLogoEditor1.DeletePoints()
        End If
    End Sub
#End Region

#End Region

#End Region

End Class 'frmEditLogo
