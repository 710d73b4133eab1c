' Converts a marking order between its string form and a Collection of entries, where each entry
' holds a format code followed by its parameters, separated by line feeds. DataStringToCollection
' checks the string against FormatSyntax and then against each action pattern, storing the code
' and captured groups, and hands text and IO orders to AnalyzeTextToMark or AnalyzeIOText.
' DataCollectionToString walks the entries in order, finds each code in the text tables and then
' in the action tables, and fills the numbered placeholders of the matching template with
' parameters or with data from the external database, the production configuration or the current
' marking data. The joined result is finally wrapped in FormatSyntaxParametersReplace. Both
' methods rely on class state shared with other code: the syntax description arrays, the database
' table, the remembered key value and the flags the database branch raises.
Option Strict Off
Option Explicit On

Imports NorteDor

Partial Public MustInherit Class UnitController

    ''' <summary>
    ''' Each item is split on line feeds, so field 0 is the code and later fields fill placeholders
    ''' "(?&lt;1&gt;)", "(?&lt;2&gt;)" and so on. The first unknown code ends the call with
    ''' "FunctionNotAvailable:" plus that code. bInterpretExternalData turns on database lookups.
    ''' bSave writes references such as "[P3]" or "[MD]" in place of the resolved production and
    ''' marking data.
    ''' </summary>
    Public Overridable Function DataCollectionToString(ByVal DataCollection As Collection, ByVal bInterpretExternalData As Boolean, Optional ByVal bSave As Boolean = False) As String
        Dim i, j, iIndex As Integer
        Dim strTemp, strResult, strBuffer() As String
        Dim bAtLeastOneMarkReplacement, bCarriageReturn, bEmptyFieldsData As Boolean
        Dim iCorrectProfile As Integer

        strResult = ""

        bAtLeastOneMarkReplacement = False
        bCarriageReturn = False
        bEmptyFieldsData = False

        ' For this spec name the class-level bExternalDatabase flag is raised before any entry is
        ' read, whatever the entries contain.
        If m_ApplicationParameters.SpecName = "MELLARO" Then bExternalDatabase = True

        For i = 0 To DataCollection.Count - 1
            ' Collection items are 1-based, hence i + 1. i itself stays 0-based, so the later "i >
            ' 0" tests mean "not the first entry".
            strBuffer = CStr(DataCollection.Item(i + 1)).Split(CChar(Microsoft.VisualBasic.vbLf))
            ' j indexes FormatTextCodeArray and TextSyntaxDescription alike, so the two arrays
            ' must stay parallel. The same holds for FormatActionCodeArray and
            ' ActionSyntaxDescription below.
            j = System.Array.IndexOf(FormatTextCodeArray, strBuffer(0))

            If j < 0 Then
                ' With no action table at all, a code missing from the text table cannot be
                ' resolved, so the conversion stops here.
                If FormatActionCodeArray Is Nothing Then
                    DataCollectionToString = "FunctionNotAvailable:" & strBuffer(0)
                    Exit Function
                Else
                    j = System.Array.IndexOf(FormatActionCodeArray, strBuffer(0))
                End If

                If j < 0 Then
                    ' "Operator" is in neither table. Its parameter goes between spaces, so the
                    ' entry "Operator", "AND" appends " AND ".
                    If strBuffer(0) = "Operator" Then
                        strResult = strResult & " " & strBuffer(1) & " "
                    Else
                        DataCollectionToString = "FunctionNotAvailable:" & strBuffer(0)
                        Exit Function
                    End If
                Else
                    strTemp = ActionSyntaxDescription(j).StringParametersReplace

                    If ActionSyntaxDescription(j).FormatCode = "TextRedirection" Then
                        strTemp = strTemp.Replace("(?<1>)", strBuffer(1))
                        strTemp = strTemp.Replace("(?<2>)", strResult)
                        strTemp = strTemp.Replace("(?<3>)", strBuffer(2))
                        strTemp = strTemp.Replace("(?<4>)", strBuffer(3))
                        strResult = ""
                    Else
                        ' Placeholder n receives field n. A placeholder with no matching field
                        ' stays in the template as it is.
                        For iIndex = 1 To strBuffer.GetUpperBound(0)
                            strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strBuffer(iIndex))
                        Next

                        Select Case ActionSyntaxDescription(j).FormatCode
                            ' Once an IO entry sets bCarriageReturn it is never reset, so this
                            ' entry and every later action entry is joined with ";".
                            Case "IOReset", "IOSet", "IOSetUntil"
                                bCarriageReturn = True

                            ' A jump or branch gets the ";" separator only when something came
                            ' before it.
                            Case "Jump", "Branch"
                                If i > 0 Then bCarriageReturn = True

                        End Select
                    End If

                    If bCarriageReturn Then
                        strResult = strResult & ";" & strTemp
                    Else
                        strResult = strResult & strTemp
                    End If

                    ' Marks that the final wrapping in FormatSyntaxParametersReplace must be
                    ' applied.
                    bAtLeastOneMarkReplacement = True
                End If
            Else
                ' Field 1 of a database entry is a 1-based column number, so "3" reads column
                ' index 2 of the table.
                If TextSyntaxDescription(j).FormatCode = "Database" And bInterpretExternalData Then
                    Try
                        ' These class flags are left set for other code that uses the result.
                        bExternalDatabase = True
                        bFusionModeUsedInMarkingFile = True

                        'Recherche de la configuration du profil sélectionné (iCorrectProfile)
                        'Pour verifier que c'est bien lui qui est charge dans le control
                        For iProfile As Integer = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
                            ' If no profile name matches, iCorrectProfile keeps its initial 0 and
                            ' the first profile's settings are used.
                            If m_ApplicationParameters.DatabaseProfiles(iProfile).Name = m_ApplicationParameters.DatabaseCurrentProfile Then
                                iCorrectProfile = iProfile
                                Exit For
                            End If
                        Next

                        'Si on se trouve en mode sequentiel
                        If m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).SequentialMode Then
                            'POUR LE MOMENT ON RECUPERE LA DERNIERE VALEUR DU CHAMP SELECTIONNE. Pas d'incrementation automatique.
                            If m_dtExternalDatabase.Rows(m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).CurrentRow).Item(Convert.ToInt32(strBuffer(1)) - 1).GetType Is GetType(DBNull) Then
                                ' A null cell becomes a quoted single space and sets
                                ' bEmptyFieldsData. Exit Try skips the quoting at the end of the
                                ' block, so this value is kept as written.
                                strTemp = Chr(34) & " " & Chr(34)
                                bEmptyFieldsData = True
                                Exit Try
                            Else
                                ' Sequential mode reads the profile's CurrentRow. This code does
                                ' not advance that row.
                                strTemp = CType(m_dtExternalDatabase.Rows(m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).CurrentRow).Item(Convert.ToInt32(strBuffer(1)) - 1), String)

                                ' For this spec name the raw cell text is also kept in
                                ' MellaroSerialNumber, before any quote doubling.
                                If m_ApplicationParameters.SpecName = "MELLARO" Then MellaroSerialNumber = strTemp

                                ' Inner quotes are doubled so the value can sit inside the quotes
                                ' added at the end of the block. For example, 12"A becomes 12""A
                                ' and then "12""A".
                                strTemp = strTemp.Replace(Chr(34), Chr(34) & Chr(34))
                                bEmptyFieldsData = False
                            End If

                        Else ' Sinon, on se trouve en mode bi-clé
                            'Mode bi clé
                            Dim drArray() As DataRow

                            Dim bFoundValue As Boolean
                            bFoundValue = False

                            Do
                                ' The key dialog is shown only when no key is remembered.
                                ' strCurrentDatabaseKeyValue is class state, so later database
                                ' entries and later calls reuse the same key and row until it is
                                ' cleared.
                                If strCurrentDatabaseKeyValue = "" Then
                                    ' Pending window messages are processed before the modal key
                                    ' dialog opens.
                                    System.Windows.Forms.Application.DoEvents()

                                    Dim dlgKeyEntry As New frmKeyValue(m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).ConditionnalFieldName, m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).KeysUsed)

                                    If dlgKeyEntry.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        strCurrentDatabaseKeyValue = dlgKeyEntry.Value
                                        If Not m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).KeysUsed Is Nothing Then
                                            ' The key counts as a duplicate when it already
                                            ' appears in the profile's KeysUsed list.
                                            bDoubleKey = Not System.Array.IndexOf(m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).KeysUsed, strCurrentDatabaseKeyValue) = -1
                                        Else
                                            bDoubleKey = False
                                        End If
                                        ' A forbidden duplicate clears the key, so the loop shows
                                        ' the dialog again.
                                        If m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).DoubleKeyForbidden And bDoubleKey Then
                                            MsgBox(Globalizer.GetString("KeyValueAlreadyUsed"), MsgBoxStyle.Exclamation, strCurrentDatabaseKeyValue)
                                            strCurrentDatabaseKeyValue = ""
                                        End If
                                    Else
                                        ' On cancel the key stays empty and bDoubleKey is False.
                                        ' The test below then passes and the empty-key branch ends
                                        ' the loop.
                                        bUserStopDatabaseAccess = True
                                        bDoubleKey = False
                                    End If
                                    dlgKeyEntry.Dispose()
                                End If

                                ' The lookup runs only for a new key, or when duplicates are
                                ' allowed.
                                If Not bDoubleKey Or Not m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).DoubleKeyForbidden Then
                                    'Si la variable de la cle n'est pas vide
                                    If strCurrentDatabaseKeyValue <> "" Then
                                        ' Single quotes are doubled for the DataTable.Select
                                        ' filter syntax. For example, the key O'Neil gives the
                                        ' filter Field='O''Neil'.
                                        drArray = m_dtExternalDatabase.Select(m_ApplicationParameters.DatabaseProfiles(iCorrectProfile).ConditionnalFieldName & "='" & strCurrentDatabaseKeyValue.Replace("'", "''") & "'")

                                        ' An unknown key is reported and cleared, so the loop asks
                                        ' again.
                                        If drArray.Length = 0 Then
                                            MsgBox(Globalizer.GetString("KeyValueMissing"), MsgBoxStyle.Exclamation, strCurrentDatabaseKeyValue)
                                            strCurrentDatabaseKeyValue = ""
                                        Else
                                            ' Only the first matching row is used. A null cell
                                            ' becomes an empty string.
                                            strTemp = CType(IIf(Not IsDBNull(drArray(0)(Convert.ToInt32(strBuffer(1)) - 1)), drArray(0)(Convert.ToInt32(strBuffer(1)) - 1), ""), String)
                                            bFoundValue = True
                                        End If
                                    Else
                                        ' An empty key here means the dialog was cancelled, so the
                                        ' loop ends without a lookup.
                                        bFoundValue = True
                                    End If
                                End If
                            Loop Until bFoundValue

                            'Si la cle de l'utilisateur a echoue, on signale un ordre de marquage vide
                            If strCurrentDatabaseKeyValue = "" Then
                                ' An empty key after the loop tells the caller to treat the order
                                ' as blank and to stop database access.
                                bBlankKeyValue = True
                                bUserStopDatabaseAccess = True
                            End If


                        End If

                        ' Wraps the looked-up value in quotes as one marking field.
                        strTemp = """" & strTemp & """"

                    Catch ex As Exception
                        ' Any failure (bad column number, row out of range) is only shown. strTemp
                        ' then holds an empty quoted field.
                        MsgBox(ex.Message)
                        strTemp = Chr(34) & Chr(34)
                    End Try

                ElseIf TextSyntaxDescription(j).FormatCode = "Production" Then
                    ' Production entries take field 1 as a 1-based column or item number and turn
                    ' it into a quoted value.
                    Dim ProductionConf As CommonStructure.ProductionModeConfiguration
                    ProductionConf = m_ApplicationParameters.ProductionMode

                    ' When saving, only the reference is written. For example, field "2" gives
                    ' "[P2]", so the stored order keeps pointing at the column and does not copy
                    ' its current value.
                    If bSave Then
                        strTemp = "[P" & strBuffer(1) & "]"
                    Else

                        ' Modes 0 and 1 differ only in the row counter used outside semi-auto
                        ' production. Semi-auto reads row 0, and free selection reads
                        ' strFreeSelectionData. Every case falls back to an empty quoted field "".
                        Select Case ProductionConf.iSelectionMode
                            Case 0 'Manual Mode
                                If ProductionConf.bSemiAutoProduction Then
                                    If Not ProductionConf.bFreeSelection Then
                                        If Not ProductionConf.dtMarkingDataTable Is Nothing Then
                                            ' AndAlso keeps the cell from being read when the
                                            ' column number exceeds the column count. For example,
                                            ' number 4 with 3 columns gives "".
                                            If ProductionConf.dtMarkingDataTable.Columns.Count >= CType(strBuffer(1), Double) AndAlso ProductionConf.dtMarkingDataTable.Rows(0).ItemArray(CType(strBuffer(1), Double) - 1) IsNot DBNull.Value Then
                                                strTemp = """" & ProductionConf.dtMarkingDataTable.Rows(0).ItemArray(CType(strBuffer(1), Double) - 1) & """"
                                            Else
                                                strTemp = Chr(34) & Chr(34)
                                            End If
                                        Else
                                            strTemp = Chr(34) & Chr(34)
                                        End If
                                    Else
                                        ' The item number n maps to index n - 1 and must not
                                        ' exceed the array's upper bound.
                                        If CInt(CType(strBuffer(1), Double) - 1) <= ProductionConf.strFreeSelectionData.GetUpperBound(0) Then
                                            strTemp = """" & ProductionConf.strFreeSelectionData(CType(strBuffer(1), Double) - 1) & """"
                                        Else
                                            strTemp = Chr(34) & Chr(34)
                                        End If
                                    End If
                                Else
                                    If Not ProductionConf.dtMarkingDataTable Is Nothing Then
                                        ' iAccessCurrentRow is 1-based, hence the - 1.
                                        If ProductionConf.dtMarkingDataTable.Columns.Count >= CType(strBuffer(1), Double) AndAlso ProductionConf.dtMarkingDataTable.Rows(ProductionConf.iAccessCurrentRow - 1).ItemArray(CType(strBuffer(1), Double) - 1) IsNot DBNull.Value Then
                                            strTemp = """" & ProductionConf.dtMarkingDataTable.Rows(ProductionConf.iAccessCurrentRow - 1).ItemArray(CType(strBuffer(1), Double) - 1) & """"
                                        Else
                                            strTemp = Chr(34) & Chr(34)
                                        End If
                                    Else
                                        strTemp = Chr(34) & Chr(34)
                                    End If
                                End If

                            Case 1
                                If ProductionConf.bSemiAutoProduction Then ' Excel semi auto
                                    If Not ProductionConf.bFreeSelection Then
                                        If Not ProductionConf.dtMarkingDataTable Is Nothing Then
                                            If ProductionConf.dtMarkingDataTable.Columns.Count >= CType(strBuffer(1), Double) AndAlso ProductionConf.dtMarkingDataTable.Rows(0).ItemArray(CType(strBuffer(1), Double) - 1) IsNot DBNull.Value Then
                                                strTemp = """" & ProductionConf.dtMarkingDataTable.Rows(0).ItemArray(CType(strBuffer(1), Double) - 1) & """"
                                            Else
                                                strTemp = Chr(34) & Chr(34)
                                            End If
                                        Else
                                            strTemp = Chr(34) & Chr(34)
                                        End If
                                    Else
                                        If CInt(CType(strBuffer(1), Double) - 1) <= ProductionConf.strFreeSelectionData.GetUpperBound(0) Then
                                            strTemp = """" & ProductionConf.strFreeSelectionData(CType(strBuffer(1), Double) - 1) & """"
                                        Else
                                            strTemp = Chr(34) & Chr(34)
                                        End If
                                    End If
                                Else
                                    If Not ProductionConf.dtMarkingDataTable Is Nothing Then
                                        ' iExcelCurrentRow is 1-based, like the row counter of
                                        ' mode 0.
                                        If ProductionConf.dtMarkingDataTable.Columns.Count >= CType(strBuffer(1), Double) AndAlso ProductionConf.dtMarkingDataTable.Rows(ProductionConf.iExcelCurrentRow - 1).ItemArray(CType(strBuffer(1), Double) - 1) IsNot DBNull.Value Then
                                            strTemp = """" & ProductionConf.dtMarkingDataTable.Rows(ProductionConf.iExcelCurrentRow - 1).ItemArray(CType(strBuffer(1), Double) - 1) & """"
                                        Else
                                            strTemp = Chr(34) & Chr(34)
                                        End If
                                    Else
                                        strTemp = Chr(34) & Chr(34)
                                    End If
                                End If

                            Case 2
                                If Not ProductionConf.bFreeSelection Then
                                    ' A length of at least n guarantees that index n - 1 exists.
                                    ' For example, number 3 needs at least three items.
                                    If Not ProductionConf.strASCIIData Is Nothing AndAlso ProductionConf.strASCIIData.Length >= CType(strBuffer(1), Double) Then
                                        strTemp = """" & ProductionConf.strASCIIData(CType(strBuffer(1), Double) - 1) & """"
                                    Else
                                        strTemp = Chr(34) & Chr(34)
                                    End If
                                Else
                                    If CInt(CType(strBuffer(1), Double) - 1) <= ProductionConf.strFreeSelectionData.GetUpperBound(0) Then
                                        strTemp = """" & ProductionConf.strFreeSelectionData(CType(strBuffer(1), Double) - 1) & """"
                                    Else
                                        strTemp = Chr(34) & Chr(34)
                                    End If
                                End If

                            Case 6 'Folder Scanning Mode
                                ' The folder scanning data follows the same 1-based numbering and
                                ' length check as mode 2.
                                If Not ProductionConf.strFolderScanningASCIIData Is Nothing AndAlso ProductionConf.strFolderScanningASCIIData.Length >= CType(strBuffer(1), Double) Then
                                    strTemp = """" & ProductionConf.strFolderScanningASCIIData(CType(strBuffer(1), Double) - 1) & """"
                                Else
                                    strTemp = Chr(34) & Chr(34)
                                End If

                            Case Else
                                ' Any other selection mode gives an empty quoted field, which the
                                ' final wrapping removes.
                                strTemp = Chr(34) & Chr(34)
                        End Select
                    End If
                    ProductionConf = Nothing
                ElseIf TextSyntaxDescription(j).FormatCode = "MD" Then
                    ' Saving writes "[MD]". Otherwise the current marking data is quoted, and a
                    ' Nothing value gives "", which is removed later.
                    strTemp = CType(IIf(bSave, "[MD]", IIf(strMarkingData Is Nothing, Chr(34) & Chr(34), Chr(34) & strMarkingData & Chr(34))), String)
                ElseIf TextSyntaxDescription(j).FormatCode = "UID" OrElse TextSyntaxDescription(j).FormatCode = "GS" OrElse TextSyntaxDescription(j).FormatCode = "RS" OrElse TextSyntaxDescription(j).FormatCode = "EOT" Then ' Fusion mode offset for saving in old configuration formats

                    ' This switches on the code in field 0, not on FormatCode. EOT, GS and RS give
                    ' the ASCII control characters 4, 29 and 30 in quotes, and UID adds nothing.
                    Select Case strBuffer(0)
                        Case "EOT"
                            strTemp = """" & Chr(4) & """"
                        Case "GS"
                            strTemp = """" & Chr(29) & """"
                        Case "RS"
                            strTemp = """" & Chr(30) & """"
                        Case Else
                            strTemp = ""

                    End Select
                Else
                    ' Any other text code uses its template and fills it parameter by parameter
                    ' below.
                    strTemp = TextSyntaxDescription(j).StringParametersReplace

                    If TextSyntaxDescription(j).FormatCode = "Space" Then
                        ' The parameter becomes the width of a composite format alignment. For
                        ' example, "3" builds "{0,3}" and gives three spaces.
                        strTemp = String.Format("{0," & strBuffer(1) & "}", "")
                    Else
                        For iIndex = 1 To strBuffer.GetUpperBound(0)

                            ' How "@" references inside a parameter are resolved depends on the
                            ' configured spec name.
                            Select Case m_ApplicationParameters.SpecName
                                Case "ZODIAC", "ZODIAC ESPAGNE YT479710"
                                    ' "@DB<n>" takes column n of the current record in the
                                    ' two-dimensional RecordInformations. For example, "@DB2"
                                    ' reads RecordInformations(iCurrentRecord, 1). A number beyond
                                    ' the second dimension leaves the text as written.
                                    If Not m_ZodiacConf Is Nothing AndAlso Not m_ZodiacConf.RecordInformations Is Nothing AndAlso strBuffer(iIndex).StartsWith("@DB") Then
                                        Dim iTmp As Integer
                                        iTmp = CType(strBuffer(iIndex).Substring(3), Integer)
                                        If iTmp <= m_ZodiacConf.RecordInformations.GetLength(1) Then
                                            strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, iTmp - 1))
                                        Else
                                            strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strBuffer(iIndex))
                                        End If
                                    Else
                                        strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strBuffer(iIndex))
                                    End If

                                Case "BRAROVIA"
                                    ' "@F<n>" takes field n of CurrentLine with its surrounding
                                    ' quotes trimmed. In save mode, or when n is too large, the
                                    ' text is kept as written.
                                    If strBuffer(iIndex).StartsWith("@F") And Not bSave Then
                                        If m_ApplicationParameters.Brarovia.CurrentLine.Length >= CType(strBuffer(iIndex).Substring(2), Integer) Then
                                            strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", m_ApplicationParameters.Brarovia.CurrentLine(CType(strBuffer(iIndex).Substring(2), Integer) - 1).Trim(Chr(34)))
                                        Else
                                            strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strBuffer(iIndex))
                                        End If
                                    Else
                                        strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strBuffer(iIndex))
                                    End If

                                Case "YT509170 / YT641978"
                                    ' Managing tag fields
                                    If strBuffer(iIndex).Length = 0 Then
                                        strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strBuffer(iIndex))
                                        Continue For
                                    End If

                                    Dim strData As String = ""
                                    Dim strReplace As String = ""
                                    Dim iTagIndex As Integer = 0
                                    Dim iDataIndex As Integer = 0

                                    ' The parameter is scanned character by character. Each
                                    ' "@...@" pair is replaced by a data item, while a lone "@"
                                    ' and all other characters are copied. In save mode every
                                    ' character is copied.
                                    Do
                                        If strBuffer(iIndex).Substring(iDataIndex, 1) = "@" And Not bSave Then
                                            ' Tag found
                                            If strBuffer(iIndex).IndexOfAny(CType("@", Char()), iDataIndex + 1) <> -1 Then
                                                ' Next tag found : extract whole tag and find the replacement value
                                                strReplace = strBuffer(iIndex).Substring(iDataIndex, strBuffer(iIndex).IndexOfAny(CType("@", Char()), iDataIndex + 1) - iDataIndex + 1)
                                                ' The tag number starts after the tag's first two
                                                ' characters. For example, "@T2@" gives 2 and
                                                ' selects data item index 1. A non-numeric tag
                                                ' raises a conversion error.
                                                iTagIndex = CType(strReplace.Substring(2).Trim("@"), Integer)
                                                If Not m_ApplicationParameters.Belbefen.Datas Is Nothing Then
                                                    If m_ApplicationParameters.Belbefen.Datas.Length >= iTagIndex Then
                                                        ' Add replacement value
                                                        strData = strData + m_ApplicationParameters.Belbefen.Datas(iTagIndex - 1)
                                                    Else
                                                        strData = strData + strReplace
                                                    End If
                                                Else
                                                    strData = strData + strReplace
                                                End If

                                                ' Scanning resumes just after the closing "@". For
                                                ' example, "A@T2@B" becomes "A", then the data item,
                                                ' then "B".
                                                iDataIndex = strBuffer(iIndex).IndexOfAny(CType("@", Char()), iDataIndex + 1) + 1
                                            Else
                                                ' No next tag found : Add the remainder
                                                strData = strData + strBuffer(iIndex).Substring(iDataIndex, 1)
                                                iDataIndex = iDataIndex + 1
                                            End If
                                        Else
                                            ' No tag : Add the letter
                                            strData = strData + strBuffer(iIndex).Substring(iDataIndex, 1)
                                            iDataIndex = iDataIndex + 1
                                        End If
                                    Loop While iDataIndex < strBuffer(iIndex).Length

                                    strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strData)
                                Case Else
                                    ' Parameters without "@" are put in unchanged.
                                    If strBuffer(iIndex).IndexOf("@") = -1 Then
                                        strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strBuffer(iIndex))
                                        Continue For
                                    End If

                                    Dim strData As String = ""
                                    Dim strReplace As String = ""
                                    Dim iDataIndex As Integer = 0

                                    Do
                                        If strBuffer(iIndex).Substring(iDataIndex, 1) = "@" And Not bSave Then
                                            ' Tag found
                                            If strBuffer(iIndex).IndexOfAny(CType("@", Char()), iDataIndex + 1) <> -1 Then
                                                ' Next tag found : extract whole tag and find the replacement value
                                                strReplace = strBuffer(iIndex).Substring(iDataIndex, strBuffer(iIndex).IndexOfAny(CType("@", Char()), iDataIndex + 1) - iDataIndex + 1)
                                                ' Only the tag "@MD@" is resolved, to the current
                                                ' marking data. Any other "@...@" span is copied as
                                                ' written.
                                                If strReplace = "@MD@" Then
                                                    strData = strData + strMarkingData
                                                Else
                                                    strData = strData + strReplace
                                                End If
                                                iDataIndex = strBuffer(iIndex).IndexOfAny(CType("@", Char()), iDataIndex + 1) + 1
                                            Else
                                                ' No next tag found : Add the remainder
                                                strData = strData + strBuffer(iIndex).Substring(iDataIndex, 1)
                                                iDataIndex = iDataIndex + 1
                                            End If
                                        Else
                                            ' No tag : Add the letter
                                            strData = strData + strBuffer(iIndex).Substring(iDataIndex, 1)
                                            iDataIndex = iDataIndex + 1
                                        End If
                                    Loop While iDataIndex < strBuffer(iIndex).Length

                                    strTemp = strTemp.Replace("(?<" & Convert.ToString(iIndex) & ">)", strData)
                            End Select
                        Next
                    End If
                End If

                ' Free text in a multi-entry order is quoted for generations before the one in the
                ' second Case. That generation instead joins entries with "+", except the first.
                ' The last listed generation, and a single-entry order, leave the text as built.
                If TextSyntaxDescription(j).FormatCode = "FreeText" Then
                    If DataCollection.Count <> 1 Then
                        Select Case m_Machine.CUGeneration
                            Case Is < CommonStructure.CUGeneration.SmartCoder4
                                strTemp = Chr(34) & strTemp & Chr(34)
                            Case CommonStructure.CUGeneration.SmartCoder4
                                If i = 0 Then
                                    strTemp = strTemp
                                Else
                                    strTemp = "+" & strTemp
                                End If
                            Case CommonStructure.CUGeneration.SmartCoder4_ASCII
                        End Select
                    End If
                Else
                    ' For that generation, other text entries are also joined with "+", except the
                    ' first entry and except after an empty database field.
                    If m_Machine.CUGeneration = CommonStructure.CUGeneration.SmartCoder4 AndAlso (i > 0 And Not bEmptyFieldsData) Then
                        strTemp = "+" & strTemp
                    End If
                    ' After each non-free text entry, the wrap flag equals bEmptyFieldsData. The
                    ' final wrapping therefore depends on the last such entry, and on whether a
                    ' database field was empty, rather than on earlier action entries.
                    bAtLeastOneMarkReplacement = bEmptyFieldsData
                End If

                strResult = strResult & strTemp
            End If

        Next

        ' The whole result goes into placeholder 1 of FormatSyntaxParametersReplace. Then every
        ' adjacent pair of quote characters is removed, which drops the empty "" fields written
        ' for missing data.
        If bAtLeastOneMarkReplacement Then
            strResult = FormatSyntaxParametersReplace.Replace("(?<1>)", strResult)
            strResult = strResult.Replace(Chr(34) & Chr(34), "")
        End If

        DataCollectionToString = strResult
    End Function

    ''' <summary>
    ''' Parses one order string into entries in the format DataCollectionToString reads, and returns
    ''' whether parsing succeeded. When DataCollection is Nothing, nothing is added, so the call
    ''' only validates.
    ''' </summary>
    Public Overridable Function DataStringToCollection(ByVal strData As String, Optional ByRef DataCollection As Collection = Nothing) As Boolean
        Dim i As Integer
        Dim match As System.Text.RegularExpressions.Match

        'Si la chaine dde données est vide, on quitte
        If strData = "" Then
            ' An empty string counts as valid and adds no entry.
            DataStringToCollection = True
            Exit Function
        End If

        'Vérifie que la syntaxe est correcte.
        match = System.Text.RegularExpressions.Regex.Match(strData, FormatSyntax)
        ' Group 1 of FormatSyntax holds the order's content. A content of exactly two quote
        ' characters stands for an empty order.
        If match.Success Then   'Vérifie que c'est une syntaxe

            'Si la syntaxe est OK , on met les données essentielles dans strData
            strData = match.Groups(1).Value
            If strData = Chr(34) & Chr(34) Then strData = ""

            ' i starts at -1 so the first pass tests pattern 0. The loop stops at the first
            ' pattern that matches or at the last one, so the array order decides which action
            ' wins.
            i = -1

            'Vérifie si la valeur est un marquage simple ou un groupe de marquage
            If Not ActionSyntaxDescription Is Nothing Then
                Do
                    i = i + 1
                    match = System.Text.RegularExpressions.Regex.Match(strData, ActionSyntaxDescription(i).StringFormat)

                Loop Until match.Success Or i = ActionSyntaxDescription.GetUpperBound(0)
            End If

            ' The last match tested decides here. With no action table, the content is always
            ' handled as text.
            If match.Success And Not ActionSyntaxDescription Is Nothing Then
                Dim strBuffer2 As String
                strBuffer2 = ""

                strBuffer2 = ActionSyntaxDescription(i).FormatCode
                Select Case strBuffer2
                    Case "TextRedirection"
                        ' The inner text in group 2 is converted first, so its entries come before
                        ' the redirection entry. The entry stores groups 1, 3 and 4 as fields 1 to
                        ' 3, which fill placeholders 1, 3 and 4 of the template, while placeholder
                        ' 2 receives the inner text.
                        If AnalyzeTextToMark(match.Groups(2).Value, DataCollection) Then
                            If Not DataCollection Is Nothing Then
                                strBuffer2 = strBuffer2 & Microsoft.VisualBasic.vbLf & match.Groups(1).Value _
                                         & Microsoft.VisualBasic.vbLf & match.Groups(3).Value _
                                         & Microsoft.VisualBasic.vbLf & match.Groups(4).Value
                                DataCollection.Add(strBuffer2)
                            End If
                        Else
                            Return False
                        End If

                    Case "Inputs", "IORead", "IOReadInv"
                        ' IO orders are parsed separately from the whole content, and that result
                        ' is returned.
                        Return AnalyzeIOText(strData, DataCollection)

                    Case Else
                        If Not DataCollection Is Nothing Then
                            Dim j As Integer
                            ' Every captured group becomes a field in order. For example, a
                            ' pattern with one group capturing "5" gives the entry code, line
                            ' feed, "5".
                            For j = 1 To match.Groups.Count - 1
                                strBuffer2 = strBuffer2 & Microsoft.VisualBasic.vbLf & match.Groups(j).Value
                            Next j
                            DataCollection.Add(strBuffer2)
                        End If
                End Select

                DataStringToCollection = True

            Else
                ' Content that matches no action pattern is parsed as text to mark.
                Return AnalyzeTextToMark(strData, DataCollection)
            End If

        Else
            ' A string that does not match FormatSyntax is kept whole as one FreeText entry, and
            ' the call still returns True.
            If Not DataCollection Is Nothing Then
                DataCollection.Add("FreeText" & Microsoft.VisualBasic.vbLf & strData)
            End If
            DataStringToCollection = True
        End If
    End Function

End Class
