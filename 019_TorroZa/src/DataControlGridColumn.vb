''' <summary>
''' Lays out one vertical column of WinForms controls on an owner container, optionally headed by a
''' caption label, and lets callers add, read, write, delete, select and lock cells by row index.
''' Every control lives in the 1-based Cells collection, with the caption as item 1 while it is
''' shown, so each row-based method adds one to its index when mShowCaption is set, and Tops are
''' placed at mY plus slot number times mCellHeight. The kind of control in the column
''' (mControlType) is set by AddCell from the value's type or by the Convert2 methods, which rebuild
''' every data cell as a new control, and it decides which property the get and set methods use.
''' Enter, Leave and Click handlers turn a cell's Top back into a row number, recolour the cell and
''' raise CellEnter, CellLeave or CellClick. Key, check and value changes raise ControlKeyPress
''' unless SetCellValue is writing, and the constructor must run first because it measures the
''' caption to fix the width later cells use.
''' </summary>
Public Class DataControlGridColumn

    ''' <summary>
    ''' Items are late-bound controls in top-to-bottom order; with the caption shown, data row n is
    ''' item n+1, otherwise item n, and the Convert2 methods replace this whole collection with a
    ''' new one.
    ''' </summary>
    Public Cells As New Collection 'As Control
    ''' <summary>
    ''' CellEnter, CellLeave and CellClick each pass this column plus a row number derived from the
    ''' cell's Top by the focus and click handlers further down.
    ''' </summary>
    Public Delegate Sub CellEnterEventHandler(ByVal sender As DataControlGridColumn, ByVal RowNumber As Integer)
    Public Event CellEnter As CellEnterEventHandler
    Public Delegate Sub CellLeaveEventHandler(ByVal sender As DataControlGridColumn, ByVal RowNumber As Integer)
    Public Event CellLeave As CellLeaveEventHandler
    Public Delegate Sub CellClickEventHandler(ByVal sender As DataControlGridColumn, ByVal RowNumber As Integer)
    Public Event CellClick As CellClickEventHandler
    ''' <summary>
    ''' ControlKeyPress carries no arguments and is raised for key presses, CheckBox changes and
    ''' value or selection changes alike, so handlers must re-read the cells to learn what changed.
    ''' </summary>
    Public Delegate Sub ControlKeyPressEventHandler()
    Public Event ControlKeyPress As ControlKeyPressEventHandler
    ''' <summary>
    ''' Records which control kind the data cells currently are; the get and set methods pick the
    ''' property to use from it (Text, Checked or Value).
    ''' </summary>
    Enum TControlType
        Label = 0
        Textbox = 1
        ComboBox = 2
        Button = 3
        CheckBox = 4
        NumericUpDown = 5
    End Enum
    ''' <summary>
    ''' Only used by the constructor to choose the filler character when sizing the column width.
    ''' </summary>
    Enum ColumnType
        Alphabetical = 0
        Numerical = 1
    End Enum
    Private m_bLocked As Boolean = False
    ''' <summary>
    ''' Setting it pushes the state onto every existing data cell, and AddCell and the Convert2
    ''' methods read the stored flag for cells they create later.
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Return m_bLocked
        End Get
        Set(ByVal Value As Boolean)
            m_bLocked = Value
            ' used as a flag for setting the readonly property
            Dim I As Integer
            ' Item 1 is skipped while the caption is shown, because that item is the caption label.
            For I = If(mShowCaption, 2, 1) To Cells.Count
                ' Late binding throws for controls with no ReadOnly property, such as CheckBox or
                ' Button, and the Catch then disables the control instead.
                Try
                    Cells(I).readonly = Value
                Catch
                    Cells(I).enabled = Not Value
                End Try
            Next
        End Set
    End Property
    Private m_iColNumber As Integer = -1
    ''' <summary>
    ''' Declared As Object but stored in an Integer field, so assigning a value that cannot convert
    ''' to Integer throws.
    ''' </summary>
    Public Property ColNumber() As Object
        Get
            Return m_iColNumber
        End Get
        Set(ByVal Value As Object)
            m_iColNumber = Value
        End Set
    End Property
    Private mFixedSize As Boolean = False
    Public Property FixedSize() As Object
        Get
            Return mFixedSize
        End Get
        Set(ByVal Value As Object)
            mFixedSize = Value
        End Set
    End Property
    Private mCaptionBackColor As System.Drawing.Color = Color.SteelBlue
    ''' <summary>
    ''' The setter recolours the caption label at once, whether or not the caption is currently
    ''' shown.
    ''' </summary>
    Public Property CaptionBackColor() As Drawing.Color
        Get
            Return mCaptionBackColor
        End Get
        Set(ByVal Value As Drawing.Color)
            mCaptionBackColor = Value
            mColumnCaption.BackColor = Value
        End Set
    End Property
    Private mCaptionTextColor As System.Drawing.Color = Color.White
    Public Property CaptionTextColor() As Drawing.Color
        Get
            Return mCaptionTextColor
        End Get
        Set(ByVal Value As Drawing.Color)
            mCaptionTextColor = Value
            mColumnCaption.ForeColor = Value
        End Set
    End Property
    Private mSelectedCellBackColor As System.Drawing.Color = Color.Moccasin
    ''' <summary>
    ''' Only stored here; it takes effect the next time SelectCell or a focus Enter colours a cell.
    ''' </summary>
    Public Property SelectedCellBackColor() As Drawing.Color
        Get
            Return mSelectedCellBackColor
        End Get
        Set(ByVal Value As Drawing.Color)
            mSelectedCellBackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Applied when cells are created, converted, unselected or lose focus; nothing outside the
    ''' class can change it.
    ''' </summary>
    Private mUnselectedCellBackColor As System.Drawing.Color = Color.White
    Private mShowCaption As Boolean = True
    ''' <summary>
    ''' Hiding removes the caption from the owner and from Cells and shifts each data cell up one
    ''' row; showing shifts them down and re-inserts the same label at the front. Setting the value
    ''' it already has changes nothing.
    ''' </summary>
    Public Property ShowCaption() As Object
        Get
            Return mShowCaption
        End Get
        Set(ByVal Value As Object)
            If mShowCaption Then
                If Value = False Then
                    ' The label leaves the owner's controls but is not disposed, since
                    ' mColumnCaption is kept so the caption can be shown again.
                    m_Owner.Controls.Remove(Cells(1))
                    Cells.Remove(1)
                    Dim ctrl As Control
                    For Each ctrl In Cells
                        With ctrl
                            .Top = .Top - mCellHeight
                        End With
                    Next
                End If
            ElseIf Value = True Then
                Dim ctrl As Control
                For Each ctrl In Cells
                    With ctrl
                        .Top = .Top + mCellHeight
                    End With
                Next
                ' Inserting with Before:=1 keeps the caption as item 1, which all the
                ' index-plus-one logic depends on; an empty collection cannot take a Before
                ' position, hence the plain Add.
                If Cells.Count > 0 Then
                    Cells.Add(mColumnCaption, , 1)
                Else
                    Cells.Add(mColumnCaption)
                End If
                m_Owner.Controls.Add(mColumnCaption)
            End If
            mShowCaption = Value
        End Set
    End Property
    ''' <summary>
    ''' Created once per column and reused, so its text, colours and size survive hiding and showing
    ''' the caption.
    ''' </summary>
    Private mColumnCaption As New System.Windows.Forms.Label
    ''' <summary>
    ''' Held as Object, so every Controls.Add and Controls.Remove on it is late-bound; all cells and
    ''' the caption are parented to this container.
    ''' </summary>
    Private m_Owner As Object
    ''' <summary>
    ''' Starts as Textbox but is overwritten by every AddCell and Convert2 call, so it reflects the
    ''' most recent one.
    ''' </summary>
    Private mControlType As TControlType = TControlType.Textbox
    ''' <summary>
    ''' Acts as the row pitch as well as the control height: Tops are placed at multiples of it and
    ''' the focus and click handlers divide by it to recover the row.
    ''' </summary>
    Private mCellHeight As Single = 21
    Private mCellWidth As Single = 100
    ''' <summary>
    ''' Resizes every item, the caption and any CheckBox included, without moving their Left
    ''' positions.
    ''' </summary>
    Public Property CellWidth() As Object
        Get
            Return mCellWidth
        End Get
        Set(ByVal Value As Object)
            mCellWidth = Value
            Dim ctrl As Control
            For Each ctrl In Cells
                ctrl.Width = mCellWidth
            Next
        End Set
    End Property
    ''' <summary>
    ''' Only heights change; Tops stay where they are until Y is set again, which re-spaces every
    ''' item at the new pitch.
    ''' </summary>
    Public Property CellHeight() As Object
        Get
            Return mCellHeight
        End Get
        Set(ByVal Value As Object)
            mCellHeight = Value
            Dim ctrl As Control
            For Each ctrl In Cells
                ctrl.Height = mCellHeight
            Next
        End Set
    End Property
    Private mX As Single = 0
    ''' <summary>
    ''' Moves every item, caption included, to the same Left edge.
    ''' </summary>
    Public Property X() As Object
        Get
            Return mX
        End Get
        Set(ByVal Value As Object)
            mX = Value
            Dim ctrl As Control
            For Each ctrl In Cells
                ctrl.Left = mX
            Next
        End Set
    End Property
    Private mY As Single = 0
    ''' <summary>
    ''' Restacks every item from the new top: item k (counting from 0) goes to mY + k * mCellHeight,
    ''' so with mY 10 and height 21 the second item lands at 31.
    ''' </summary>
    Public Property Y() As Object
        Get
            Return mY
        End Get
        Set(ByVal Value As Object)
            mY = Value
            Dim I = 0
            Dim ctrl As Control
            For Each ctrl In Cells
                ctrl.Top = mY + I * mCellHeight
                I = I + 1
            Next
        End Set
    End Property
    ''' <summary>
    ''' Cleared by SetCellValue while it writes, so the change events it triggers do not reach
    ''' ControlKeyPress.
    ''' </summary>
    Private bRaiseEvent As Boolean = True
    ''' <summary>
    ''' Builds and places the caption label, registers it as item 1 and derives the cell width from
    ''' the caption text; the owner is the container that receives every control of the column.
    ''' </summary>
    Public Sub New(ByVal X As Single, _
                   ByVal Y As Single, _
                   ByVal Caption As String, _
                   ByVal Type As ColumnType, _
                   ByRef owner As System.Windows.Forms.Control, _
                   ByVal ColNumber As Integer)
        ' create a new label and add it to the collection of cells
        m_iColNumber = ColNumber
        m_Owner = owner

        ' define top left location of the column
        mX = X
        mY = Y
        With mColumnCaption
            .Text = Caption
            .BorderStyle = BorderStyle.FixedSingle
            .BackColor = mCaptionBackColor
            .ForeColor = mCaptionTextColor
            .TextAlign = Drawing.ContentAlignment.TopCenter
            .AutoSize = False
            .Height = mCellHeight
            .Left = mX
            .Top = mY
        End With

        ' The caption must be added before any data cell so it is item 1 and data cells start one
        ' row below.
        Cells.Add(mColumnCaption)

        ' get the correct label width:
        ' the width found out of the caption.text
        ' but it also has to be wide enough to accept the data
        Dim g As Graphics = mColumnCaption.CreateGraphics
        Dim mText As String
        Dim sz As SizeF = g.MeasureString(mColumnCaption.Text, mColumnCaption.Font)
        Dim width1 As Single = sz.Width * 1.1
        Dim width2 As Single
        Select Case Type
            Case ColumnType.Alphabetical
                ' mText is still Nothing here, so the format yields spaces as wide as the caption:
                ' caption "Name" gives four spaces, which become "WWWW" here or "0000" for a
                ' numerical column.
                mText = String.Format("{0," & mColumnCaption.Text.Length & "}", mText).Replace(" ", "W")
            Case ColumnType.Numerical
                mText = String.Format("{0," & mColumnCaption.Text.Length & "}", mText).Replace(" ", "0")
        End Select
        sz = g.MeasureString(mText, mColumnCaption.Font)
        width2 = sz.Width * 1.1
        ' The wider of the two measurements, each padded by 10 percent, becomes the width for the
        ' caption and all later cells.
        mCellWidth = Math.Max(width1, width2)
        g.Dispose()

        mColumnCaption.Width = mCellWidth
        m_Owner.Controls.Add(mColumnCaption)
    End Sub
    ''' <summary>
    ''' Disposes and removes every item, caption included, leaving Cells empty while mShowCaption
    ''' keeps its value.
    ''' </summary>
    Public Sub Dispose()
        Do While Cells.Count > 0
            Cells(1).dispose()
            Cells.Remove(1)
        Loop
    End Sub
    ''' <summary>
    ''' index is the 1-based data row; the caption offset maps it onto the collection. CheckBox and
    ''' NumericUpDown values are converted to their string form on return, e.g. a checked box yields
    ''' "True".
    ''' </summary>
    Public Function GetCellString(ByVal index As Integer) As String
        ' returns the string of the selectedcell
        If mShowCaption Then index = index + 1
        Dim mReturnValue As String
        Select Case mControlType
            Case TControlType.Button
                mReturnValue = Cells(index).text
            Case TControlType.CheckBox
                mReturnValue = Cells(index).checked
            Case TControlType.ComboBox
                mReturnValue = Cells(index).text
            Case TControlType.Label
                mReturnValue = Cells(index).text
            Case TControlType.NumericUpDown
                mReturnValue = Cells(index).value
            Case TControlType.Textbox
                mReturnValue = Cells(index).text
        End Select
        Return mReturnValue
    End Function
    ''' <summary>
    ''' Same lookup as GetCellString but returns the raw late-bound value, so callers get a Boolean
    ''' for CheckBox cells and a Decimal for NumericUpDown cells rather than text.
    ''' </summary>
    Public Function GetCellValue(ByVal index As Integer)
        ' returns the value of the selectedcell
        If mShowCaption Then index = index + 1
        Dim mReturnValue
        Select Case mControlType
            Case TControlType.Button
                mReturnValue = Cells(index).text
            Case TControlType.CheckBox
                mReturnValue = Cells(index).checked
            Case TControlType.ComboBox
                mReturnValue = Cells(index).text
            Case TControlType.Label
                mReturnValue = Cells(index).text
            Case TControlType.NumericUpDown
                mReturnValue = Cells(index).value
            Case TControlType.Textbox
                mReturnValue = Cells(index).text
        End Select
        Return mReturnValue
    End Function
    ''' <summary>
    ''' Any failure, such as an index past the last cell, is swallowed and leaves tab order
    ''' unchanged.
    ''' </summary>
    Public Sub SetTabIndex(ByVal index As Integer, ByVal iTabIndex As Integer)
        Try
            If mShowCaption Then index = index + 1
            CType(Cells(index), Control).TabIndex = iTabIndex
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Converts the value to the type the current control kind needs (String, Boolean or Decimal)
    ''' and writes it with change notification suppressed, so programmatic loads do not look like
    ''' user edits.
    ''' </summary>
    Public Sub SetCellValue(ByVal index As Integer, ByVal value As Object)
        If mShowCaption Then index = index + 1
        bRaiseEvent = False
        Select Case mControlType
            Case TControlType.Button
                Cells(index).text = CStr(value)
            Case TControlType.CheckBox
                Cells(index).checked = CBool(value)
            Case TControlType.ComboBox
                Cells(index).text = CStr(value)
            Case TControlType.Label
                Cells(index).text = CStr(value)
            Case TControlType.NumericUpDown
                Cells(index).value = CDec(value)
            Case TControlType.Textbox
                Cells(index).text = CStr(value)
        End Select
        bRaiseEvent = True
    End Sub
    ''' <summary>
    ''' Does nothing unless the column currently holds NumericUpDown cells.
    ''' </summary>
    Public Sub SetNupBounds(ByVal index As Integer, ByVal decMinimum As Decimal, ByVal decMaximum As Decimal)
        If mShowCaption Then index = index + 1
        If mControlType = TControlType.NumericUpDown Then
            CType(Cells(index), NumericUpDown).Minimum = decMinimum
            CType(Cells(index), NumericUpDown).Maximum = decMaximum
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless the column currently holds TextBox cells; datatype selects one of the
    ''' key filters below, and any other code attaches no filter.
    ''' </summary>
    Public Sub SetTextCellProperties(ByVal index As Integer, ByVal enabled As Boolean, ByVal maxlength As Integer, ByVal datatype As Byte)
        If mShowCaption Then index = index + 1
        If mControlType = TControlType.Textbox Then
            CType(Cells(index), TextBox).Enabled = enabled
            CType(Cells(index), TextBox).MaxLength = maxlength
            ' Each call attaches another handler without removing earlier ones; since every filter
            ' first sets Handled to True and then may clear it, with several attached the one
            ' added last decides.
            Select Case datatype
                Case 0
                    AddHandler CType(Cells(index), TextBox).KeyPress, AddressOf NumericKeyPressOnly
                Case 1
                    AddHandler CType(Cells(index), TextBox).KeyPress, AddressOf AlphabeticKeyPressOnly
                Case 2
                    AddHandler CType(Cells(index), TextBox).KeyPress, AddressOf AlphaNumericKeyPressOnly
                Case 3
                    AddHandler CType(Cells(index), TextBox).KeyPress, AddressOf HexadecimalKeyPressOnly
                Case 100
                    AddHandler CType(Cells(index), TextBox).KeyPress, AddressOf UC4GBatchKeyPressOnly
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Lets through Backspace, digits and a decimal point; a second point is refused.
    ''' </summary>
    Sub NumericKeyPressOnly(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        If e.KeyChar = ChrW(Keys.Back) Or IsNumeric(e.KeyChar) Or e.KeyChar = "." Then
            ' With text "3.5" a typed "." matches the pattern "*.*" and stays handled, so it is
            ' dropped, while "35" would accept it.
            If sender.Text.ToString Like "*.*" And e.KeyChar = "." Then
                e.Handled = True
            Else
                e.Handled = False ' Allow these characters.
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only uppercase A to Z pass; lowercase letters, digits and Backspace are all blocked.
    ''' </summary>
    Sub AlphabeticKeyPressOnly(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        If e.KeyChar >= "A" And e.KeyChar <= "Z" Then e.Handled = False
    End Sub
    Sub AlphaNumericKeyPressOnly(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True ' Assume the key press is unacceptable.
        ' And binds tighter than Or, so this reads as Backspace, or a digit, or a character from A
        ' to Z.
        If e.KeyChar = ChrW(Keys.Back) Or IsNumeric(e.KeyChar) Or e.KeyChar >= "A" And e.KeyChar <= "Z" Then
            e.Handled = False ' Allow these characters.
        End If
    End Sub
    ''' <summary>
    ''' Accepts Backspace, digits and uppercase A to F only, so lowercase hex digits are refused.
    ''' </summary>
    Sub HexadecimalKeyPressOnly(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        If e.KeyChar = ChrW(Keys.Back) Or IsNumeric(e.KeyChar) Or e.KeyChar >= "A" And e.KeyChar <= "F" Then
            e.Handled = False
        End If
    End Sub
    ''' <summary>
    ''' Allows free digit entry, or, once the text starts with "I", only the shape I, digit, comma,
    ''' digit at caret positions 0 to 3, e.g. "I5,7"; Backspace is always allowed.
    ''' </summary>
    Private Sub UC4GBatchKeyPressOnly(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txtCell As TextBox = DirectCast(sender, TextBox)
        Dim CaretPosition As Integer = txtCell.SelectionStart
        Dim strText As String = txtCell.Text
        e.Handled = True
        If e.KeyChar = ChrW(Keys.Back) Then e.Handled = False
        ' "I" is accepted only at the start, and only if the text does not already begin with it.
        If e.KeyChar = "I" And CaretPosition = 0 Then
            If Not strText.StartsWith("I") Then
                e.Handled = False
            End If
        End If
        ' Selecting the character under the caret before the key is accepted makes the typed comma
        ' replace it, giving overtype behaviour at fixed positions.
        If e.KeyChar = "," And CaretPosition = 2 Then
            If strText.StartsWith("I") Then
                If strText.Length > CaretPosition Then
                    DirectCast(sender, TextBox).SelectionLength = 1
                End If
                e.Handled = False
            End If
        End If
        If Char.IsDigit(e.KeyChar) Then
            If strText.StartsWith("I") Then
                ' Under the "I" pattern digits fit only at caret 1 or 3, again overtyping any
                ' character already there; text without the prefix takes digits anywhere.
                If CaretPosition = 1 Or CaretPosition = 3 Then
                    If strText.Length > CaretPosition Then
                        DirectCast(sender, TextBox).SelectionLength = 1
                    End If
                    e.Handled = False
                End If
            Else
                e.Handled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counts data cells only, discounting the caption when it is shown.
    ''' </summary>
    Public Function GetCellsCount() As Integer
        If mShowCaption Then
            GetCellsCount = Cells.Count - 1
        Else
            GetCellsCount = Cells.Count
        End If
    End Function
    ''' <summary>
    ''' Fallback value and type used when AddCell is called without a value; the first data cell
    ''' added of a kind resets them to that kind's default.
    ''' </summary>
    Dim mDefaultValue As String = ""
    Dim mDefaultType As Type = mDefaultValue.GetType
    ''' <summary>
    ''' Chooses the control kind from ValueType: Boolean gives a CheckBox, Byte to Int64 and
    ''' Decimal, Single or Double give a NumericUpDown, anything else a TextBox. The new cell goes
    ''' one row below the last item and is added to both Cells and the owner.
    ''' </summary>
    Public Sub AddCell(Optional ByRef Value As Object = Nothing, _
                       Optional ByVal ValueType As System.Type = Nothing)
        ' Value is ByRef, so when the caller passes Nothing their variable receives the default
        ' value as well; the default's type replaces any ValueType passed.
        If Value Is Nothing Then
            ValueType = mDefaultType
            Value = mDefaultValue
        End If
        Dim cbx As CheckBox
        Dim nd As NumericUpDown
        Dim txt As TextBox
        If ValueType.ToString = "System.Boolean" Then
            ' GetCellsCount is checked before the add, so only the first data cell sets the
            ' default: after AddCell(True), a later AddCell() creates an unchecked CheckBox.
            If Me.GetCellsCount = 0 Then
                mDefaultType = ValueType
                mDefaultValue = False
            End If
            ' Overwritten per cell, so a column mixing kinds is treated as whatever kind was added
            ' last.
            mControlType = TControlType.CheckBox
            cbx = New CheckBox
            cbx.checked = Value
            cbx.width = 12 : cbx.height = mCellHeight
            ' Centres the 12-pixel box in the cell: with mX 0 and width 100 it sits at Left 50 - 6
            ' = 44.
            cbx.left = mX + ((mCellWidth / 2) - (cbx.width / 2))
            ' Cells.Count before the add includes the caption, so the first data cell under a
            ' shown caption lands at mY + 21 with the default height, directly below the label.
            cbx.top = mY + Cells.Count * mCellHeight
            cbx.enabled = Not m_bLocked
            AddHandler cbx.enter, AddressOf CellGetFocus
            AddHandler cbx.leave, AddressOf CellLostFocus
            AddHandler cbx.click, AddressOf CellControlClick
            AddHandler cbx.CheckedChanged, AddressOf CellCheckChanged
            Cells.Add(cbx)
            m_Owner.Controls.Add(cbx)
        ElseIf ValueType.ToString = "System.Byte" Or ValueType.ToString = "System.Int16" Or ValueType.ToString = "System.Int32" Or ValueType.ToString = "System.Int64" Then
            ' integer value
            If Me.GetCellsCount = 0 Then
                mDefaultType = ValueType
                mDefaultValue = 0
            End If
            mControlType = TControlType.NumericUpDown
            nd = New NumericUpDown
            With nd
                .Width = mCellWidth : .Height = mCellHeight
                .Left = mX : .Top = mY + Cells.Count * mCellHeight
                ' The bounds must be set before Value, or a value outside the control's default
                ' range would be rejected.
                .Minimum = -2147483648 : .Maximum = 2147483647 ' Necessary because values can be changed
                .DecimalPlaces = "0" : .Increment = 1
                ' Database nulls become 0 here rather than being assigned to Value.
                If Value.GetType.ToString = "System.DBNull" Then
                    .Value = 0
                Else
                    .Value = Value
                End If
            End With
            AddHandler nd.enter, AddressOf CellGetFocus
            AddHandler nd.leave, AddressOf CellLostFocus
            AddHandler nd.click, AddressOf CellControlClick
            AddHandler nd.valueChanged, AddressOf CellValueChanged
            AddHandler nd.keypress, AddressOf CellKeyPress
            Cells.Add(nd)
            m_Owner.Controls.Add(nd)
        ElseIf ValueType.ToString = "System.Decimal" Or ValueType.ToString = "System.Single" Or ValueType.ToString = "System.Double" Then
            'decimal value
            If Me.GetCellsCount = 0 Then
                mDefaultType = ValueType
                mDefaultValue = 0.0
            End If
            mControlType = TControlType.NumericUpDown
            nd = New NumericUpDown
            With nd
                .Width = mCellWidth : .Height = mCellHeight
                .Left = mX : .Top = mY + Cells.Count * mCellHeight
                .Minimum = Decimal.MinValue : .Maximum = Decimal.MaxValue
                .DecimalPlaces = 2 : .Increment = 0.1
                If Value.GetType.ToString = "System.DBNull" Then
                    .Value = 0
                Else
                    .Value = Value
                End If
            End With
            ' Unlike the integer branch, decimal cells get no KeyPress handler, so typing reaches
            ' ControlKeyPress only once the value actually changes.
            AddHandler nd.enter, AddressOf CellGetFocus
            AddHandler nd.leave, AddressOf CellLostFocus
            AddHandler nd.click, AddressOf CellControlClick
            AddHandler nd.valueChanged, AddressOf CellValueChanged
            Cells.Add(nd)
            m_Owner.Controls.Add(nd)
        Else
            If Me.GetCellsCount = 0 Then
                mDefaultValue = ""
                mDefaultType = mDefaultValue.GetType
            End If
            mControlType = TControlType.Textbox
            txt = New TextBox
            With txt
                If Value.GetType.ToString = "System.DBNull" Then
                    .Text = ""
                Else
                    .Text = Value
                End If
                .AutoSize = False
                .Width = mCellWidth : .Height = mCellHeight
                .Left = mX : .Top = mY + Cells.Count * mCellHeight
            End With
            AddHandler txt.enter, AddressOf CellGetFocus
            AddHandler txt.leave, AddressOf CellLostFocus
            AddHandler txt.click, AddressOf CellControlClick
            AddHandler txt.keypress, AddressOf CellKeyPress
            Cells.Add(txt)
            m_Owner.Controls.Add(txt)
        End If
        ' ReadOnly exists on TextBox and NumericUpDown; for a CheckBox the assignment throws
        ' before the back colour is set, and the Catch disables the box instead.
        Try
            Cells(Cells.Count).readonly = m_bLocked
            Cells(Cells.Count).backcolor = mUnselectedCellBackColor
        Catch
            Cells(Cells.Count).Enabled = Not m_bLocked
        End Try
    End Sub
    ''' <summary>
    ''' Moves every later item up one row first so the stack stays gap-free, then disposes and drops
    ''' the target; Index is the 1-based data row.
    ''' </summary>
    Public Sub DeleteCell(ByVal Index As Integer)
        If mShowCaption Then Index = Index + 1
        Dim I As Integer
        For I = Index + 1 To Cells.Count
            With Cells(I)
                .top = .top - mCellHeight
            End With
        Next
        ' Disposing a WinForms control also detaches it from its parent, so no explicit removal
        ' from the owner is made here.
        Cells(Index).dispose()
        Cells.Remove(Index)
    End Sub
    ''' <summary>
    ''' Replaces every data cell with a ComboBox holding the same text and bounds plus a copy of
    ''' ComboItems, then disposes the old cells; the caption carries over as item 1 of the new
    ''' collection.
    ''' </summary>
    Public Sub Convert2ComboBox(ByVal ComboItems As Collection, _
                                Optional ByVal DropDownStyle As ComboBoxStyle = ComboBoxStyle.DropDown)
        'Copy the collection
        Dim TempCol As New Collection
        mControlType = TControlType.ComboBox
        Dim I, J, iStartPos As Integer
        Dim cbx As ComboBox
        'Add Caption to Collection and Dispose
        If mShowCaption Then
            TempCol.Add(mColumnCaption)
            m_Owner.Controls.add(mColumnCaption)
            iStartPos = 2
        Else
            iStartPos = 1
        End If
        ' New controls are built before the old ones are removed because text, size and position
        ' are read from the old cells.
        For I = iStartPos To Cells.Count
            cbx = New ComboBox
            With cbx
                .Text = Cells(I).text
                .Width = Cells(I).width : .Height = Cells(I).height
                .Left = Cells(I).left : .Top = Cells(I).top
                For J = 1 To ComboItems.Count
                    .Items.Add(ComboItems(J))
                Next
                .DropDownStyle = DropDownStyle
                .Enabled = Not m_bLocked 'Used the local variable to Set or Get the ReadOnly property
                .BackColor = mUnselectedCellBackColor
            End With
            TempCol.Add(cbx)
            m_Owner.Controls.add(cbx)
            AddHandler cbx.Click, AddressOf CellControlClick
            AddHandler cbx.Leave, AddressOf CellLostFocus
            AddHandler cbx.Enter, AddressOf CellGetFocus
            AddHandler cbx.SelectedValueChanged, AddressOf CellValueChanged
            AddHandler cbx.KeyPress, AddressOf CellKeyPress
        Next
        ' so the column caption will be there regardless of the enabled state
        If mShowCaption Then
            ' With the caption present, everything from item 2 on is removed and disposed until
            ' only the caption remains.
            Do While Cells.Count > 1
                m_Owner.Controls.Remove(Cells(2))
                Cells(2).dispose()
                Cells.Remove(2)
            Loop
        Else
            Do While Cells.Count > 0
                m_Owner.Controls.Remove(Cells(1))
                Cells(1).dispose()
                Cells.Remove(1)
            Loop
        End If
        ' Swapping in the new collection drops the old handlers with their controls, so filters
        ' added by SetTextCellProperties do not survive a conversion.
        Cells = TempCol
    End Sub
    ''' <summary>
    ''' Rebuilds every data cell as a Label with the old text and bounds, following the same build,
    ''' dispose and swap steps as Convert2ComboBox; labels get no KeyPress or value handlers.
    ''' </summary>
    Public Sub Convert2Label()
        ' copy the collection
        Dim TempCol As New Collection
        mControlType = TControlType.Label
        Dim I, iStartPos As Integer
        Dim lbl As Label
        'Add Caption to Collection and Dispose
        If mShowCaption Then
            TempCol.Add(mColumnCaption)
            m_Owner.Controls.add(mColumnCaption)
            iStartPos = 2
        Else
            iStartPos = 1
        End If
        For I = iStartPos To Cells.Count
            lbl = New Label
            With lbl
                .Text = Cells(I).text
                .AutoSize = False
                .Width = Cells(I).width : .Height = Cells(I).height
                .Left = Cells(I).left : .Top = Cells(I).top
                .Enabled = Not m_bLocked 'Used the local variable to Set or Get the ReadOnly property
                .BackColor = mUnselectedCellBackColor
                ' Every converted label gets a fixed 10-point bold Arial font rather than the
                ' owner's font.
                .Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            TempCol.Add(lbl)
            m_Owner.Controls.add(lbl)
            AddHandler lbl.Click, AddressOf CellControlClick
            AddHandler lbl.Leave, AddressOf CellLostFocus
            AddHandler lbl.Enter, AddressOf CellGetFocus
        Next
        If mShowCaption Then
            Do While Cells.Count > 1
                m_Owner.Controls.Remove(Cells(2))
                Cells(2).dispose()
                Cells.Remove(2)
            Loop
        Else
            Do While Cells.Count > 0
                m_Owner.Controls.Remove(Cells(1))
                Cells(1).dispose()
                Cells.Remove(1)
            Loop
        End If
        Cells = TempCol
    End Sub
    ''' <summary>
    ''' Rebuilds the data cells as TextBoxes with the old text and bounds; an iMaxLength of 0 leaves
    ''' the TextBox default length limit in place.
    ''' </summary>
    Public Sub Convert2TextBox(Optional ByVal iMaxLength As Integer = 0)
        'Copy the collection
        Dim TempCol As New Collection
        mControlType = TControlType.Textbox
        Dim I As Integer
        'Add Caption to Collection and Dispose
        Dim iStartPos As Integer
        If mShowCaption Then
            TempCol.Add(mColumnCaption)
            m_Owner.Controls.add(mColumnCaption)
            iStartPos = 2
        Else
            iStartPos = 1
        End If
        For I = iStartPos To Cells.Count
            Dim txt As New TextBox
            With txt
                .Text = Cells(I).text
                .AutoSize = False
                .Width = Cells(I).width : .Height = Cells(I).height
                .Left = Cells(I).left : .Top = Cells(I).top
                If iMaxLength <> 0 Then
                    .MaxLength = iMaxLength
                End If
                .ReadOnly = m_bLocked 'Used the local variable to Set or Get the ReadOnly property
                .BackColor = mUnselectedCellBackColor
            End With
            TempCol.Add(txt)
            m_Owner.Controls.add(txt)
            AddHandler txt.Click, AddressOf CellControlClick
            AddHandler txt.Leave, AddressOf CellLostFocus
            AddHandler txt.Enter, AddressOf CellGetFocus
            AddHandler txt.KeyPress, AddressOf CellKeyPress
        Next
        If mShowCaption Then
            Do While Cells.Count > 1
                m_Owner.Controls.Remove(Cells(2))
                Cells(2).dispose()
                Cells.Remove(2)
            Loop
        Else
            Do While Cells.Count > 0
                m_Owner.Controls.Remove(Cells(1))
                Cells(1).dispose()
                Cells.Remove(1)
            Loop
        End If
        Cells = TempCol
    End Sub
    ''' <summary>
    ''' Rebuilds the data cells as Buttons showing each old cell's text, keeping size and position.
    ''' </summary>
    Public Sub Convert2Button()
        'Copy the collection
        Dim TempCol As New Collection
        mControlType = TControlType.Button
        Dim I As Integer
        'Add Caption to Collection and Dispose
        Dim iStartPos As Integer
        If mShowCaption Then
            TempCol.Add(mColumnCaption)
            m_Owner.Controls.add(mColumnCaption)
            iStartPos = 2
        Else
            iStartPos = 1
        End If
        For I = iStartPos To Cells.Count
            Dim btn As New Button
            With btn
                .Text = Cells(I).text
                .Width = Cells(I).width : .Height = Cells(I).height
                .Left = Cells(I).left : .Top = Cells(I).top
                .Enabled = Not m_bLocked 'Used the local variable to Set or Get the ReadOnly property
                .BackColor = mUnselectedCellBackColor
            End With
            TempCol.Add(btn)
            m_Owner.Controls.add(btn)
            AddHandler btn.Click, AddressOf CellControlClick
            AddHandler btn.Enter, AddressOf CellGetFocus
            AddHandler btn.Leave, AddressOf CellLostFocus
            AddHandler btn.KeyPress, AddressOf CellKeyPress
        Next
        If mShowCaption Then
            Do While Cells.Count > 1
                m_Owner.Controls.Remove(Cells(2))
                Cells(2).dispose()
                Cells.Remove(2)
            Loop
        Else
            Do While Cells.Count > 0
                m_Owner.Controls.Remove(Cells(1))
                Cells(1).dispose()
                Cells.Remove(1)
            Loop
        End If
        Cells = TempCol
    End Sub
    ''' <summary>
    ''' Same rebuild, but every button gets the same sButtonText instead of the old cell text.
    ''' </summary>
    Public Function Convert2Button(ByVal sButtonText As String)
        'Copy the collection
        Dim TempCol As New Collection
        mControlType = TControlType.Button
        Dim I As Integer
        'Add Caption to Collection and Dispose
        Dim iStartPos As Integer
        If mShowCaption Then
            TempCol.Add(mColumnCaption)
            m_Owner.Controls.add(mColumnCaption)
            iStartPos = 2
        Else
            iStartPos = 1
        End If
        For I = iStartPos To Cells.Count
            Dim btn As New Button
            With btn
                .Text = sButtonText
                .Width = Cells(I).width : .Height = Cells(I).height
                .Left = Cells(I).left : .Top = Cells(I).top
                .Enabled = Not m_bLocked 'Used the local variable to Set or Get the ReadOnly property
                .BackColor = mUnselectedCellBackColor
            End With
            TempCol.Add(btn)
            m_Owner.Controls.add(btn)
            AddHandler btn.Click, AddressOf CellControlClick
            AddHandler btn.Enter, AddressOf CellGetFocus
            AddHandler btn.Leave, AddressOf CellLostFocus
            ' This overload also wires TextChanged, so later text writes outside SetCellValue
            ' raise ControlKeyPress.
            AddHandler btn.TextChanged, AddressOf CellValueChanged
            AddHandler btn.KeyPress, AddressOf CellKeyPress
        Next
        If mShowCaption Then
            Do While Cells.Count > 1
                m_Owner.Controls.Remove(Cells(2))
                Cells(2).dispose()
                Cells.Remove(2)
            Loop
        Else
            Do While Cells.Count > 0
                m_Owner.Controls.Remove(Cells(1))
                Cells(1).dispose()
                Cells.Remove(1)
            Loop
        End If
        Cells = TempCol
    End Function
    ''' <summary>
    ''' Toggles visibility of every item, the caption included, without changing Cells or the
    ''' layout.
    ''' </summary>
    Public Function Hide(ByVal bHide As Boolean)
        Dim I As Integer
        For I = 1 To Cells.Count
            Cells(I).Visible = Not bHide
        Next I
    End Function
    ''' <summary>
    ''' No bounds check is made here, so an index past the last row fails in the collection lookup.
    ''' </summary>
    Public Sub SelectCell(ByVal Index As Integer)
        If mShowCaption Then Index = Index + 1
        Cells(Index).backcolor = mSelectedCellBackColor
    End Sub
    Public Sub UnSelectCell(ByVal Index As Integer)
        If mShowCaption Then Index = Index + 1
        ' Out-of-range rows are ignored here, unlike in SelectCell.
        If Index <= Cells.Count Then
            Cells(Index).backcolor = mUnselectedCellBackColor
        End If
    End Sub
    Private mCurrentCellIndex As Integer = -1
    ''' <summary>
    ''' Holds the row last computed by a focus or click handler, or -1 after a cell loses focus.
    ''' </summary>
    Public ReadOnly Property GetSelectedCell() As Object
        Get
            Return mCurrentCellIndex
        End Get
    End Property
    ''' <summary>
    ''' Recovers the row from the sender's Top, highlights the control at Cells(row + 1) and raises
    ''' CellEnter with row + 1.
    ''' </summary>
    Private Sub CellGetFocus(ByVal sender As Object, _
                             ByVal e As System.EventArgs)
        ' With mY 10 and height 21, a cell at Top 52 gives row 2; under a shown caption that is
        ' the second data cell, which is item 3, i.e. Cells(row + 1).
        mCurrentCellIndex = ((sender.top - mY) / mCellHeight)
        If mShowCaption Then
            RaiseEvent CellEnter(Me, mCurrentCellIndex + 1)
            Cells(mCurrentCellIndex + 1).backcolor = mSelectedCellBackColor
        Else
            RaiseEvent CellEnter(Me, mCurrentCellIndex + 1)
            Cells(mCurrentCellIndex + 1).backcolor = mSelectedCellBackColor
        End If
        ' select all the text in the box
        '(Location, Length)
        If sender.GetType.FullName = "System.Windows.Forms.TextBox" Or sender.GetType.FullName = "System.Windows.Forms.NumericUpDown" Then sender.Select(0, sender.Text.Length)
    End Sub
    ''' <summary>
    ''' Relies on Enter having stored the row of the same control beforehand; it restores the
    ''' unselected colour, raises CellLeave with the same row number CellEnter used and then clears
    ''' the stored row.
    ''' </summary>
    Private Sub CellLostFocus(ByVal sender As Object, _
                              ByVal e As System.EventArgs)
        If mShowCaption Then
            RaiseEvent CellLeave(Me, mCurrentCellIndex + 1)
            Cells(mCurrentCellIndex + 1).backcolor = mUnselectedCellBackColor
        Else
            RaiseEvent CellLeave(Me, mCurrentCellIndex + 1)
            Cells(mCurrentCellIndex + 1).backcolor = mUnselectedCellBackColor
        End If
        mCurrentCellIndex = -1
    End Sub
    ''' <summary>
    ''' Recomputes the row from Top like CellGetFocus, but reports a 0-based data row to CellClick.
    ''' </summary>
    Private Sub CellControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        mCurrentCellIndex = ((sender.top - mY) / mCellHeight)
        If mShowCaption Then
            ' Under a shown caption the first data cell computes row 1 and reports 0; without a
            ' caption it computes 0 and reports 0 directly.
            RaiseEvent CellClick(Me, mCurrentCellIndex - 1)
        Else
            RaiseEvent CellClick(Me, mCurrentCellIndex)
        End If
    End Sub
    ''' <summary>
    ''' Suppressed while SetCellValue is writing, as are the two handlers below.
    ''' </summary>
    Private Sub CellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If bRaiseEvent Then RaiseEvent ControlKeyPress()
    End Sub
    ''' <summary>
    ''' CheckBox changes are reported through the same ControlKeyPress event as key presses.
    ''' </summary>
    Private Sub CellCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bRaiseEvent Then RaiseEvent ControlKeyPress()
    End Sub
    ''' <summary>
    ''' Shared by NumericUpDown value changes, ComboBox selection changes and Button text changes.
    ''' </summary>
    Private Sub CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bRaiseEvent Then RaiseEvent ControlKeyPress()
    End Sub
End Class
