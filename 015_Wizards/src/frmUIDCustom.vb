''' <summary>
''' A dialog for editing three title/content pairs belonging to one of four custom identifier
''' formats, chosen by the format code "05", "06", "12" or "DD" passed to the constructor. The
''' constructor keeps the shared application parameters and the format code, then translates the
''' form. The Load handler copies the matching pairs into six text boxes. The OK handler copies the
''' boxes back into the parameters and writes them through the RegEdit key for that format, so both
''' the in-memory copy and the stored copy change. Callers read the edited values afterwards through
''' the four read-only properties.
''' </summary>
Public Class frmUIDCustom
    ''' <summary>
    ''' Translation helper: it localizes the form's controls and supplies the caption text.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Format code that picks which of the four custom structures Load fills from and OK writes to;
    ''' a code other than the four handled ones makes both handlers do nothing.
    ''' </summary>
    Private strFormat As String
    ''' <summary>
    ''' Parameters received in the constructor; OK writes into this field, and the properties read
    ''' from it.
    ''' </summary>
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters

    ''' <summary>
    ''' Returns the "05" data from the held parameters, which includes any edits saved by OK; the
    ''' other three properties do the same for their own formats.
    ''' </summary>
    ReadOnly Property UIDCustom05() As CommonStructure.UID05CustomStruct
        Get
            Return m_ApplicationParameters.UID05Custom
        End Get
    End Property

    ReadOnly Property UIDCustom06() As CommonStructure.UID06CustomStruct
        Get
            Return m_ApplicationParameters.UID06Custom
        End Get
    End Property

    ReadOnly Property UIDCustom12() As CommonStructure.UID12CustomStruct
        Get
            Return m_ApplicationParameters.UID12Custom
        End Get
    End Property

    ReadOnly Property UIDCustomDD() As CommonStructure.UIDDDCustomStruct
        Get
            Return m_ApplicationParameters.UIDDDCustom
        End Get
    End Property

    ''' <summary>
    ''' Format is expected to be one of "05", "06", "12" or "DD", matching the Select Case branches
    ''' in Load and OK.
    ''' </summary>
    Public Sub New(ByRef ApplicationParams As CommonStructure.ApplicationParameters, ByVal Format As String)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        m_ApplicationParameters = ApplicationParams
        ' Both fields must be set before SetInterfaceLanguage, because the caption built there
        ' appends strFormat; InitializeComponent must come first so the controls exist when
        ' Globalize runs.
        strFormat = Format
        ' Add any initialization after the InitializeComponent() call.
        Me.SetInterfaceLanguage()
    End Sub

    ''' <summary>
    ''' Runs after the constructor, so the parameters and format code are already in place; it fills
    ''' all six boxes from the selected structure.
    ''' </summary>
    Private Sub frmUIDCustom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each branch maps Custom1 to Custom3 onto boxes 1 to 3 in the same order OK reads them
        ' back; an unknown code leaves the boxes as the designer set them.
        Select Case strFormat
            Case "05"
                txtTitleCustom1.Text = m_ApplicationParameters.UID05Custom.Custom1.Title
                txtContentCustom1.Text = m_ApplicationParameters.UID05Custom.Custom1.Content
                txtTitleCustom2.Text = m_ApplicationParameters.UID05Custom.Custom2.Title
                txtContentCustom2.Text = m_ApplicationParameters.UID05Custom.Custom2.Content
                txtTitleCustom3.Text = m_ApplicationParameters.UID05Custom.Custom3.Title
                txtContentCustom3.Text = m_ApplicationParameters.UID05Custom.Custom3.Content
            Case "06"
                txtTitleCustom1.Text = m_ApplicationParameters.UID06Custom.Custom1.Title
                txtContentCustom1.Text = m_ApplicationParameters.UID06Custom.Custom1.Content
                txtTitleCustom2.Text = m_ApplicationParameters.UID06Custom.Custom2.Title
                txtContentCustom2.Text = m_ApplicationParameters.UID06Custom.Custom2.Content
                txtTitleCustom3.Text = m_ApplicationParameters.UID06Custom.Custom3.Title
                txtContentCustom3.Text = m_ApplicationParameters.UID06Custom.Custom3.Content
            Case "12"
                txtTitleCustom1.Text = m_ApplicationParameters.UID12Custom.Custom1.Title
                txtContentCustom1.Text = m_ApplicationParameters.UID12Custom.Custom1.Content
                txtTitleCustom2.Text = m_ApplicationParameters.UID12Custom.Custom2.Title
                txtContentCustom2.Text = m_ApplicationParameters.UID12Custom.Custom2.Content
                txtTitleCustom3.Text = m_ApplicationParameters.UID12Custom.Custom3.Title
                txtContentCustom3.Text = m_ApplicationParameters.UID12Custom.Custom3.Content

            Case "DD"
                txtTitleCustom1.Text = m_ApplicationParameters.UIDDDCustom.Custom1.Title
                txtContentCustom1.Text = m_ApplicationParameters.UIDDDCustom.Custom1.Content
                txtTitleCustom2.Text = m_ApplicationParameters.UIDDDCustom.Custom2.Title
                txtContentCustom2.Text = m_ApplicationParameters.UIDDDCustom.Custom2.Content
                txtTitleCustom3.Text = m_ApplicationParameters.UIDDDCustom.Custom3.Title
                txtContentCustom3.Text = m_ApplicationParameters.UIDDDCustom.Custom3.Content
        End Select
    End Sub

#Region "Translation"
    ''' <summary>
    ''' Globalize is given the whole form; the caption is then set by hand because it adds the
    ''' format code to a translated string.
    ''' </summary>
    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)

        ' For example, format "12" gives the translated text of "btnCustomIdConfig", then " - 12".
        Me.Text = Globalizer.GetString("btnCustomIdConfig") + " - " + strFormat
    End Sub

#End Region


    ''' <summary>
    ''' Saves the six boxes for the current format only; the other three formats' data are not
    ''' touched.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Select Case strFormat
            Case "05"
                ' The in-memory structure is updated first so the properties return the new text
                ' even though the dialog then closes.
                m_ApplicationParameters.UID05Custom.Custom1.Title = txtTitleCustom1.Text
                m_ApplicationParameters.UID05Custom.Custom1.Content = txtContentCustom1.Text
                m_ApplicationParameters.UID05Custom.Custom2.Title = txtTitleCustom2.Text
                m_ApplicationParameters.UID05Custom.Custom2.Content = txtContentCustom2.Text
                m_ApplicationParameters.UID05Custom.Custom3.Title = txtTitleCustom3.Text
                m_ApplicationParameters.UID05Custom.Custom3.Content = txtContentCustom3.Text


                ' Value names pair Title and Content with the slot number 1 to 3; the same names
                ' are used under each format's key, so only the key differs between branches.
                CommonStructure.RegEdit.keyUIDCustom05.SetValue("Title1", txtTitleCustom1.Text)
                CommonStructure.RegEdit.keyUIDCustom05.SetValue("Content1", txtContentCustom1.Text)

                CommonStructure.RegEdit.keyUIDCustom05.SetValue("Title2", txtTitleCustom2.Text)
                CommonStructure.RegEdit.keyUIDCustom05.SetValue("Content2", txtContentCustom2.Text)

                CommonStructure.RegEdit.keyUIDCustom05.SetValue("Title3", txtTitleCustom3.Text)
                CommonStructure.RegEdit.keyUIDCustom05.SetValue("Content3", txtContentCustom3.Text)

            Case "06"
                m_ApplicationParameters.UID06Custom.Custom1.Title = txtTitleCustom1.Text
                m_ApplicationParameters.UID06Custom.Custom1.Content = txtContentCustom1.Text
                m_ApplicationParameters.UID06Custom.Custom2.Title = txtTitleCustom2.Text
                m_ApplicationParameters.UID06Custom.Custom2.Content = txtContentCustom2.Text
                m_ApplicationParameters.UID06Custom.Custom3.Title = txtTitleCustom3.Text
                m_ApplicationParameters.UID06Custom.Custom3.Content = txtContentCustom3.Text

                CommonStructure.RegEdit.keyUIDCustom06.SetValue("Title1", txtTitleCustom1.Text)
                CommonStructure.RegEdit.keyUIDCustom06.SetValue("Content1", txtContentCustom1.Text)
                CommonStructure.RegEdit.keyUIDCustom06.SetValue("Title2", txtTitleCustom2.Text)
                CommonStructure.RegEdit.keyUIDCustom06.SetValue("Content2", txtContentCustom2.Text)
                CommonStructure.RegEdit.keyUIDCustom06.SetValue("Title3", txtTitleCustom3.Text)
                CommonStructure.RegEdit.keyUIDCustom06.SetValue("Content3", txtContentCustom3.Text)

            Case "12"
                m_ApplicationParameters.UID12Custom.Custom1.Title = txtTitleCustom1.Text
                m_ApplicationParameters.UID12Custom.Custom1.Content = txtContentCustom1.Text
                m_ApplicationParameters.UID12Custom.Custom2.Title = txtTitleCustom2.Text
                m_ApplicationParameters.UID12Custom.Custom2.Content = txtContentCustom2.Text
                m_ApplicationParameters.UID12Custom.Custom3.Title = txtTitleCustom3.Text
                m_ApplicationParameters.UID12Custom.Custom3.Content = txtContentCustom3.Text

                CommonStructure.RegEdit.keyUIDCustom12.SetValue("Title1", txtTitleCustom1.Text)
                CommonStructure.RegEdit.keyUIDCustom12.SetValue("Content1", txtContentCustom1.Text)
                CommonStructure.RegEdit.keyUIDCustom12.SetValue("Title2", txtTitleCustom2.Text)
                CommonStructure.RegEdit.keyUIDCustom12.SetValue("Content2", txtContentCustom2.Text)
                CommonStructure.RegEdit.keyUIDCustom12.SetValue("Title3", txtTitleCustom3.Text)
                CommonStructure.RegEdit.keyUIDCustom12.SetValue("Content3", txtContentCustom3.Text)

            Case "DD"
                m_ApplicationParameters.UIDDDCustom.Custom1.Title = txtTitleCustom1.Text
                m_ApplicationParameters.UIDDDCustom.Custom1.Content = txtContentCustom1.Text
                m_ApplicationParameters.UIDDDCustom.Custom2.Title = txtTitleCustom2.Text
                m_ApplicationParameters.UIDDDCustom.Custom2.Content = txtContentCustom2.Text
                m_ApplicationParameters.UIDDDCustom.Custom3.Title = txtTitleCustom3.Text
                m_ApplicationParameters.UIDDDCustom.Custom3.Content = txtContentCustom3.Text

                CommonStructure.RegEdit.keyUIDCustomDD.SetValue("Title1", txtTitleCustom1.Text)
                CommonStructure.RegEdit.keyUIDCustomDD.SetValue("Content1", txtContentCustom1.Text)
                CommonStructure.RegEdit.keyUIDCustomDD.SetValue("Title2", txtTitleCustom2.Text)
                CommonStructure.RegEdit.keyUIDCustomDD.SetValue("Content2", txtContentCustom2.Text)
                CommonStructure.RegEdit.keyUIDCustomDD.SetValue("Title3", txtTitleCustom3.Text)
                CommonStructure.RegEdit.keyUIDCustomDD.SetValue("Content3", txtContentCustom3.Text)
        End Select

        ' Set before Close so a caller using ShowDialog sees OK; this is set even when the format
        ' code matched no branch.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without changing the parameters or the stored values; a modal dialog closed this way
    ''' reports Cancel to its caller.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
