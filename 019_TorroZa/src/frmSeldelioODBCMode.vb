' Lets the operator choose a serial number from a list, shows which ones were used before, and
' confirms the choice through a preview dialog. On load, the shared SNList fills the list view,
' and each entry found in the ".mrk" file named after the first part number appears checked.
' Choosing an entry by button, Enter or double-click warns if it is checked and stores it with the
' part number at the same index. It then opens frmSeldelioODBCValuesPreview, and only OK there
' closes this form with OK. The ItemCheck handler undoes check changes, so checks follow the
' marker file rather than clicks.
Imports System.IO

Public Class frmSeldelioODBCMode
    Dim m_tbBlock As DataTable
    ''' <summary>
    ''' Holds the click count of the last mouse-down on the list. Each of the two flags below makes
    ''' the next ItemCheck revert once.
    ''' </summary>
    Dim m_NbClick As Integer = 0
    Dim bPreviewCancelled As Boolean = False
    Dim bRemarkCancelled As Boolean = False

    WriteOnly Property BlockDataTable() As DataTable
        Set(ByVal Value As DataTable)
            m_tbBlock = Value
        End Set
    End Property

    WriteOnly Property AddToSNList() As String
        Set(ByVal Value As String)
            Me.lstvSN.Items.Add(Value)
        End Set
    End Property

    Public Sub New(ByRef ptbBlock As DataTable)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_tbBlock = ptbBlock
    End Sub

    Private Sub frmSeldelioODBCMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_NbClick = 0
        bPreviewCancelled = False
        bRemarkCancelled = False

        Dim sr As StreamReader
        Dim slMarkedSN As New List(Of String)

        If File.Exists(CommonStructure.Seldelio_SP19074.HistoFolder + "\" + CommonStructure.Seldelio_SP19074.PNList(0) + ".mrk") = True Then
            sr = New StreamReader(CommonStructure.Seldelio_SP19074.HistoFolder + "\" + CommonStructure.Seldelio_SP19074.PNList(0) + ".mrk")
            ' Splitting on both CR and LF and dropping empty entries turns each line into one
            ' serial number, whatever line ending the file uses.
            slMarkedSN.AddRange(sr.ReadToEnd().Split(vbCrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries))
            sr.Close()
        End If

        ' The handler is detached while items are added, so the checked states set from the marker
        ' file are not reverted by lstvSN_ItemCheck.
        RemoveHandler lstvSN.ItemCheck, AddressOf lstvSN_ItemCheck

        lstvSN.Items.Clear()
        For i As Integer = 0 To CommonStructure.Seldelio_SP19074.SNList.Length - 1
            Dim item As New ListViewItem(CommonStructure.Seldelio_SP19074.SNList(i))
            item.Checked = slMarkedSN.Contains(CommonStructure.Seldelio_SP19074.SNList(i))
            Me.lstvSN.Items.Add(item)
        Next

        AddHandler lstvSN.ItemCheck, AddressOf lstvSN_ItemCheck

    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim dr As DialogResult
        If lstvSN.SelectedIndices.Count <> 0 Then
            If lstvSN.SelectedItems(0).Checked = True Then
                If MsgBox("The selected serial number as been used previously. Are you sure you want to continue?", MsgBoxStyle.OkCancel, "Warning") = MsgBoxResult.Cancel Then
                    ' This flag makes lstvSN_ItemCheck undo the next check change on the list.
                    bRemarkCancelled = True
                    Exit Sub
                End If
            End If
            CommonStructure.Seldelio_SP19074.CurrentSN = lstvSN.SelectedItems(0).Text
            ' PNList is indexed in parallel with SNList, so the list position selects the matching
            ' part number.
            CommonStructure.Seldelio_SP19074.CurrentPN = CommonStructure.Seldelio_SP19074.PNList(lstvSN.SelectedIndices(0))
            Dim f As New frmSeldelioODBCValuesPreview(m_tbBlock, lstvSN.SelectedIndices(0))
            dr = f.ShowDialog()
            f.Dispose()
            If dr = Windows.Forms.DialogResult.OK Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' As with the warning, a cancelled preview makes the next check change revert.
                bPreviewCancelled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter pressed on the form or on the list acts as the Select button.
    ''' </summary>
    Private Sub frmSeldelioODBCMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, lstvSN.KeyDown
        If e.KeyData = Keys.Enter Then
            btnSelect.PerformClick()
        End If
    End Sub

    Private Sub lstvSN_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstvSN.ItemCheck
        If bPreviewCancelled = True Then
            e.NewValue = e.CurrentValue
            bPreviewCancelled = False
            Exit Sub
        End If
        If bRemarkCancelled = True Then
            e.NewValue = e.CurrentValue
            bRemarkCancelled = False
            Exit Sub
        End If

        ' After any mouse click, both branches undo the check change. A double-click on the
        ' selected item also triggers Select and resets the count, so that later check changes
        ' pass through.
        If m_NbClick > 0 Then
            If lstvSN.SelectedIndices.Count = 0 OrElse e.Index <> lstvSN.SelectedIndices(0) Then
                e.NewValue = e.CurrentValue
            Else
                e.NewValue = e.CurrentValue
                If m_NbClick = 2 Then
                    If lstvSN.SelectedIndices.Count > 0 Then
                        btnSelect.PerformClick()
                    End If
                    m_NbClick = 0
                End If
            End If
        End If
    End Sub

    Private Sub lstvSN_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstvSN.MouseDown
        m_NbClick = e.Clicks
    End Sub

    ''' <summary>
    ''' Moving to another item clears any pending revert, so it does not apply to the new item.
    ''' </summary>
    Private Sub lstvSN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvSN.SelectedIndexChanged
        bPreviewCancelled = False
        bRemarkCancelled = False
    End Sub
End Class
