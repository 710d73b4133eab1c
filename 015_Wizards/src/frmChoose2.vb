''' <summary>
''' A modal dialog that lets the user pick one value from a combo box, filled according to the type
''' string passed to the constructor, and returns the pick through DataChoice after OK is pressed.
''' The constructor fills the list with index strings, date format tokens or the numbers 1 to 255,
''' then preselects the first item or shows an initial text. For the UCVariable and FileVariable
''' types, a checkbox reveals a substring group whose begin and end spinners, plus optional left and
''' right selections, are appended to the choice in braces. The selection handlers reset the spinner
''' limits, and the Enter and Escape keys are routed to the OK and Cancel buttons.
''' </summary>
Public Class frmChoose2

#Region "Decalarations"
    Private _strType As String
    ''' <summary>
    ''' Set only in btnOk_Click, so it stays Nothing when the dialog is cancelled.
    ''' </summary>
    Private strDataChoice As String
    ReadOnly Property DataChoice() As String
        Get
            Return strDataChoice
        End Get
    End Property
#End Region

#Region "Form"
    ''' <summary>
    ''' Machine is read only for UCVariable and Counter, and dtFileCounters only for FileCounter,
    ''' which therefore needs a table to be passed.
    ''' </summary>
    Public Sub New(ByVal strType As String, ByVal Machine As CommonStructure.Machine, Optional ByVal strInitial As String = "", Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New()

        Me.InitializeComponent()

        _strType = strType

        SetInterfaceLanguage()

        ' Redraw is suspended while up to 255 items are added, and resumed by EndUpdate at the end
        ' of the constructor.
        Me.cmbChoice.BeginUpdate()

        Me.cmbChoice.Items.Clear()

        Dim i As Integer

        Select Case strType
            Case "FileVariable"
                chkSubstring.Visible = True
                ' FileVariable always offers the five indices 0 to 4, whatever the machine holds.
                For i = 0 To 4
                    cmbChoice.Items.Add(CType(i, String))
                Next i
            Case "UCVariable"
                chkSubstring.Visible = True
                For i = 0 To Machine.Variables.Count - 1
                    cmbChoice.Items.Add(CType(i, String))
                Next i
            Case "Counter"
                Dim j As Integer
                For j = 0 To Machine.Counters.Count - 1
                    cmbChoice.Items.Add(CType(j, String))
                Next j
            Case "FileCounter"
                Dim j As Integer
                For j = 0 To dtFileCounters.Rows.Count - 1
                    cmbChoice.Items.Add(CType(j, String))
                Next
            Case "YYYY"
                cmbChoice.Items.Add("YYYY")
                cmbChoice.Items.Add("YY")
                cmbChoice.Items.Add("Y")
            Case "mm"
                cmbChoice.Items.Add("mm")
                cmbChoice.Items.Add("m")
            ' These four types offer 1 to 255, with no 0 entry.
            Case "Database", "AsciiCode", "Space", "Production"
                For i = 1 To 255
                    cmbChoice.Items.Add(CType(i, String))
                Next i
        End Select

        ' An empty initial value selects the first item; any other value is written as text
        ' instead of being selected by index.
        If strInitial = "" Then
            cmbChoice.SelectedIndex = 0
        Else
            cmbChoice.Text = strInitial
        End If

        cmbChoice.EndUpdate()
    End Sub
#End Region

#Region "Initialization"
    Public Sub SetInterfaceLanguage()
        Dim ML As New NorteDor.CGlobalize

        ML.Globalize(Me)
    End Sub
#End Region

#Region "Ok Cancel"
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Example with no side selections: choice 3, begin 2 and end 5 give "3{2;5}". Index 0 of a
        ' side combo means none, so its text is left out.
        If _strType = "UCVariable" OrElse _strType = "FileVariable" Then
            If Not chkSubstring.Checked Then
                strDataChoice = cmbChoice.Text
            Else
                strDataChoice = cmbChoice.Text & "{"
                If cmbLeftBegin.SelectedIndex > 0 Then
                    strDataChoice &= cmbLeftBegin.Text
                End If
                strDataChoice &= nupBegin.Value.ToString
                If cmbRightBegin.SelectedIndex > 0 Then
                    strDataChoice &= cmbRightBegin.Text
                End If

                strDataChoice &= ";"

                If cmbLeftEnd.SelectedIndex > 0 Then
                    strDataChoice &= cmbLeftEnd.Text
                End If
                strDataChoice &= nupEnd.Value.ToString
                If cmbRightEnd.SelectedIndex > 0 Then
                    strDataChoice &= cmbRightEnd.Text
                End If

                strDataChoice &= "}"
            End If
        Else
            strDataChoice = cmbChoice.Text
        End If

        ' Setting DialogResult closes the modal form, and the caller then reads DataChoice.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmChoose2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyData includes modifier keys, so Shift+Enter matches neither case.
        Select Case e.KeyData
            Case Keys.Enter
                btnOk.PerformClick()

            Case Keys.Escape
                btnCancel.PerformClick()

        End Select
    End Sub
#End Region

#Region "Substring"
    ''' <summary>
    ''' With a left selection, the begin value may go up to 65536. With only a right selection, it
    ''' is forced to 0. With neither, the limit returns to 256.
    ''' </summary>
    Private Sub cmbLeftBegin_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLeftBegin.SelectedIndexChanged
        If cmbLeftBegin.SelectedIndex > 0 Then
            nupBegin.Maximum = 65536
        Else
            If cmbRightBegin.SelectedIndex > 0 Then
                nupBegin.Value = 0
                nupBegin.Maximum = 0
            Else
                nupBegin.Maximum = 256
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing this selection back to index 0 changes nothing, so the begin limit stays as last
    ''' set.
    ''' </summary>
    Private Sub cmbRightBegin_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRightBegin.SelectedIndexChanged
        If cmbRightBegin.SelectedIndex > 0 Then
            If cmbLeftBegin.SelectedIndex <= 0 Then
                nupBegin.Value = 0
                nupBegin.Maximum = 0
            Else
                nupBegin.Maximum = 65536
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same limits to the end spinner as the begin handlers do.
    ''' </summary>
    Private Sub cmbLeftEnd_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLeftEnd.SelectedIndexChanged
        If cmbLeftEnd.SelectedIndex > 0 Then
            nupEnd.Maximum = 65536
        Else
            If cmbRightEnd.SelectedIndex > 0 Then
                nupEnd.Value = 0
                nupEnd.Maximum = 0
            Else
                nupEnd.Maximum = 256
            End If
        End If
    End Sub

    Private Sub cmbRightEnd_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRightEnd.SelectedIndexChanged
        If cmbRightEnd.SelectedIndex > 0 Then
            If cmbLeftEnd.SelectedIndex <= 0 Then
                nupEnd.Value = 0
                nupEnd.Maximum = 0
            Else
                nupEnd.Maximum = 65536
            End If
        End If
    End Sub
#End Region

#Region "Show substring"
    Private Sub chkSubstring_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSubstring.CheckedChanged
        ' The checkbox is made visible only for the two variable types, so the group stays hidden
        ' otherwise.
        gbSubstring.Visible = chkSubstring.Checked
    End Sub
#End Region

#Region "Combox event"
    Private Sub cmbChoice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbChoice.KeyDown
        ' Lets Enter in the list confirm the dialog directly.
        If e.KeyCode = Keys.Enter Then
           btnOk.PerformClick()
        End If
    End Sub

#End Region

End Class
