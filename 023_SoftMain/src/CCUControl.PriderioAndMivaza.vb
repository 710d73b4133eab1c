' Runs two marking cycles from this control's menus, along with handlers that set the
' weighing-file folder, run a shop-code setup and open a tablet form. The Priderio cycle polls an
' exchange folder for a job file and loads its comma-separated rows into the shared parameters.
' For each row it writes a command file, marks it through the existing menu items and advances a
' 1-based position that is saved with the job name through keyJALDANIA48805, so a stopped cycle
' resumes on the same row. The Mivaza cycle sends each weight from a chosen weighing file to
' variable 1 over the communication port, waits for a marking and saves the next index once the
' operator confirms it. Both cycles spin on Application.DoEvents, so they end only when other
' handlers clear the flags bInProgress or bCycleEnCours.
Imports CommonStructure.RegEdit
Imports CommonStructure
Imports TorroZa
Imports UCTranslation
Imports ExternalData
Imports System.IO
Imports System.Xml.XPath
Imports System
Imports TFDongle.DESEncryption
Imports System.Threading

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Status-bar label that shows the current serial number and weight during the Mivaza cycle;
    ''' the start handler clears it when the loop ends.
    ''' </summary>
    Friend WithEvents tsslMivaza As System.Windows.Forms.ToolStripStatusLabel

    Public Delegate Sub CUStatusChangeEventHandler()

    ''' <summary>
    ''' Runs until bInProgress is cleared, normally by StopPriderioCycle. Each pass waits for a
    ''' file, loads the job if needed and marks rows from iCurrentPosition onward. When every row is
    ''' done it deletes the job file and starts waiting again.
    ''' </summary>
    Private Sub PriderioCycle()
        ' Filled by the polling loop below and used afterwards to pick the job and to check that
        ' the current job's file is still present.
        Dim strFilesInExchangeFolder() As String = Nothing
        Do
            ' Polls the folder with DoEvents in between, so menu clicks (including the one that
            ' stops the cycle) are still handled. The loop ends only when the folder holds at
            ' least one file or bInProgress is false.
            Do
                Application.DoEvents()
                strFilesInExchangeFolder = Directory.GetFiles(m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath)
            Loop While strFilesInExchangeFolder.Length <= 0 And m_ApplicationParameters.JALDANIA48805.bInProgress = True
            ' Waits one second after files appear before any of them is read.
            Thread.Sleep(1000)
            ' A stop during the wait makes the polling loop exit with the folder possibly empty,
            ' so the sub ends here and the file list is never indexed.
            If m_ApplicationParameters.JALDANIA48805.bInProgress = False Then
                Exit Sub
            End If
            Dim blnFileExist As Boolean = False
            ' Names are compared without extensions, so a job name "J1" matches "J1.csv" or
            ' "J1.txt" in the folder.
            For i As Integer = 0 To strFilesInExchangeFolder.Length - 1
                If Path.GetFileNameWithoutExtension(strFilesInExchangeFolder(i)) = Path.GetFileNameWithoutExtension(m_ApplicationParameters.JALDANIA48805.strCurrentJobName) Then
                    blnFileExist = True
                End If
            Next i
            ' Loads a job when the current job's file is gone, or when no rows are loaded yet (for
            ' example, after a restart with the name and position restored). Otherwise the rows
            ' already in memory are reused and marking resumes at the saved position.
            If blnFileExist = False Or m_ApplicationParameters.JALDANIA48805.strData Is Nothing Then
                ' IIf evaluates both branches, so strFilesInExchangeFolder(0) is always read. This
                ' is in range because reaching this line means the polling loop saw at least one
                ' file. A new job takes the first file's name without extension.
                SetPriderioCurrentJobName(IIf(blnFileExist = True, m_ApplicationParameters.JALDANIA48805.strCurrentJobName, Path.GetFileNameWithoutExtension(strFilesInExchangeFolder(0))))
                ' Only a newly picked job restarts at row 1; reloading the same job keeps the
                ' saved position.
                If blnFileExist = False Then
                    SetPriderioCurrentPosition(1)
                End If
                ' The path is looked up again by name, so the file is opened with whatever
                ' extension it has in the folder.
                Dim rstrJobFile As New StreamReader(GetPriderioJobFilePath())
                ' The first line of the job file is the tag type; every following line becomes one
                ' data row.
                Dim strLine As String = rstrJobFile.ReadLine()
                If Not strLine Is Nothing Then
                    m_ApplicationParameters.JALDANIA48805.strTagType = strLine
                End If
                Dim i As Integer = 0
                strLine = rstrJobFile.ReadLine()
                While Not strLine Is Nothing
                    ' Grows strData one row at a time, so after the loop its upper bound is the
                    ' data-line count minus 1. For example, 3 data lines give rows 0 to 2.
                    ReDim Preserve m_ApplicationParameters.JALDANIA48805.strData(i)
                    ' Each row is split on commas only, so a field that itself contains a comma
                    ' shifts every later field and changes the count checked below.
                    m_ApplicationParameters.JALDANIA48805.strData(i) = strLine.Split(",")
                    i += 1
                    strLine = rstrJobFile.ReadLine()
                End While
                rstrJobFile.Close()
            Else

            End If
            ' Positions are 1-based and row indexes are 0-based. Position 3 marks strData(2), and
            ' the loop ends once the position passes upper bound + 1.
            While m_ApplicationParameters.JALDANIA48805.strData IsNot Nothing AndAlso m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1 <= m_ApplicationParameters.JALDANIA48805.strData.GetUpperBound(0)
                ' Checked before each row, so a stop takes effect between markings and not in the
                ' middle of one.
                If m_ApplicationParameters.JALDANIA48805.bInProgress = False Then Exit Sub

                ' A row must hold exactly 21 fields: seven groups of three (two position values
                ' and a text), one group per marked element. A row with any other count is
                ' reported and skipped by advancing the position, so it is never marked.
                If Not m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1).Length = 21 Then
                    MsgBox("Job's data line #" & m_ApplicationParameters.JALDANIA48805.iCurrentPosition & " format is not correct", MsgBoxStyle.Information, m_ApplicationParameters.JALDANIA48805.strCurrentJobName)
                    SetPriderioCurrentPosition(m_ApplicationParameters.JALDANIA48805.iCurrentPosition + 1)
                    Continue While
                Else
                    Dim strValueA As String, strValueB As String, StrTagType As String
                    ' Opened with append False, so the local file is rewritten from scratch for
                    ' every row.
                    Dim rstrWriteRENRENIAFile As New StreamWriter(m_ApplicationParameters.JALDANIA48805.strRENRENIALocalPath, False) 'Build global file
                    rstrWriteRENRENIAFile.WriteLine("RENRENIA()")
                    rstrWriteRENRENIAFile.WriteLine("BH()")
                    ' This speed line uses the text settings; the 2D-code block writes its own
                    ' speed line with the 2D settings.
                    rstrWriteRENRENIAFile.WriteLine("SP(" & m_ApplicationParameters.JALDANIA48805.iTextsMarkingSpeed & "," & m_ApplicationParameters.JALDANIA48805.iTextsMovementSpeed & "," & m_ApplicationParameters.JALDANIA48805.iTextsQuality & ")")
                    rstrWriteRENRENIAFile.WriteLine("OH(A,Y,2,1)")
                    rstrWriteRENRENIAFile.WriteLine("EH()")
                    rstrWriteRENRENIAFile.WriteLine("BM()") 'Do NoLube marquage
                    ' Every text block below writes this same value as the first FO argument.
                    Dim strTagNumber As String = "0"
                    ''''''''''''''''''''' NO LUBE
                    strValueA = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(0)
                    strValueB = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(1)
                    StrTagType = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(2)
                    ' Each text block takes fields n and n+1 as the MV values and field n+2 as the
                    ' quoted MK text. The blocks differ only in which size and compression
                    ' parameters they use.
                    rstrWriteRENRENIAFile.WriteLine("BB(ON,L,,L2R)")
                    rstrWriteRENRENIAFile.WriteLine("MV(" & strValueA & "," & strValueB & ")")
                    rstrWriteRENRENIAFile.WriteLine("FO(" & strTagNumber & "," & m_ApplicationParameters.JALDANIA48805.sngNOLUBESize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iNOLUBECompression & ",L,N,0,N)")
                    rstrWriteRENRENIAFile.WriteLine("MP(0)")
                    rstrWriteRENRENIAFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                    ' The text is placed between double quotes without escaping, so a quote inside
                    ' the field ends up inside the command line as is.
                    rstrWriteRENRENIAFile.WriteLine("MK(""" & StrTagType & """)")
                    rstrWriteRENRENIAFile.WriteLine("EB(C)")
                    '''''''''''''''''''''''P/N
                    strValueA = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(3)
                    strValueB = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(4)
                    StrTagType = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(5)
                    rstrWriteRENRENIAFile.WriteLine("BB(ON,L,,L2R)")
                    rstrWriteRENRENIAFile.WriteLine("MV(" & strValueA & "," & strValueB & ")")
                    rstrWriteRENRENIAFile.WriteLine("FO(" & strTagNumber & "," & m_ApplicationParameters.JALDANIA48805.sngPNSize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iPNCompression & ",L,N,0,N)")
                    rstrWriteRENRENIAFile.WriteLine("MP(0)")
                    rstrWriteRENRENIAFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                    rstrWriteRENRENIAFile.WriteLine("MK(""" & StrTagType & """)")
                    rstrWriteRENRENIAFile.WriteLine("EB(C)")
                    '''''''''''''''''''''''TYPE CODE
                    strValueA = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(6)
                    strValueB = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(7)
                    StrTagType = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(8)
                    rstrWriteRENRENIAFile.WriteLine("BB(ON,L,,L2R)")
                    rstrWriteRENRENIAFile.WriteLine("MV(" & strValueA & "," & strValueB & ")")
                    rstrWriteRENRENIAFile.WriteLine("FO(" & strTagNumber & "," & m_ApplicationParameters.JALDANIA48805.sngTYPECODESize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iTYPECODECompression & ",L,N,0,N)")
                    rstrWriteRENRENIAFile.WriteLine("MP(0)")
                    rstrWriteRENRENIAFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                    rstrWriteRENRENIAFile.WriteLine("MK(""" & StrTagType & """)")
                    rstrWriteRENRENIAFile.WriteLine("EB(C)")
                    '''''''''''''''''''''''' SN
                    strValueA = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(9)
                    strValueB = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(10)
                    StrTagType = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(11)
                    rstrWriteRENRENIAFile.WriteLine("BB(ON,L,,L2R)")
                    rstrWriteRENRENIAFile.WriteLine("MV(" & strValueA & "," & strValueB & ")")
                    rstrWriteRENRENIAFile.WriteLine("FO(" & strTagNumber & "," & m_ApplicationParameters.JALDANIA48805.sngSNSize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iSNCompression & ",L,N,0,N)")
                    rstrWriteRENRENIAFile.WriteLine("MP(0)")
                    rstrWriteRENRENIAFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                    rstrWriteRENRENIAFile.WriteLine("MK(""" & StrTagType & """)")
                    rstrWriteRENRENIAFile.WriteLine("EB(C)")
                    '''''''''''''''''''''''' MD
                    strValueA = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(12)
                    strValueB = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(13)
                    StrTagType = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(14)
                    rstrWriteRENRENIAFile.WriteLine("BB(ON,L,,L2R)")
                    rstrWriteRENRENIAFile.WriteLine("MV(" & strValueA & "," & strValueB & ")")
                    rstrWriteRENRENIAFile.WriteLine("FO(" & strTagNumber & "," & m_ApplicationParameters.JALDANIA48805.sngMANUFACTUREDINSize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iMANUFACTUREDINCompression & ",L,N,0,N)")
                    rstrWriteRENRENIAFile.WriteLine("MP(0)")
                    rstrWriteRENRENIAFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                    rstrWriteRENRENIAFile.WriteLine("MK(""" & StrTagType & """)")
                    rstrWriteRENRENIAFile.WriteLine("EB(C)")
                    '''''''''''''''''''''''' TELEPHONE
                    strValueA = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(15)
                    strValueB = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(16)
                    StrTagType = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(17)
                    rstrWriteRENRENIAFile.WriteLine("BB(ON,L,,L2R)")
                    rstrWriteRENRENIAFile.WriteLine("MV(" & strValueA & "," & strValueB & ")")
                    rstrWriteRENRENIAFile.WriteLine("FO(" & strTagNumber & "," & m_ApplicationParameters.JALDANIA48805.sngTELEPHONESize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iTELEPHONECompression & ",L,N,0,N)")
                    rstrWriteRENRENIAFile.WriteLine("MP(0)")
                    rstrWriteRENRENIAFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                    rstrWriteRENRENIAFile.WriteLine("MK(""" & StrTagType & """)")
                    rstrWriteRENRENIAFile.WriteLine("EB(C)")
                    '''''''''''''''''''''''' 2D CODE
                    strValueA = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(18)
                    strValueB = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(19)
                    StrTagType = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(20)
                    ' With format 0 the configured size is used as is. Otherwise it is divided by
                    ' the number before "*" in the chosen dimensions entry. For example, size 8
                    ' with an entry "16*16" gives 0.5, which FormatNumber writes as "0.50". An
                    ' entry without "*" makes IndexOf return -1, and Substring then throws.
                    Dim sng2DCODESize As Single = IIf(m_ApplicationParameters.JALDANIA48805.i2DCODEFormat = 0, m_ApplicationParameters.JALDANIA48805.sng2DCODESize, m_ApplicationParameters.JALDANIA48805.sng2DCODESize / CDbl(m_UC.strDatamatrixDimensions(m_ApplicationParameters.JALDANIA48805.i2DCODEFormat).Substring(0, m_UC.strDatamatrixDimensions(m_ApplicationParameters.JALDANIA48805.i2DCODEFormat).IndexOf("*"))))
                    ' The 2D block is written only when field 20 has content, so a row can leave
                    ' out its code.
                    If Not StrTagType = "" Then
                        rstrWriteRENRENIAFile.WriteLine("BB(ON,D,,L2R)")
                        rstrWriteRENRENIAFile.WriteLine("MV(" & strValueA & "," & strValueB & ")")
                        rstrWriteRENRENIAFile.WriteLine("MP(" & m_ApplicationParameters.JALDANIA48805.i2DCODEFormat & "," & FormatNumber(sng2DCODESize, 2) & ",S,0,1)")
                        rstrWriteRENRENIAFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.i2DCodeStroke & ",1)")
                        ' Switches to the 2D speed settings for this block only. The text blocks
                        ' come before it, so they keep the text settings.
                        rstrWriteRENRENIAFile.WriteLine("SP(" & m_ApplicationParameters.JALDANIA48805.i2DCodeMarkingSpeed & "," & m_ApplicationParameters.JALDANIA48805.i2DCodeMovementSpeed & "," & m_ApplicationParameters.JALDANIA48805.i2DCodeQuality & ")")
                        rstrWriteRENRENIAFile.WriteLine("MK(""" & StrTagType & """)")
                        rstrWriteRENRENIAFile.WriteLine("EB(C)")
                    End If
                    rstrWriteRENRENIAFile.WriteLine("EM()")
                    rstrWriteRENRENIAFile.WriteLine("BF()")
                    rstrWriteRENRENIAFile.WriteLine("OH(A,Y,0,)")
                    rstrWriteRENRENIAFile.WriteLine("EF()")
                    rstrWriteRENRENIAFile.Close()
                End If
                ' Loads the generated file, marks it once through the same handler as the menu
                ' item, then closes it. The status message read next is left by that marking.
                OpenSpecificStartFile(m_ApplicationParameters.JALDANIA48805.strRENRENIALocalPath)
                mnuMarkOnce.PerformClick()
                CloseFile()
                ' Only "MarkingComplete" advances to the next row. Any other status ends the
                ' cycle with the position unchanged, so the same row is marked again when the
                ' cycle is run again.
                Select Case m_UC.m_CUStatus.strCodeMessage
                    Case "MarkingComplete"
                        SetPriderioCurrentPosition(m_ApplicationParameters.JALDANIA48805.iCurrentPosition + 1)
                    Case Else
                        StopPriderioCycle()
                        Exit Sub
                End Select
            End While

            ' Reached when every row is done. The job file is deleted and the position reset, so
            ' the next poll sees it as gone and picks a new job.
            mnuPriderioInitialize.PerformClick()
            File.Delete(GetPriderioJobFilePath())
            SetPriderioCurrentPosition(1)
        Loop
    End Sub

    ''' <summary>
    ''' Clearing bInProgress makes the polling loop and the row loop in PriderioCycle exit at their
    ''' next check. The menu items are also put back to their idle look and text.
    ''' </summary>
    Private Sub StopPriderioCycle()
        m_ApplicationParameters.JALDANIA48805.bInProgress = False
        mnuPriderioCycle.BackColor = Color.FromKnownColor(KnownColor.Control)
        mnuPriderioStartCycle.Text = "Start cycle"
    End Sub

    ''' <summary>
    ''' Keeps the in-memory job name and the value stored under keyJALDANIA48805 in step. Every
    ''' change of the job name in this file goes through here.
    ''' </summary>
    Private Sub SetPriderioCurrentJobName(ByVal JobName As String)
        m_ApplicationParameters.JALDANIA48805.strCurrentJobName = JobName
        keyJALDANIA48805.SetValue("CurrentJobName", JobName)
    End Sub

    ''' <summary>
    ''' Like the job name, the position is written both in memory and under keyJALDANIA48805 each
    ''' time it changes, including the reset to 1.
    ''' </summary>
    Private Sub SetPriderioCurrentPosition(ByVal Position As Integer)
        m_ApplicationParameters.JALDANIA48805.iCurrentPosition = Position
        keyJALDANIA48805.SetValue("CurrentPosition", Position)
    End Sub

    ''' <summary>
    ''' Returns the first file in the exchange folder whose name without extension equals the job
    ''' name without extension. If none matches, it returns folder + "\" + job name, which may point
    ''' to a file that does not exist.
    ''' </summary>
    Private Function GetPriderioJobFilePath() As String
        For Each filePath As String In Directory.GetFiles(m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath)
            If Path.GetFileNameWithoutExtension(filePath) = Path.GetFileNameWithoutExtension(m_ApplicationParameters.JALDANIA48805.strCurrentJobName) Then Return filePath
        Next
        Return m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath & "\" & m_ApplicationParameters.JALDANIA48805.strCurrentJobName
    End Function


    ''' <summary>
    ''' Lets the operator pick a weighing file and a start index, opens the chosen marking sheet,
    ''' then loops over the pieces. Each piece needs an OK, a weight sent to the unit, a marking and
    ''' a confirmation.
    ''' </summary>
    Private Sub mnuMivazaDemarrerCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMivazaDemarrerCycle.Click
        'sélection du fichier de pesées
        If IO.Directory.Exists(m_ApplicationParameters.SNECMAYT686110.strDossierFichierPesee) Then
            Dim fboite As New System.Windows.Forms.OpenFileDialog
            fboite.Title = "Choix du fichier de pesées à utiliser"
            fboite.InitialDirectory = m_ApplicationParameters.SNECMAYT686110.strDossierFichierPesee
            fboite.Filter = "Fichier pesées (*.bat)|*.bat"
            fboite.Multiselect = False
            If fboite.ShowDialog() = DialogResult.OK Then
                ' si le nouveau fichier de pesées
                Dim bFichierDejaCharge As Boolean = False
                If m_ApplicationParameters.SNECMAYT686110.strFichierPeseeCourant = fboite.FileName Then
                    bFichierDejaCharge = True
                Else
                    bFichierDejaCharge = False
                    m_ApplicationParameters.SNECMAYT686110.strFichierPeseeCourant = fboite.FileName
                End If
                ' The chosen file is stored under keySNECMAYT686110 even if the start form is
                ' cancelled afterwards.
                keySNECMAYT686110.SetValue("FichierPeseesCourant", fboite.FileName)
                'choix de l'index de départ et de la fiche de marquage
                Dim frmChoixDepart As TorroZa.frmMivazaChoixValeurDepart
                If bFichierDejaCharge Then
                    frmChoixDepart = New TorroZa.frmMivazaChoixValeurDepart(m_ApplicationParameters.SNECMAYT686110.iIndexValeurCourante)
                Else
                    frmChoixDepart = New TorroZa.frmMivazaChoixValeurDepart(-1)
                End If
                frmChoixDepart.FichierPesees = fboite.FileName
                If frmChoixDepart.ShowDialog() = DialogResult.OK Then
                    ' The marking sheet name from the form is resolved against OpeningFolder.
                    m_ApplicationParameters.SNECMAYT686110.strFicheMarquage = m_ApplicationParameters.OpeningFolder + "\" + frmChoixDepart.FicheMarquage
                    ' The start index is saved before the sheet is checked, so a missing sheet
                    ' still leaves the new index stored.
                    m_ApplicationParameters.SNECMAYT686110.iIndexValeurCourante = frmChoixDepart.ValeurDepart
                    keySNECMAYT686110.SetValue("IndexValeurCourante", frmChoixDepart.ValeurDepart)
                    m_ApplicationParameters.SNECMAYT686110.strNumeroSerie = frmChoixDepart.NumeroSerie
                    m_ApplicationParameters.SNECMAYT686110.strPoidsMoment = frmChoixDepart.PoidsMoment
                    'ouverture de la fiche de marquage
                    If File.Exists(m_ApplicationParameters.SNECMAYT686110.strFicheMarquage) Then
                        OpenSpecificStartFile(m_ApplicationParameters.SNECMAYT686110.strFicheMarquage)
                        ' bCycleEnCours is the flag that the stop handler clears and that the wait
                        ' loop below checks.
                        m_ApplicationParameters.SNECMAYT686110.bCycleEnCours = True
                    Else
                        MsgBox(m_ApplicationParameters.SNECMAYT686110.strFicheMarquage & vbCrLf & "La fiche de marquage n'a pas été trouvée !", MsgBoxStyle.Exclamation, "MIVAZA SQY YT686110")
                        Exit Sub
                    End If
                    'boucle de marquages et d'envoi des poids
                    For i As Integer = m_ApplicationParameters.SNECMAYT686110.iIndexValeurCourante To m_ApplicationParameters.SNECMAYT686110.strPoidsMoment.GetUpperBound(0)
                        ' Cancel on any piece ends the whole loop, not just that piece.
                        If MsgBox("NUMERO DE SERIE : " & m_ApplicationParameters.SNECMAYT686110.strNumeroSerie(i) & vbCrLf & "POIDS MOMENT : " & m_ApplicationParameters.SNECMAYT686110.strPoidsMoment(i), MsgBoxStyle.OkCancel, "VALEURS AUBE") = MsgBoxResult.Ok Then
                            'afficher le numéro de série et le poids
                            mnuMivazaDemarrerCycle.Enabled = False
                            mnuMivazaStopperCycle.Visible = True
                            mnuClose.Enabled = False
                            mnuCloseAll.Enabled = False
                            ' Sends the weight quoted into variable 1 and expects the reply "VS 1"
                            ' within the read's 2000 timeout. Any other reply, including an empty
                            ' one, ends the loop.
                            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("VS 1 """ + m_ApplicationParameters.SNECMAYT686110.strPoidsMoment(i) + """", "", False)
                            Dim strReturned As String = m_UC.m_CommunicationPort.ThreadReadUntilCR(2000)
                            If Not strReturned = "VS 1" Then
                                MsgBox("Erreur lors du remplissage de la variable 1 avec le poids moment (" + strReturned + ")", MsgBoxStyle.Exclamation, "MIVAZA SQY YT686110")
                                Exit For
                            End If
                            'Afficher le n° de série et le poids moment
                            tsslMivaza.Text = m_ApplicationParameters.SNECMAYT686110.strNumeroSerie(i) + " ; " + m_ApplicationParameters.SNECMAYT686110.strPoidsMoment(i)
                            ' Repeats the marking of the same piece until it is confirmed, the
                            ' cycle is stopped or simulation mode is on.
                            Do
                                'faire le marquage
                                m_ApplicationParameters.SNECMAYT686110.bAttenteMarquage = False
                                ' Spins with DoEvents until a marking sets bAttenteMarquage or the
                                ' stop handler clears bCycleEnCours.
                                While Not m_ApplicationParameters.SNECMAYT686110.bAttenteMarquage And m_ApplicationParameters.SNECMAYT686110.bCycleEnCours
                                    Application.DoEvents()
                                End While
                                If m_ApplicationParameters.SNECMAYT686110.bCycleEnCours And Not m_ApplicationParameters.SNECMAYT686110.bSimulation Then
                                    ' Answering No goes back to wait for another marking of the
                                    ' same piece, without storing anything.
                                    If MsgBox("Marquage correct ?", MsgBoxStyle.YesNo, "FIN MARQUAGE") = MsgBoxResult.No Then
                                        Continue Do
                                    Else
                                        ' The index is stored as i + 1 only after a confirmed
                                        ' marking, so a later start offered the same file resumes
                                        ' at the next piece.
                                        m_ApplicationParameters.SNECMAYT686110.iIndexValeurCourante = i + 1
                                        keySNECMAYT686110.SetValue("IndexValeurCourante", i + 1)
                                    End If
                                Else
                                    ' Reached when the cycle was stopped or simulation is on. In
                                    ' simulation the loop ends after the first marking and the
                                    ' index is not advanced.
                                    Exit For
                                End If
                                Exit Do
                            Loop
                        Else
                            Exit For
                        End If

                    Next
                    ' Runs after every way out of the loop, so the menus are re-enabled, the sheet
                    ' closed and the status label cleared in each case.
                    mnuMivazaDemarrerCycle.Enabled = True
                    mnuMivazaStopperCycle.Visible = False
                    mnuClose.Enabled = True
                    mnuCloseAll.Enabled = True
                    CloseFile()
                    tsslMivaza.Text = ""
                End If
            End If
        Else
            MsgBox("Vérifier la configuration du dossier des fichiers de pesées", MsgBoxStyle.Information, m_ApplicationParameters.SpecName)
        End If

    End Sub

    Private Sub mnuMivazaStopperCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMivazaStopperCycle.Click
        'Stoppe après la pièce marquée
        m_ApplicationParameters.SNECMAYT686110.bCycleEnCours = False
        mnuMivazaStopperCycle.Visible = False
    End Sub

    ''' <summary>
    ''' Edits the weighing-file folder through a form. The start handler requires this folder to
    ''' exist, and the value is stored under keySNECMAYT686110 only when the form returns OK.
    ''' </summary>
    Private Sub mnuMivazaDossierFichiersPesees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMivazaDossierFichiersPesees.Click
        'Configuration
        Dim frmConfigDossier As New TorroZa.frmMivazaDossierFichiersPesees
        frmConfigDossier.DossierFichiersPesees = m_ApplicationParameters.SNECMAYT686110.strDossierFichierPesee
        If frmConfigDossier.ShowDialog() = DialogResult.OK Then
            m_ApplicationParameters.SNECMAYT686110.strDossierFichierPesee = frmConfigDossier.DossierFichiersPesees
            keySNECMAYT686110.SetValue("DossierFichierPesee", frmConfigDossier.DossierFichiersPesees)
        End If
    End Sub

    ''' <summary>
    ''' Runs the login first, and continues only when that leaves the application outside admin
    ''' mode. It then closes all files and runs the open action.
    ''' </summary>
    Private Sub mnuSetupTeldatixProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupTeldatixProcess.Click
        mnuLogin.PerformClick()
        If Not m_ApplicationParameters.AdminMode Then
            mnuCloseAll.PerformClick()
            mnuOpen.PerformClick()
            ' The shop-code form is shown only when the tab control holds more than one tab after
            ' the open.
            If DataTabControl.TabCount > 1 Then
                Dim frmShopCode As New frmTeldatixShopCode
                If frmShopCode.ShowDialog(Me) = DialogResult.OK Then
                    ' Writes the shop code into variable 4 and then reads one reply with a 1000
                    ' timeout. The reply is not checked before the process flag is set.
                    m_UC.SetVariableValue(4, frmShopCode.ShopCode)
                    m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
                    m_ApplicationParameters.TELDATIX_ON52095.bTeldatixMarkingProcess = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when bVirtualCU is set. Otherwise the operator confirms closing the files, but
    ''' only when more than one tab is open; Cancel leaves everything as is.
    ''' </summary>
    Private Sub btnTablet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTablet.Click
        If Not m_UC.bVirtualCU Then
            If DataTabControl.TabCount > 1 Then
                If MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, "Tablet") = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
            ' Every open file is closed before the tablet form opens; the form is modal and gets
            ' the parameters and this control.
            mnuCloseAll.PerformClick()
            Dim frmTablet As New frmTablet(m_ApplicationParameters, Me)
            frmTablet.ShowDialog(Me)
        End If
    End Sub
End Class
