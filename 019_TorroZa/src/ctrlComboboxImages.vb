Public Class ctrlComboboxImages

    Private m_imgList As ImageList

    Public Sub New(ByVal imgList As ImageList)
        ' Call the base constructor first
        MyBase.New()
        ' This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        Dim i As Integer

        Me.m_imgList = imgList
        ' Item text is never shown; each item's index picks the image at the same position, so one
        ' item is added per image.
        Dim strList(m_imgList.Images.Count - 1) As String
        For i = 0 To m_imgList.Images.Count - 1
            strList(i) = "Item " & i.ToString
        Next i
        MyBase.Items.AddRange(strList)
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
        ' OwnerDrawVariable makes the list call OnMeasureItem and OnDrawItem for every row.
        MyBase.DrawMode = DrawMode.OwnerDrawVariable

        ' Set up some ComboBox properties
        MyBase.ItemHeight = m_imgList.ImageSize.Height
        MyBase.Width = m_imgList.ImageSize.Width + 22
        MyBase.MaxDropDownItems = Math.Max(1, Math.Min(100, m_imgList.Images.Count))
    End Sub

    ' Handle the spacebar to show the combo's list
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' MyBase is not called, so KeyPress handlers of this control receive nothing.
        If e.KeyChar = Convert.ToChar(32) Then Me.DroppedDown = True
    End Sub

    ' Change the color when the control receives focus
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        Me.BackColor = Color.Lavender
        MyBase.OnGotFocus(e)
    End Sub

    ' Change the color when the control loses focus
    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        Me.BackColor = Color.White
        MyBase.OnLostFocus(e)
    End Sub

    ' Draw the image and separator for each of the items
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' Check that an item is being drawn
        If e.Index <> -1 Then
            ' Draw the image
            e.Graphics.DrawImage(m_imgList.Images(e.Index), e.Bounds.Left, e.Bounds.Top)
            ' One item per image, so the last row gets no separator.
            If Me.DroppedDown AndAlso e.Index <> m_imgList.Images.Count - 1 Then
                ' Draw a separator line
                Using sepPen As New Pen(Color.Lavender, 2)
                    e.Graphics.DrawLine(sepPen, e.Bounds.Left, e.Bounds.Top + _
                       e.Bounds.Height - 2, e.Bounds.Left + e.Bounds.Width, _
                       e.Bounds.Top + e.Bounds.Height - 2)
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rows are 4 pixels taller than the images, e.g. 16-pixel images give 20-pixel rows; the
    ''' 2-pixel separator sits in that margin.
    ''' </summary>
    Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        ' Set the ItemHeight to allow for the separator line
        e.ItemHeight = m_imgList.ImageSize.Height + 4
        e.ItemWidth = m_imgList.ImageSize.Width
        MyBase.ItemHeight = e.ItemHeight
    End Sub

    ' Change the background to white when the drop down part is opened
    Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
        Me.BackColor = Color.White
        MyBase.OnDropDown(e)
    End Sub

End Class
