' Shows the rows of a blocks DataTable in a list and lets the user move one block up or down to
' set their order. The constructor keeps the caller's table, and the Load handler fills the list
' from it in row order. As a result, list index and table row index refer to the same block. Each
' move is applied to both the table and the list at once, keeping them aligned. The caller reads
' the reordered table through BlocksDataTable after checking the dialog result.
Imports CommonStructure

Public Class frmBlocksOrder

    ''' <summary>
    ''' The same DataTable object the caller passed in, so row moves here change the caller's table
    ''' directly.
    ''' </summary>
    Private m_tbBlocks As DataTable

    Private Globalizer As New NorteDor.CGlobalize

    ''' <summary>
    ''' Returns the table after the user's moves, with BLOCKPOSITION matching each row's zero-based
    ''' index for every row that was swapped.
    ''' </summary>
    Public ReadOnly Property BlocksDataTable() As DataTable
        Get
            Return m_tbBlocks
        End Get
    End Property

    Public Sub New(ByVal tbBlocks As DataTable)
        InitializeComponent()
        m_tbBlocks = tbBlocks
    End Sub

    Private Sub frmBlocksOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Globalizer.GetString("BlocksOrder")
        btnOk.Text = Globalizer.GetString("btnOk")
        btnCancel.Text = Globalizer.GetString("btnCancel")
        LoadBlocks()
    End Sub


    ''' <summary>
    ''' Builds one list item per table row in table order, so list index i always maps to table row
    ''' i.
    ''' </summary>
    Private Sub LoadBlocks()
        Dim sBlockType As String = ""

        For i As Integer = 0 To m_tbBlocks.Rows.Count - 1
            ' Reset for each row, so a BLOCKTYPE or subtype that no case matches shows an empty
            ' type rather than the previous row's type.
            sBlockType = ""

            Select Case m_tbBlocks.Rows(i)("BLOCKTYPE")

                Case CommonStructure.BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                    sBlockType = Globalizer.GetString("Linear")


                Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                    sBlockType = Globalizer.GetString("Radial")

                Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)

                    Select Case m_tbBlocks.Rows(i)("FIGURETYPE")

                        Case "LOGO"
                            sBlockType = Globalizer.GetString("Logo")
                        Case "CIRCLE"
                            sBlockType = Globalizer.GetString("Circle")
                        Case "LINE"
                            sBlockType = Globalizer.GetString("Line")

                    End Select

                ' 2D code names are fixed text rather than looked up through the Globalizer.
                Case CommonStructure.BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)

                    Select Case m_tbBlocks.Rows(i)("CODETYPE")
                        Case "D"
                            sBlockType = "DataMatrix"
                        Case "Q"
                            sBlockType = "QR Code"
                        Case "IQR"
                            sBlockType = "iQR Code"
                        Case "R"
                            sBlockType = "Micro QR Code"
                        Case "X"
                            sBlockType = "GridMatrix"
                    End Select

                ' The FX block shows its FUNCTIONTYPE value as it is stored.
                Case CommonStructure.BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                    sBlockType = m_tbBlocks.Rows(i)("FUNCTIONTYPE")
                Case CommonStructure.BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                    sBlockType = Globalizer.GetString("DMC")


                Case CommonStructure.BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                    sBlockType = Globalizer.GetString("ZAxis")

            End Select

            ' Columns are the 1-based position, the upper-cased type name and the row's LABEL.
            Dim nitem As New ListViewItem(New String() {(i + 1).ToString, sBlockType.ToUpper, m_tbBlocks.Rows(i)("LABEL")})

            lvBlocks.Items.Add(nitem)

        Next

    End Sub

    ''' <summary>
    ''' Moves only the first selected block one place up, swapping it with its neighbour in both the
    ''' table and the list.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click

        If lvBlocks.SelectedIndices.Count > 0 Then
            Dim selidx As Integer = lvBlocks.SelectedIndices(0)

            If selidx > 0 Then


                ' The values are copied into a fresh row, and that row is inserted one index
                ' higher up after the original is removed.
                Dim tbrow As DataRow = m_tbBlocks.NewRow
                Dim tbrow2 As DataRow = m_tbBlocks.Rows(selidx)

                tbrow.ItemArray = tbrow2.ItemArray.Clone
                m_tbBlocks.Rows.RemoveAt(selidx)

                m_tbBlocks.Rows.InsertAt(tbrow, selidx - 1)

                ' Only the two swapped rows are renumbered. For example, with selidx 2, the moved
                ' row becomes index 1 with BLOCKPOSITION 1, and the displaced row becomes index 2
                ' with BLOCKPOSITION 2.
                m_tbBlocks.Rows(selidx - 1)("BLOCKPOSITION") = selidx - 1
                m_tbBlocks.Rows(selidx)("BLOCKPOSITION") = selidx

                Dim itm As ListViewItem = lvBlocks.Items(selidx).Clone
                lvBlocks.Items.RemoveAt(selidx)
                lvBlocks.Items.Insert(selidx - 1, itm)

                ' The number column is 1-based. With selidx 2, the items at index 1 and 2 show "2"
                ' and "3".
                lvBlocks.Items(selidx - 1).Text = selidx.ToString
                lvBlocks.Items(selidx).Text = (selidx + 1).ToString

                lvBlocks.Items(selidx - 1).Selected = True

                ' Returns focus to the list so the moved item stays visibly selected for repeated
                ' clicks.
                lvBlocks.Select()
            Else
                ' The first block cannot move up, so it is only reselected.
                lvBlocks.Items(0).Selected = True
                lvBlocks.Select()

            End If



        End If

    End Sub

    ''' <summary>
    ''' Mirror of btnUp_Click, moving the first selected block one place down.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        If lvBlocks.SelectedIndices.Count > 0 Then
            Dim selidx As Integer = lvBlocks.SelectedIndices(0)

            ' The last block cannot move down, so the else branch only reselects it.
            If selidx < lvBlocks.Items.Count - 1 Then


                Dim tbrow As DataRow = m_tbBlocks.NewRow
                Dim tbrow2 As DataRow = m_tbBlocks.Rows(selidx)

                tbrow.ItemArray = tbrow2.ItemArray.Clone
                m_tbBlocks.Rows.RemoveAt(selidx)

                m_tbBlocks.Rows.InsertAt(tbrow, selidx + 1)


                ' With selidx 1, the moved row becomes index 2 with BLOCKPOSITION 2, and the row
                ' now at index 1 gets BLOCKPOSITION 1.
                m_tbBlocks.Rows(selidx + 1)("BLOCKPOSITION") = selidx + 1
                m_tbBlocks.Rows(selidx)("BLOCKPOSITION") = selidx

                Dim itm As ListViewItem = lvBlocks.Items(selidx).Clone
                lvBlocks.Items.RemoveAt(selidx)
                lvBlocks.Items.Insert(selidx + 1, itm)

                ' With selidx 1, the items at index 2 and 1 show "3" and "2".
                lvBlocks.Items(selidx + 1).Text = (selidx + 2).ToString
                lvBlocks.Items(selidx).Text = (selidx + 1).ToString

                lvBlocks.Items(selidx + 1).Selected = True

                lvBlocks.Select()
            Else
                lvBlocks.Items(lvBlocks.Items.Count - 1).Selected = True
                lvBlocks.Select()

            End If

        End If

    End Sub

    ''' <summary>
    ''' OK tells the caller to read BlocksDataTable.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves already made to the table are not undone here.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
