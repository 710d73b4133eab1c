''' <summary>
''' Dialog that asks the user for a whole number whose allowed range depends on what is being
''' numbered and on the controller generation. The constructor fills the combo box with every
''' allowed value and limits the numeric spinner to the same range. Only the spinner's value is
''' stored, when OK is clicked, and it is read back through NumberChoice. For "MarkingFile" the
''' range is 1 to 999. For "Font" or "Logo" it is 100 to 999 on OHD, BSP and PC, and 0 to 255 on
''' Rainbow.
''' </summary>
Public Class frmChoose

    Public Sub New(strObject As String, CUGeneration As CommonStructure.CUGeneration)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ComboBox.MaxLength = 3

        Me.CancelButton = btnCancel
        Me.AcceptButton = btnOk

        ' tb_Numbers is filled by exactly one branch below, and its length must match the spinner
        ' range so both controls offer the same values.
        Dim tb_Numbers() As Object = Nothing, i As Integer

        Select Case strObject
            Case "MarkingFile"
                ReDim tb_Numbers(998)
                For i = 0 To 998
                    ' Index i holds i + 1, so the 999 slots hold 1 to 999.
                    tb_Numbers(i) = i + 1
                Next
                Me.nudChoose.Minimum = 1
                Me.nudChoose.Maximum = 999
            Case "Font", "Logo"
                Select Case CUGeneration
                    Case CommonStructure.CUGeneration.OHD, CommonStructure.CUGeneration.BSP, CommonStructure.CUGeneration.PC
                        ReDim tb_Numbers(899)
                        For i = 0 To 899
                            ' Index i holds i + 100, so index 0 holds 100 and index 899 holds 999.
                            tb_Numbers(i) = i + 100
                        Next
                        Me.nudChoose.Minimum = 100
                        Me.nudChoose.Maximum = 999
                    Case CommonStructure.CUGeneration.Rainbow
                        ReDim tb_Numbers(255)
                        For i = 0 To 255
                            tb_Numbers(i) = i
                        Next
                        Me.nudChoose.Minimum = 0
                        Me.nudChoose.Maximum = 255
                        ' Rainbow is the only case that starts the spinner at its maximum, 255;
                        ' the other cases keep the spinner's initial value.
                        Me.nudChoose.Value = Me.nudChoose.Maximum
                End Select
        End Select

        Me.ComboBox.BeginUpdate()
        Me.ComboBox.Items.Clear()
        Me.ComboBox.Items.AddRange(tb_Numbers)
        ' Selects the first entry, which is the smallest allowed number.
        Me.ComboBox.SelectedIndex = 0
        Me.ComboBox.EndUpdate()

        'Internationalization
        SetInterfaceLanguage()

    End Sub

    Private iNumberChoice As Integer

#Region "Properties"

    ''' <summary>
    ''' Gives the value boxed as Object; it stays 0 unless OK was clicked.
    ''' </summary>
    Public ReadOnly Property NumberChoice() As Object
        Get
            Return Me.iNumberChoice
        End Get
    End Property


#End Region

#Region "Methods"

    Private Sub SetInterfaceLanguage()

        Dim objGlobalizer As New NorteDor.CGlobalize
        objGlobalizer.Globalize(Me)

    End Sub


#End Region

#Region "Events Subs"

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The result comes from the spinner, not the combo box, and its Decimal value is narrowed
        ' to Integer.
        Me.iNumberChoice = Me.nudChoose.Value
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmChoose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selects the whole spinner text so that typing replaces the current value.
        Me.nudChoose.Select(0, Me.nudChoose.Text.Length)
    End Sub

#End Region

End Class
