' Offers a drop-down of block function names and turns the chosen name into an uppercase function
' code. The constructor fills the list from the machine's Entrees and Sorties counts and the
' OldT500WVersion parameter, then sorts it. A user's choice goes through the change handler, which
' stores the code in m_FunctionType and raises FunctionTypeChanged. FunctionName lets callers
' preselect a known entry without raising that event.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class FunctionsComboBox

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal oApplicationParam As CommonStructure.ApplicationParameters)
        MyBase.New()

        'This call is required by the Component Designer.
        
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        m_UC = oUC
        m_ApplicationParameters = oApplicationParam

        ' The three I/O entries appear only when the machine has at least one Entrees and one
        ' Sorties; the entries after them are always added, so the list is never empty.
        cmbUC5GFunctions.Items.Clear()
        If m_UC.m_Machine.Entrees > 0 AndAlso m_UC.m_Machine.Sorties > 0 Then
            cmbUC5GFunctions.Items.Add("Branch")
            cmbUC5GFunctions.Items.Add("Set Output")
            cmbUC5GFunctions.Items.Add("Wait Input")
        End If

        cmbUC5GFunctions.Items.Add("CsvList")
        cmbUC5GFunctions.Items.Add("CsvTable")
        cmbUC5GFunctions.Items.Add("Delay")
        cmbUC5GFunctions.Items.Add("DialogYesNo")
        cmbUC5GFunctions.Items.Add("Fault")
        cmbUC5GFunctions.Items.Add("FTP Get File")
        cmbUC5GFunctions.Items.Add("GoTo Block")
        cmbUC5GFunctions.Items.Add("If")
        cmbUC5GFunctions.Items.Add("Offset")
        cmbUC5GFunctions.Items.Add("PN Chuck")
        cmbUC5GFunctions.Items.Add("Var Branch")
        cmbUC5GFunctions.Items.Add("Var Counter")
        cmbUC5GFunctions.Items.Add("Var In")
        cmbUC5GFunctions.Items.Add("Var In PC")
        cmbUC5GFunctions.Items.Add("Var Out")
        cmbUC5GFunctions.Items.Add("Var Set")
        cmbUC5GFunctions.Items.Add("Var XY")
        cmbUC5GFunctions.Items.Add("Write Line")


        ' Add and Var RENRENIA are offered only when OldT500WVersion is strictly greater than
        ' 1.46, so exactly 1.46 leaves them out.
        If m_ApplicationParameters.OldT500WVersion > 1.46 Then
            cmbUC5GFunctions.Items.Add("Add")
            cmbUC5GFunctions.Items.Add("Var RENRENIA")
        End If

        ' Sorting after all the adds makes the shown order alphabetical whatever the insertion
        ' order, and sizing the drop-down to the item count shows every entry without scrolling.
        cmbUC5GFunctions.Sorted = True
        cmbUC5GFunctions.MaxDropDownItems = cmbUC5GFunctions.Items.Count

    End Sub

    Private m_UC As UCTranslation.Uc
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters

    ''' <summary>
    ''' Holds the code of the last selection the change handler processed; it stays Nothing until
    ''' the first one and is not updated when the FunctionName setter suppresses the handler.
    ''' </summary>
    Public m_FunctionType As String

    Public Event FunctionTypeChanged(ByVal FunctionType As String)
    Public Event FocusOn(ByVal sender As Object, ByVal e As EventArgs)

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

    End Sub

    Private Sub cmbUC5GFunctions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUC5GFunctions.SelectedIndexChanged

        ' Maps display text to the codes consumers expect, and some differ from their label: Fault
        ' gives DEFAULTBLOCK and Var RENRENIA gives VARTML. Text that matches no case leaves
        ' m_FunctionType unchanged, and the event below still fires with that earlier value.
        Select Case cmbUC5GFunctions.Text

            Case "Add"
                Me.m_FunctionType = "ADD"
            Case "Branch"
                Me.m_FunctionType = "BRANCH"
            Case "CsvList"
                Me.m_FunctionType = "CSVLIST"
            Case "CsvTable"
                Me.m_FunctionType = "CSVTABLE"
            Case "Fault"
                Me.m_FunctionType = "DEFAULTBLOCK"
            Case "Delay"
                Me.m_FunctionType = "DELAY"
            Case "DialogYesNo"
                Me.m_FunctionType = "DIALOGYESNO"
            Case "FTP Get File"
                Me.m_FunctionType = "FTPGETFILE"
            Case "GoTo Block"
                Me.m_FunctionType = "GOTOBLOCK"
            Case "If"
                Me.m_FunctionType = "IFFUNCTION"
            Case "Offset"
                Me.m_FunctionType = "OFFSET"
            Case "PN Chuck"
                Me.m_FunctionType = "PNCHUCK"
            Case "Set Output"
                Me.m_FunctionType = "SETOUTPUT"
            Case "Var Branch"
                Me.m_FunctionType = "VARBRANCH"
            Case "Var Counter"
                Me.m_FunctionType = "VARCOUNTER"
            Case "Var In"
                Me.m_FunctionType = "VARIN"
            Case "Var In PC"
                Me.m_FunctionType = "VARINPC"
            Case "Var Out"
                Me.m_FunctionType = "VAROUT"
            Case "Var Set"
                Me.m_FunctionType = "VARSET"
            Case "Var RENRENIA"
                Me.m_FunctionType = "VARTML"
            Case "Var XY"
                Me.m_FunctionType = "VARXY"
            Case "Wait Input"
                Me.m_FunctionType = "WAITINPUT"
            Case "Write Line"
                Me.m_FunctionType = "WRITELINE"

        End Select

        RaiseEvent FunctionTypeChanged(Me.m_FunctionType)

    End Sub

    ''' <summary>
    ''' Forwards clicks so the host can react to this control taking focus, passing the combo box
    ''' itself as sender.
    ''' </summary>
    Private Sub cmbUC5GFunctions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUC5GFunctions.Click
        RaiseEvent FocusOn(sender, e)
    End Sub

    Public Property FunctionName() As String
        Get
            Return cmbUC5GFunctions.Text
        End Get
        Set(ByVal value As String)
            If cmbUC5GFunctions.Items.Contains(value) Then

                ' Detaching the handler while Text is set keeps a programmatic selection from
                ' raising FunctionTypeChanged; it is reattached right after so user changes are
                ' reported again.
                RemoveHandler cmbUC5GFunctions.SelectedIndexChanged, AddressOf cmbUC5GFunctions_SelectedIndexChanged
                cmbUC5GFunctions.Text = value
                AddHandler cmbUC5GFunctions.SelectedIndexChanged, AddressOf cmbUC5GFunctions_SelectedIndexChanged
            Else
                ' An unknown name falls back to the first sorted entry while the handler is
                ' attached, so FunctionTypeChanged does fire. For example, with the version
                ' condition met that entry is Add, which gives ADD.
                cmbUC5GFunctions.SelectedIndex = 0
            End If

        End Set
    End Property

End Class
