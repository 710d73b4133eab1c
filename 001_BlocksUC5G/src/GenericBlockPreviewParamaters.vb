''' <summary>
''' Holds one block's parameters and its editing context, each of which the host sets through
''' write-only properties, and lets derived preview classes raise ParamChanged and CellSizeChanged
''' through protected wrappers. Those properties must be set before EditBlockText runs, because it
''' reads the block row, the UC object, the application parameters and the block index.
''' EditBlockText opens the composed-text dialog and keeps the returned DataCollection. It then
''' shows either the plain text box or the composed-text control, and reports the result as the
''' "TEXT" parameter.
''' </summary>
Public Class GenericBlockPreviewParamaters

    Protected m_BlockParams As DataRow
    Protected m_UC As UCTranslation.Uc
    Protected m_ApplicationParameters As CommonStructure.ApplicationParameters
    Protected iBlockIndex As Integer
    Protected m_dtFileCounters As DataTable

    ''' <summary>
    ''' One-based Collection of strings: splitting an item on Chr(10) gives its kind first
    ''' ("FreeText" for plain text) and its text second.
    ''' </summary>
    Protected DataCollection As New Collection
    Protected Globalizer As New NorteDor.CGlobalize

    Public WriteOnly Property BlockParams() As DataRow 'datarow de la siguiente tabla de la base de datos donde se encuentran los parámetros desarrollados
        Set(ByVal value As DataRow)
            m_BlockParams = value
        End Set
    End Property

    Public WriteOnly Property UC() As UCTranslation.Uc
        Set(ByVal value As UCTranslation.Uc)
            m_UC = value
        End Set
    End Property

    Public WriteOnly Property ApplicationParams() As CommonStructure.ApplicationParameters
        Set(ByVal value As CommonStructure.ApplicationParameters)
            m_ApplicationParameters = value
        End Set
    End Property

    Public WriteOnly Property BlockIndex() As Integer
        Set(ByVal value As Integer)
            iBlockIndex = value
        End Set
    End Property

    Public WriteOnly Property dtFileCounters() As DataTable
        Set(ByVal value As DataTable)
            m_dtFileCounters = value
        End Set
    End Property

    Event ParamChanged(ByVal strParam As String, ByVal oValue As Object)

    ''' <summary>
    ''' Visual Basic only lets the declaring class raise an event, so derived classes call these
    ''' wrappers instead.
    ''' </summary>
    Protected Sub RaisedParamChangedFromDerivedClass(ByVal strParam As String, ByVal oValue As Object)
        RaiseEvent ParamChanged(strParam, oValue)
    End Sub

    Event CellSizeChanged(ByVal dValue As Double)

    Protected Sub RaisedCellSizeChangedFromDerivedClass(ByVal dValue As Double)
        RaiseEvent CellSizeChanged(dValue)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter and Tab both move focus forward with wrap-around, and returning True consumes the
        ' key.
        If keyData = Keys.Enter OrElse keyData = Keys.Tab Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            ' The exact type name is compared, so a class derived from TextBox doesn't get its
            ' text selected.
            Select Case ActiveControl.GetType().Name
                Case "TextBox"
                    CType(Me.ActiveControl, TextBox).SelectAll()
            End Select
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    ''' <summary>
    ''' An empty collection also returns True.
    ''' </summary>
    Protected Function NoCCUCodes() As Boolean
        For i As Integer = 1 To DataCollection.Count
            If Not DataCollection.Item(i).ToString.Split(Chr(10))(0) = "FreeText" Then
                Return False
            End If
        Next

        Return True
    End Function

    Protected bBlockTextEdition As Boolean = False
    Protected Sub EditBlockText(ByRef txtText As TextBox, ByRef ComposedText As ucComposedText)
        Dim sFormTitle As String
        Dim form As frmComposedTextBlock

        bBlockTextEdition = True
        ' A zero-based index of 0 is shown as "#1".
        sFormTitle = Globalizer.GetString("Block") + " #" + (iBlockIndex + 1).ToString + " - " & m_BlockParams.Item("LABEL")

        form = New frmComposedTextBlock(sFormTitle, m_UC, DataCollection, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        If (form.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            Dim sFinalText As String = ""
            DataCollection = form.GetDataCollection
            ComposedText.SetCompo = form.GetDataCollection
            ' The plain text box stays visible only when all items are free text. Its text is then
            ' the second line of each item joined together.
            txtText.Visible = NoCCUCodes()
            If txtText.Visible Then
                txtText.Text = ""
                For i As Integer = 1 To DataCollection.Count
                    txtText.Text += DataCollection.Item(i).ToString.Split(Chr(10))(1)
                Next
            End If
            ComposedText.Visible = Not (txtText.Visible)
            ComposedText.Width = txtText.Width

            ' Whole items are joined, each followed by a form feed, so two items give
            ' "a<FF>b<FF>".
            For i As Integer = 1 To DataCollection.Count
                sFinalText = sFinalText & DataCollection(i) & ControlChars.FormFeed
            Next

            RaisedParamChangedFromDerivedClass("TEXT", sFinalText)

        End If

        ' The dialog is disposed whether it was confirmed or cancelled.
        form.Dispose()
        bBlockTextEdition = False
    End Sub

    ''' <summary>
    ''' Empty in the base class, so derived classes load their own data here.
    ''' </summary>
    Public Overridable Sub LoadData()

    End Sub
End Class
