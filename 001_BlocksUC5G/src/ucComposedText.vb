''' <summary>
''' Shows a composition, held in a Collection of line-feed-separated strings, as a row of child
''' controls: code images in PictureBoxes, literal text in large bold labels, and parameter names in
''' small blue bordered labels. The composition comes in through SetCompo or through the constructor
''' that takes it, and both paths call RefreshCompo straight away. The parameterless constructor
''' builds nothing, so m_Compo stays Nothing until one of those paths runs. RefreshCompo disposes
''' every existing child and then rebuilds them all from m_Compo, in collection order. It reads each
''' entry's kind and leaves the creation of each child to AddImageCode, AddLabel and
''' AddCodeParamsLabel.
''' </summary>
Public Class ucComposedText

    ''' <summary>
    ''' The Collection is 1-based, and each entry is a String of the form kind, then Chr(10), then
    ''' an optional parameter.
    ''' </summary>
    Dim m_Compo As Collection

    ''' <summary>
    ''' Setting this replaces the composition and rebuilds the display at once; setting Nothing
    ''' makes RefreshCompo throw when it reads Count.
    ''' </summary>
    Public WriteOnly Property SetCompo As Collection
        Set(value As Collection)
            m_Compo = value
            RefreshCompo()
        End Set
    End Property


    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.BackColor = SystemColors.Window
        Me.AutoScroll = True
        ' Images are 20 pixels high with a top margin of 3, which gives 23 pixels and fits within
        ' this height of 28; AutoScroll lets content beyond the visible area be reached by
        ' scrolling.
        Me.Height = 28
    End Sub

    Public Sub New(Compo As Collection)
        ' Runs the designer initialisation and the default styling before m_Compo is assigned and
        ' the children are built.
        Me.new()
        m_Compo = Compo
        RefreshCompo()
    End Sub

    Private Sub RefreshCompo()

        ' Walks backwards because disposing a child also removes it from Controls, so going
        ' forwards would skip items as the indices shift.
        For iControl As Integer = Me.Controls.Count - 1 To 0 Step -1
            Dim ctl As Control = Me.Controls(iControl)
            Dim oldImage As Image = Nothing
            ' A PictureBox does not dispose its Image when it is disposed, so the image is
            ' captured first and disposed separately.
            If TypeOf ctl Is PictureBox Then oldImage = DirectCast(ctl, PictureBox).Image
            ctl.Dispose()
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Next
        ' Ensures the collection is empty before the rebuild, even if some child was not removed
        ' by its disposal.
        Me.Controls.Clear()

        For iComposition As Integer = 1 To m_Compo.Count
            ' Only the first two lines are used. Any kind that reads item(1) needs a line feed in
            ' its entry; otherwise indexing item(1) throws IndexOutOfRangeException.
            Dim item() As String = m_Compo.Item(iComposition).Split(Chr(10))

            ' Kinds that match no Case add nothing, and there is no Case Else, so such entries are
            ' skipped silently.
            Select Case item(0)
                Case "FreeText"
                    AddLabel(item(1))
                Case "UCVariable"
                    Dim pic As New PictureBox
                    pic.Size = New Size(40, 20)
                    pic.Margin = New Padding(0, 3, 0, 0)

                    ' Without a brace, the whole parameter is an index into ilVariables, so "3"
                    ' shows image 3.
                    If item(1).IndexOf("{") = -1 Then
                        pic.Image = ilVariables.Images(CInt(item(1)))
                        Me.Controls.Add(pic)
                    Else ' variable name
                        ' With a brace, the number before it is offset by 10, so "3{Speed}" gives
                        ' CDbl("3") + 10 = 13 and shows image 13, followed by the name.
                        pic.Image = ilVariables.Images(CInt(CDbl(item(1).Substring(0, item(1).IndexOf("{"))) + 10))
                        Me.Controls.Add(pic)
                        ' Takes the text between the first "{" and the first "}", giving "Speed"
                        ' for "3{Speed}". A "}" must follow the "{", or the computed length is
                        ' negative and Substring throws.
                        Dim varname As String = item(1).Substring(item(1).IndexOf("{") + 1, item(1).IndexOf("}") - item(1).IndexOf("{") - 1)
                        AddCodeParamsLabel(varname)
                        ' The narrow endv image closes the named parameter, just as in the
                        ' Database, Production and named Vm cases.
                        AddImageCode(My.Resources.UCCodes.endv, 20)
                    End If

                Case "FileVariable"
                    Dim pic As New PictureBox
                    pic.Size = New Size(40, 20)
                    pic.Margin = New Padding(0, 3, 0, 0)

                    If item(1).IndexOf("{") = -1 Then
                        pic.Image = ilFileVariables.Images(CInt(item(1)))
                        Me.Controls.Add(pic)
                    Else ' variable name
                        ' This works the same way as the UCVariable branch, but the offset into
                        ' ilFileVariables is 5, so "2{Lot}" shows image 7.
                        pic.Image = ilFileVariables.Images(CInt(CDbl(item(1).Substring(0, item(1).IndexOf("{"))) + 5))
                        Me.Controls.Add(pic)
                        Dim varname As String = item(1).Substring(item(1).IndexOf("{") + 1, item(1).IndexOf("}") - item(1).IndexOf("{") - 1)
                        AddCodeParamsLabel(varname)
                        AddImageCode(My.Resources.UCCodes.endv, 20)
                    End If

                Case "Counter"
                    AddImageCode(ilCounters.Images(CInt(item(1))))
                Case "FileCounter"
                    AddImageCode(ilFileCounters.Images(CInt(item(1))))

                ' The kind string "[)>" is compared literally and maps to the bs image.
                Case "[)>"
                    AddImageCode(My.Resources.UCCodes.bs)

                Case "Database"
                    AddImageCode(My.Resources.UCCodes.fn, 20)
                    AddCodeParamsLabel(item(1))
                    AddImageCode(My.Resources.UCCodes.endv, 20)

                Case "JS"
                    AddImageCode(My.Resources.UCCodes.js)
                Case "DS"
                    AddImageCode(My.Resources.UCCodes.ds)
                Case "DD"
                    AddImageCode(My.Resources.UCCodes.dd)
                Case "CCC"
                    AddImageCode(My.Resources.UCCodes.ccc)
                ' Date and time formats are built from one image per field, with literal separator
                ' labels between the fields.
                Case "DD/MM/YY"
                    AddImageCode(My.Resources.UCCodes.dd)
                    AddLabel("/")
                    AddImageCode(My.Resources.UCCodes.mm)
                    AddLabel("/")
                    AddImageCode(My.Resources.UCCodes.y2)
                Case "DD/MM/YYYY"
                    AddImageCode(My.Resources.UCCodes.dd)
                    AddLabel("/")
                    AddImageCode(My.Resources.UCCodes.mm)
                    AddLabel("/")
                    AddImageCode(My.Resources.UCCodes.y4)
                Case "DD/MM/YYYY hh:mm"
                    AddImageCode(My.Resources.UCCodes.dd)
                    AddLabel("/")
                    AddImageCode(My.Resources.UCCodes.mm)
                    AddLabel("/")
                    AddImageCode(My.Resources.UCCodes.y4)
                    AddLabel(" ")
                    AddImageCode(My.Resources.UCCodes.hh)
                    AddLabel(":")
                    AddImageCode(My.Resources.UCCodes.mmm)
                Case "DD/MM/YYYY hh:mm:ss"
                    AddImageCode(My.Resources.UCCodes.dd)
                    AddLabel("/")
                    AddImageCode(My.Resources.UCCodes.mm)
                    AddLabel("/")
                    AddImageCode(My.Resources.UCCodes.y4)
                    AddLabel(" ")
                    AddImageCode(My.Resources.UCCodes.hh)
                    AddLabel(":")
                    AddImageCode(My.Resources.UCCodes.mmm)
                    AddLabel(":")
                    AddImageCode(My.Resources.UCCodes.ss)
                Case "hh:mm:ss"
                    AddImageCode(My.Resources.UCCodes.hh)
                    AddLabel(":")
                    AddImageCode(My.Resources.UCCodes.mmm)
                    AddLabel(":")
                    AddImageCode(My.Resources.UCCodes.ss)
                Case "hh:mm"
                    AddImageCode(My.Resources.UCCodes.hh)
                    AddLabel(":")
                    AddImageCode(My.Resources.UCCodes.mmm)
                Case "EOT"
                    AddImageCode(My.Resources.UCCodes.eot)
                Case "GS"
                    AddImageCode(My.Resources.UCCodes.gs)
                Case "HN"
                    AddImageCode(My.Resources.UCCodes.head_name)
                Case "hh"
                    AddImageCode(My.Resources.UCCodes.hh)
                Case "HS"
                    AddImageCode(My.Resources.UCCodes.hs)
                Case "IP"
                    AddImageCode(My.Resources.UCCodes.ip)
                Case "Vm"
                    ' A Vm entry that has a braced name swaps the vm image for vm_ and then shows
                    ' the name, framed as in the variable cases.
                    If item(1).IndexOf("{") = -1 Then
                        AddImageCode(My.Resources.UCCodes.vm)
                    Else
                        AddImageCode(My.Resources.UCCodes.vm_)
                        Dim varname As String = item(1).Substring(item(1).IndexOf("{") + 1, item(1).IndexOf("}") - item(1).IndexOf("{") - 1)
                        AddCodeParamsLabel(varname)
                        AddImageCode(My.Resources.UCCodes.endv, 20)
                    End If

                Case "MAC"
                    AddImageCode(My.Resources.UCCodes.mac)

                Case "MD"
                    AddImageCode(My.Resources.UCCodes.md)
                Case "mm"
                    ' The parameter chooses the image: "mm" maps to mmm and "m" maps to m. Any
                    ' other parameter adds nothing.
                    Select Case item(1)
                        Case "mm"
                            AddImageCode(My.Resources.UCCodes.mmm)
                        Case "m"
                            AddImageCode(My.Resources.UCCodes.m)
                    End Select

                Case "MM"
                    AddImageCode(My.Resources.UCCodes.mm)
                Case "MS"
                    AddImageCode(My.Resources.UCCodes.ms)
                Case "CM"
                    AddImageCode(My.Resources.UCCodes.all_marking)
                Case "OperatorName"
                    AddImageCode(My.Resources.UCCodes._on)

                Case "Production"
                    AddImageCode(My.Resources.UCCodes.pn, 20)
                    AddCodeParamsLabel(item(1))
                    AddImageCode(My.Resources.UCCodes.endv, 20)

                Case "RS"
                    AddImageCode(My.Resources.UCCodes.rs)
                Case "ss"
                    AddImageCode(My.Resources.UCCodes.ss)
                Case "Q"
                    AddImageCode(My.Resources.UCCodes.q)
                Case "SN"
                    AddImageCode(My.Resources.UCCodes.sn)
                ' Symbol kinds are shown as text; the kind string itself becomes the label, and no
                ' parameter is read.
                Case "²", "°C", "©", "³", "½", "Ø", """", "»", "«", "€", "£", "®", "µ", "Ω", "π", "±", "¼", "’", "‘", "™", "¾", "¥"
                    AddLabel(item(0))
                Case "NM"
                    AddImageCode(My.Resources.UCCodes.number_marking)
                Case "UN"
                    AddImageCode(My.Resources.UCCodes.uc_name)
                Case "WW"
                    AddImageCode(My.Resources.UCCodes.ww)
                Case "YYYY"
                    ' "YYYY", "YY" and "Y" select the four-, two- and one-digit year images. Any
                    ' other parameter adds nothing.
                    Select Case item(1)
                        Case "YYYY"
                            AddImageCode(My.Resources.UCCodes.y4)
                        Case "YY"
                            AddImageCode(My.Resources.UCCodes.y2)
                        Case "Y"
                            AddImageCode(My.Resources.UCCodes.y1)
                    End Select

                Case "YS"
                    AddImageCode(My.Resources.UCCodes.ys)

            End Select

        Next
    End Sub

    ''' <summary>
    ''' The default width of 40 is used for full code images. Callers pass 20 for the narrow ones
    ''' that frame a parameter label.
    ''' </summary>
    Private Sub AddImageCode(img As Image, Optional width As Integer = 40)
        Dim pic As New PictureBox
        pic.Size = New Size(width, 20)
        pic.Margin = New Padding(1, 3, 0, 0)
        pic.Image = img
        Me.Controls.Add(pic)
    End Sub

    Private Sub AddLabel(text As String)
        Dim lbl As New Label
        lbl.Font = New Font("Microsoft Sans Serif", 15.75, FontStyle.Bold)
        lbl.AutoSize = True
        lbl.Margin = New Padding(0)
        lbl.Text = text
        ' With UseMnemonic off, an "&" in the text is shown as-is instead of being taken as an
        ' access-key marker.
        lbl.UseMnemonic = False
        Me.Controls.Add(lbl)
    End Sub

    Private Sub AddCodeParamsLabel(text As String)
        Dim lbl As New Label
        lbl.Font = New Font("Arial", 9.75, FontStyle.Italic)
        lbl.AutoSize = True
        ' The top margin of 4 places this smaller italic text roughly level with the 20-pixel
        ' images, which sit at a top margin of 3.
        lbl.Margin = New Padding(0, 4, 0, 0)
        lbl.ForeColor = Color.Blue
        lbl.Text = text
        lbl.BorderStyle = BorderStyle.FixedSingle
        lbl.UseMnemonic = False
        Me.Controls.Add(lbl)
    End Sub

End Class
