''' <summary>
''' Text tool window of CtrlDrawingEditor: the text, its position and height, and the PO2 font
''' that draws it. Every change raises TextChanged, on which the editor redraws its preview; the
''' editor turns the text into contours when the window closes.
''' </summary>
Public Class frmTextParameters

    Public MyFont As New ValsaRia.CFontPO2

    Private Sub ParametersChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged, nudX.ValueChanged, nudY.ValueChanged, nudHeight.ValueChanged
        OnTextChanged(e)
    End Sub

    Private Sub btnFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "PO2 / POL|*.PO2;*.POL"
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            MyFont.Load(dlg.FileName)
            OnTextChanged(e)
        End If
    End Sub

End Class
