' Dialog for editing a date and a time in two pickers, seeded from its constructor; on Apply it
' writes the chosen day, month, year and hour, minute, second back to the given Uc as strings and
' closes, while Cancel closes without writing.
Partial Public Class frmManual
    Dim m_Uc As UCTranslation.Uc

    Public Sub New(ByVal UC As UCTranslation.Uc, ByVal UCDate As Date, ByVal UCHour As Date)
        Me.InitializeComponent()
        Me.m_Uc = UC

        Me.dtpUCDate.Format = DateTimePickerFormat.Custom
        ' Quoted separators stay literal, so slashes and colons show whatever the culture's
        ' separators are.
        Me.dtpUCDate.CustomFormat = "dd'/'MM'/'yyyy"

        Me.dtpUCHour.Format = DateTimePickerFormat.Custom
        Me.dtpUCHour.CustomFormat = "HH':'mm':'ss"

        Me.dtpUCDate.Value = UCDate
        Me.dtpUCHour.Value = UCHour

        Me.SetInterfaceLanguage()
    End Sub 'New

    Public Sub SetInterfaceLanguage()
        Dim oTFLang As New NorteDor.CGlobalize
        oTFLang.Globalize(Me)
    End Sub

    ''' <summary>
    ''' Wired to btnApply.Click despite its name.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Components go as unpadded numbers, so day 5 of month 3 is sent as "5" and "3".
        m_Uc.SetDateValue(Me.dtpUCDate.Value.Day.ToString, Me.dtpUCDate.Value.Month.ToString, Me.dtpUCDate.Value.Year.ToString)
        m_Uc.SetHourValue(Me.dtpUCHour.Value.Hour.ToString, Me.dtpUCHour.Value.Minute.ToString, Me.dtpUCHour.Value.Second.ToString)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
