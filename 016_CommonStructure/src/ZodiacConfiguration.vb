''' <summary>
''' Holds settings for two serial ports and the marking counts, and loads marking records from the
''' workbooks GRAVURE.xls or ACCESSOIRES.xls in the startup folder. Both loaders read sheet Data
''' through Jet OLE DB, treating the first row as headers. They keep the rows whose CODLANC equals
''' the given code, with single quotes doubled for the filter, and copy them into RecordInformations
''' as rows by columns, storing DBNull as "". The ColumnName and AccessoireColumnName values index
''' that second dimension. An unknown code or an exception shows a message, in Spanish when
''' bZodiacEspagne is set, returns False and leaves RecordInformations unchanged. XDCNumber joins
''' the three XDC parts.
''' </summary>
Public Class ZodiacConfiguration
    Public iCOMPort As Integer = -1
    Public iBauds As Integer = -1
    Public iParity As Integer = -1
    Public iDataBits As Integer = -1
    Public iStopBits As Integer = -1
    Public iCOMPort2 As Integer = -1 ' Configuration du port 2 car à terme XDC sur port2
    Public iBauds2 As Integer = -1
    Public iParity2 As Integer = -1
    Public iDataBits2 As Integer = -1
    Public iStopBits2 As Integer = -1

    Public iNumberVariable As Integer = -1
    Public iNbMarkings As Integer = 1
    Public iNbLabels As Integer = 2
    Public iNbDeclarations As Integer = 1

    Public strCodeLancement As String = ""

    ' Zodiac Système Elvarex

    Public strXDCFirstPart As String = ""
    Public strXDCSecondPart As String = ""
    Public strXDCThirdPart As String = ""

    ' Zodiac accessoire Mitano
    Public strCodeLancementAccessoire As String = ""

    ' Zodiac Contenu enregistrement
    Public RecordInformations(,) As String = New String(0, 0) {} ' cf. collection dynamique
    Public iCurrentRecord As Integer = 0

    Public ReadOnly Property XDCNumber() As String
        Get
            Return strXDCFirstPart + strXDCSecondPart + strXDCThirdPart
        End Get
    End Property

    Public Enum ColumnName
        CodeLancement = 0
        CodeVente = 1
        Modele = 2
        Serie = 3
        Annee = 4
        Tirant = 5
        Longueur = 6
        Largeur = 7
        Bar = 8
        Psi = 9
        PersonneAdulte = 10
        PersonneEnfant = 11
        ChargeKg = 12
        ChargeLbs = 13
        MoteurKg = 14
        MoteurLbs = 15
        MoteurKw = 16
        MoteurCV = 17
        CategorieIso = 18
        CE = 19
        CategorieConception = 20
        CategorieB = 21
        CategorieC = 22
        CategorieD = 23
        Type = 24
        Built = 25
        HP = 26
        Capacite = 27
        PuissanceKw = 28
        PuissanceKwBi = 29
        PuissanceKwGonflable = 30
        PuissanceKwInstallee = 31
        OrganismeCertificateur = 32
        LettreAttestation = 33
        NumeroAttestation = 34
        DateAttestation = 35
        ModuleA = 36
        ModuleABis = 37
        SonModuleA = 38
        SonModuleABis = 39
        Material = 40
        BateauPneumatique = 41
        BateauSemiRigide = 42
        BateauVoilier = 43
        BateauMoteur = 44
        BateauAutre = 45
        MateriauTissu = 46
        MateriauPlastique = 47
        MateriauAluminium = 48
        MateriauAcier = 49
        MateriauBois = 50
        MateriauAutre = 51
        PropulsionDiesel = 52
        PropulsionEssence = 53
        PropulsionElectrique = 54
        Directive = 55
        ModuleBF = 56
        PropulsionAutre = 57
        MoteurHorsBord = 58
        MoteurInBord = 59
        MoteurEmbaseSansEchappement = 60
        MoteurEmbaseAvecEchappement = 61
        MoteurAutre = 62
        PontageOuvert = 63
        PontageEntier = 64
        PontagePartiel = 65
        PontageAutre = 66
        Monocoque = 67
        Multicoques = 68
        CoqueAutre = 69
        SKU = 70
        UPC = 71
        IndicatifPays = 72
        IndicatifFabricant = 73
        MadeIn = 74
        Constructeur = 75
        Adresse = 76
    End Enum

    Public Enum AccessoireColumnName
        CodeLancement = 0
        Part = 1
        Modele = 2
    End Enum

    Public Function CollectInformationsFromDatabase(ByVal CodeLancement As String, Optional ByVal bZodiacEspagne As Boolean = False) As Boolean
        Dim dtExcel As New System.Data.DataTable
        dtExcel.Reset()

        Try
            Dim MyConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\GRAVURE.xls;Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1""")
            Dim MyAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()

            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT * FROM [Data$]", MyConnection)
            cmd.CommandTimeout = 30
            MyAdapter.SelectCommand = cmd
            MyAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            MyAdapter.MissingMappingAction = MissingMappingAction.Passthrough
            dtExcel.BeginLoadData()
            MyAdapter.Fill(dtExcel)
            dtExcel.EndLoadData()

            ' Sélection des enregistrements
            Dim rows As DataRow()
            rows = dtExcel.Select("CODLANC='" & Replace(CodeLancement, "'", "''") & "'")
            If rows.Length > 0 Then
                ReDim RecordInformations(rows.Length - 1, rows(0).ItemArray.Length - 1)
                For iRow As Integer = 0 To rows.Length - 1
                    For iColumn As Integer = 0 To rows(0).ItemArray.Length - 1
                        If rows(iRow)(iColumn) IsNot System.DBNull.Value Then
                            RecordInformations(iRow, iColumn) = CStr(rows(iRow)(iColumn))
                        Else
                            RecordInformations(iRow, iColumn) = ""
                        End If

                    Next
                Next
            Else
                MsgBox(IIf(bZodiacEspagne, "Valor de búsqueda desconocida", "Code lancement inconnu"), MsgBoxStyle.Critical, CodeLancement)
                Return False
            End If
            Return True

        Catch Ex As Exception
            If bZodiacEspagne Then
                MsgBox("Error al intentar conectarse al archivo de base de datos de Excel" & vbCrLf & _
                       "Por favor revise las 'GRAVURE.xls' el archivo de Excel en el directorio de ejecución de T500W y la hoja que contiene la tabla de datos se denomina 'Datas'" & vbCrLf & vbCrLf & _
                       "Error : " & vbCrLf & Ex.Message, MsgBoxStyle.Critical, "Excel")
            Else
                MsgBox("Erreur lors de la tentative de connexion au fichier de base de données Excel" & vbCrLf & _
                       "Veuillez vérifier la présence du fichier Excel 'GRAVURE.xls' dans le répertoire d'exécution du T500W et que la feuille contenant le tableau de données soit nommée 'Data'" & vbCrLf & vbCrLf & _
           "Erreur : " & vbCrLf & Ex.Message, MsgBoxStyle.Critical, "Excel")
            End If

            Return False

        End Try
    End Function

    Public Function CollectInformationsFromAccessoiresDatabase(ByVal CodeLancement As String) As Boolean
        Dim dtExcel As New System.Data.DataTable
        dtExcel.Reset()

        Try
            Dim MyConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\ACCESSOIRES.xls;Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1""")
            Dim MyAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()

            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT * FROM [Data$]", MyConnection)
            cmd.CommandTimeout = 30
            MyAdapter.SelectCommand = cmd
            MyAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            MyAdapter.MissingMappingAction = MissingMappingAction.Passthrough
            dtExcel.BeginLoadData()
            MyAdapter.Fill(dtExcel)
            dtExcel.EndLoadData()

            ' Sélection des enregistrements
            Dim rows As DataRow()
            rows = dtExcel.Select("CODLANC='" & Replace(CodeLancement, "'", "''") & "'")
            If rows.Length > 0 Then
                ReDim RecordInformations(rows.Length - 1, rows(0).ItemArray.Length - 1)
                For iRow As Integer = 0 To rows.Length - 1
                    For iColumn As Integer = 0 To rows(0).ItemArray.Length - 1
                        If rows(iRow)(iColumn) IsNot System.DBNull.Value Then
                            RecordInformations(iRow, iColumn) = CStr(rows(iRow)(iColumn))
                        Else
                            RecordInformations(iRow, iColumn) = ""
                        End If

                    Next
                Next
            Else
                MsgBox("Code lancement inconnu", MsgBoxStyle.Critical, CodeLancement)
                Return False
            End If

            Return True

        Catch Ex As Exception
            MsgBox("Erreur lors de la tentative de connexion au fichier de base de données Excel" & vbCrLf & _
                   "Veuillez vérifier la présence du fichier Excel 'ACCESSOIRES.xls' dans le répertoire d'exécution du T500W et que la feuille contenant le tableau de données soit nommée 'Data'" & vbCrLf & vbCrLf & _
                 "Erreur : " & vbCrLf & Ex.Message, MsgBoxStyle.Critical, "Excel")
            Return False

        End Try
    End Function

End Class
