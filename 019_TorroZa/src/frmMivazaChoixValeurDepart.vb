''' <summary>
''' A dialog that reads a comma-separated weighing file and lists one row per data line in
''' lvDonnees, with a serial number and a weight/moment value, so the user can pick the starting
''' row. The caller sets FichierPesees before the form loads, because Load reads that path, and may
''' pass an initial row to the constructor. After OK, the caller reads ValeurDepart together with
''' NumeroSerie and PoidsMoment, whose indices match the list rows. FicheMarquage returns a file
''' name built from the header's sixth field. Double-clicking a row goes through the same OK check,
''' so the dialog closes with OK only when a row is selected.
''' </summary>
Public Class frmMivazaChoixValeurDepart

    Private strFichierPesee As String
    Private iValeurDepart As Integer
    Private strFicheMarquage As String
    Private strNumeroSerie() As String
    Private strPoidsMoment() As String

    Public WriteOnly Property FichierPesees() As String
        Set(ByVal Value As String)
            strFichierPesee = Value
            ' Only the file name is shown, while the full path is kept for reading.
            lblFichier.Text = "Fichier : " & System.IO.Path.GetFileName(Value)
        End Set
    End Property

    Public Property ValeurDepart() As Integer
        Get
            ' Zero-based row of the selection, matching the NumeroSerie and PoidsMoment arrays; with
            ' no selected row the value is -1.
            If lvDonnees.SelectedIndices.Count = 0 Then Return -1
            Return lvDonnees.SelectedIndices(0)
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Public ReadOnly Property FicheMarquage() As String
        Get
            Return strFicheMarquage & ".renrenia"
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing when the file has no data lines; otherwise it has one entry per list row.
    ''' </summary>
    Public ReadOnly Property NumeroSerie() As String()
        Get
            Return strNumeroSerie
        End Get
    End Property

    Public ReadOnly Property PoidsMoment() As String()
        Get
            Return strPoidsMoment
        End Get
    End Property

    ''' <exclude/>
    Public Sub New(Optional ByVal ValeurInitiale As Integer = -1)

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        iValeurDepart = ValeurInitiale

    End Sub

    ''' <exclude/>
    Private Sub frmMivazaChoixValeurDepart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lecture du fichier de pesées
        LireEtRemplirDonnees()

        ' If the initial value is in range, that row is selected; otherwise the first row is. For
        ' example, with 5 rows, 7 or -1 both select row 0, and an empty list selects nothing.
        If lvDonnees.Items.Count > 0 Then
            If iValeurDepart >= 0 Then
                If iValeurDepart < lvDonnees.Items.Count Then
                    lvDonnees.Items(iValeurDepart).Selected = True
                Else
                    lvDonnees.Items(0).Selected = True
                End If
            Else
                lvDonnees.Items(0).Selected = True
            End If

        End If
    End Sub

    Private Sub LireEtRemplirDonnees()

        Dim bEnPouce As Boolean = False
        Dim strCharInvalid As String = "*\/:?""<>|[];=,."
        ' The reader is opened before the Try, so a missing file throws out of Load; once it is
        ' open, the Finally always closes it.
        Dim objStreamReader As New System.IO.StreamReader(strFichierPesee)
        Try
            Dim strLigne As String = objStreamReader.ReadLine()

            ' For an empty file, the header is skipped, the marking name stays unset and no rows
            ' are added.
            If Not strLigne Is Nothing Then
                Dim strElements() As String = strLigne.Split(",")

                ' The header needs at least six comma-separated fields, or the indexing throws.
                ' The third field, with its quotes trimmed, picks the inch layout.
                bEnPouce = (strElements(2).Trim(""""c) = "Gr.inches")
                strFicheMarquage = strElements(5).Trim(""""c)

                ' Dots are replaced too, so a name "A.B" becomes "A_B" and later "A_B.renrenia".
                For i As Integer = 0 To strCharInvalid.Length - 1
                    strFicheMarquage = strFicheMarquage.Replace(strCharInvalid.Substring(i, 1), "_")
                Next

            End If

            Dim iCompteur As Integer = 0
            Dim strPoidsMomentLigne As String = ""
            Dim objLvi As ListViewItem = Nothing

            strLigne = objStreamReader.ReadLine()

            ' Reading stops at the end of the stream or at a line that is exactly Chr(26).
            While (strLigne IsNot Nothing) AndAlso (strLigne <> Chr(26))
                objLvi = lvDonnees.Items.Add((iCompteur + 1).ToString)
                strLigne = strLigne.Trim(""""c)

                If Not bEnPouce Then
                    ' Plain layout: the first 8 characters are the serial and the last 6 are the
                    ' value, so "ABCDEFGH012345" gives "ABCDEFGH" and "012345".
                    objLvi.SubItems.Add(Strings.Left(strLigne, 8))
                    strPoidsMomentLigne = Strings.Right(strLigne, 6)
                    objLvi.SubItems.Add(strPoidsMomentLigne)
                Else
                    objLvi.SubItems.Add(Strings.Left(strLigne, 8))
                    ' Inch layout inserts a decimal point: "ABCDEFGH12345" gives "12" & "." &
                    ' "345" = "12.345". A line shorter than 10 characters makes Substring throw.
                    strPoidsMomentLigne = strLigne.Substring(8, 2) & "." & Strings.Right(strLigne, 3)
                    objLvi.SubItems.Add(strPoidsMomentLigne)
                End If

                ' The arrays grow by one per line, so index iCompteur matches the list row index,
                ' while the displayed number is iCompteur + 1.
                ReDim Preserve strNumeroSerie(iCompteur)
                strNumeroSerie(iCompteur) = Strings.Left(strLigne, 8)
                ReDim Preserve strPoidsMoment(iCompteur)
                Me.strPoidsMoment(iCompteur) = strPoidsMomentLigne
                iCompteur += 1
                strLigne = objStreamReader.ReadLine()
            End While

        Finally
            objStreamReader.Close()
        End Try

    End Sub

    Private Sub lvDonnees_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDonnees.DoubleClick
        ' Goes through the OK handler, so its no-selection check also applies to double-clicks.
        btnOk.PerformClick()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' With no row selected there is no starting value, so the dialog stays open.
        If ValeurDepart = -1 Then Return
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
