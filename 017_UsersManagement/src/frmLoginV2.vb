Imports System.Windows.Forms

Public Class frmLoginV2

  Private database As Database.CDatabase

  Private tbUsers As New DataTable
  Private tbGroupsWithoutPassword As New DataTable

  Private m_dtrBlockAccess As DataRow
  Private m_dtrCUAccess As DataRow
  Private m_dtrMenuAccess As DataRow
  Private m_Group As String
  ''' <summary>
  ''' Starts as "Admin" and is replaced by the combo text at the start of every OK click, even when
  ''' the password is then rejected, so UserName reports the last name tried.
  ''' </summary>
  Private strUserName As String = "Admin"

  Private Globalizer As New NorteDor.CGlobalize

#Region "Properties"

  Public ReadOnly Property dtrBlockAccess() As DataRow
    Get
      Return m_dtrBlockAccess
    End Get
  End Property

  Public ReadOnly Property dtrCUAccess() As DataRow
    Get
      Return m_dtrCUAccess
    End Get
  End Property

  Public ReadOnly Property dtrMenuAccess() As DataRow
    Get
      Return m_dtrMenuAccess
    End Get
  End Property

  Public ReadOnly Property LastAccessMode() As String
    Get
      Return m_Group
    End Get
  End Property

  ''' <summary>
  ''' Reads straight through to the shared parameters object, whose flag btnOk_Click sets on a
  ''' successful login.
  ''' </summary>
  Public ReadOnly Property AdminMode() As Boolean
    Get
      Return m_ApplicationParameters.AdminMode
    End Get
  End Property


  Public ReadOnly Property UserName() As String
    Get
      Return strUserName
    End Get
  End Property

  ''' <summary>
  ''' Index 0 is always "Admin" and index i+1 is Operators(i), because of the fill order in the
  ''' constructor. Setting it raises SelectedIndexChanged, which updates the password box's
  ''' visibility.
  ''' </summary>
  Public WriteOnly Property DefaultUser() As Int32
    Set(ByVal Value As Int32)
      cmbUsers.SelectedIndex = Value
    End Set
  End Property

#End Region


  Private m_ApplicationParameters As CommonStructure.ApplicationParameters
  Public Sub New(ByRef oApplicationParameters As CommonStructure.ApplicationParameters)

    ' Cet appel est requis par le concepteur.
    InitializeComponent()

    ' Activer les thèmes Windows XP pour les contrôles
    Application.EnableVisualStyles()

    ' Later logins write AdminMode and ConnectedUserName back through this held reference.
    m_ApplicationParameters = oApplicationParameters

    AcceptButton = btnOk

    txtPassword.Text = ""

    ' Alimente la combobox des utilisateurs
    cmbUsers.BeginUpdate()

    ' "Admin" is added first so that index 0 means the administrator, which the
    ' SelectedIndexChanged handler relies on. With an empty Operators array, GetUpperBound(0) is
    ' -1 and only "Admin" is listed.
    cmbUsers.Items.Add("Admin")

    For i As Int32 = 0 To Me.m_ApplicationParameters.Operators.GetUpperBound(0)
      cmbUsers.Items.Add(Me.m_ApplicationParameters.Operators(i).Name)
    Next i

    cmbUsers.EndUpdate()


    'Globalisation
    Globalizer.Globalize(Me)
    pctIdentification.BackColor = m_ApplicationParameters.MainColor
    btnOk.BackColor = m_ApplicationParameters.SecondaryColor
    btnCancel.BackColor = m_ApplicationParameters.SecondaryColor

  End Sub


  Private Sub frmLoginV2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    cmbUsers.Focus()
  End Sub

  Private Sub cmbUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUsers.SelectedIndexChanged
    ' Any index above 0 is an operator. Index 0 (Admin) and -1 (no selection) both fall to the
    ' Else branch, so the box is shown.
    If cmbUsers.SelectedIndex > 0 Then
      'Si l'utilisateur n'est pas admin, le mot de passe est affiché
      'selon le parametre sélectionné par l'admin lors du dernier accès
      txtPassword.Visible = m_ApplicationParameters.AccessParameters.PasswordForOperators
    Else
      txtPassword.Visible = True
    End If

  End Sub

  ''' <summary>
  ''' Setting DialogResult to OK closes a modal dialog. On a wrong password it is left unset, so the
  ''' form stays open for another try.
  ''' </summary>
  Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

    'We keep the last application access mode
    strUserName = cmbUsers.Text

    ' The administrator is recognised by the displayed text, not by the selected index.
    If cmbUsers.Text = "Admin" Then
      If txtPassword.Text = m_ApplicationParameters.AdminPass Then
        'if the admin is connected : AdminMode = True
        m_ApplicationParameters.ConnectedUserName = "Admin"
        m_ApplicationParameters.AdminMode = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Else
        'Mot de passe erroné
        MsgBox(Globalizer.GetString("WrongPassword"), MsgBoxStyle.Information, cmbUsers.Text)
      End If
    Else
      'Lecture du mot de passe de l'utilisateur
      If m_ApplicationParameters.AccessParameters.PasswordForOperators Then

        ' The loop does not stop at the first match, so every operator whose name equals the
        ' selection is checked in turn.
        For i As Int32 = 0 To Me.m_ApplicationParameters.Operators.GetUpperBound(0)

          If Me.cmbUsers.Text = m_ApplicationParameters.Operators(i).Name Then

            If txtPassword.Text = m_ApplicationParameters.Operators(i).Password Then
              'if operators are connected : AdminMode = False
              m_ApplicationParameters.AdminMode = False
              m_ApplicationParameters.ConnectedUserName = Me.cmbUsers.Text
              Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Else
              'Mot de passe erroné
              MsgBox(Globalizer.GetString("WrongPassword"), MsgBoxStyle.Information, cmbUsers.Text)
              ' The password box is cleared and refocused so the user can retype at once.
              txtPassword.Text = ""
              txtPassword.Focus()

            End If
          End If
        Next i
      Else


        'if operators are connected : AdminMode = False
        m_ApplicationParameters.AdminMode = False
        m_ApplicationParameters.ConnectedUserName = Me.cmbUsers.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

      End If
    End If

  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Close after setting Cancel ends the form whether it was shown modally or not.
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub


End Class
