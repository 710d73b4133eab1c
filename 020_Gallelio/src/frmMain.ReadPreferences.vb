' Loads the form's settings from registry keys held by CommonStructure.RegEdit into
' m_ApplicationParameters and m_RecentlyOpenedFiles. Along the way it creates any missing folders,
' subkeys and values with default contents. Each Read method looks up values by name with GetValue
' and a fallback, converts them, and stores them on the shared parameter object; several also
' write back so the registry ends up complete. ReadRecentFiles sizes its list from MaxRecentFiles,
' so ReadSotwareConfigurationAndPreferences must run before it. ReadDatabaseProfiles reads
' SpecName and RalnoTiaBrazil.DataFilePath, which must already be set.
#Region "Imports"

Imports System
Imports TorroZa
Imports System.IO

#End Region ' Imports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Attributes"

#End Region ' Attributes

#Region "Methods"

    ''' <summary>
    ''' Fills the general preferences, using the values in a fresh ConfigurationValues object as
    ''' fallbacks for every path that has no registry value yet. Several registry value names differ
    ''' from the field they fill, e.g. "ShowChronometer" feeds ShowChrono and "MaxRecentFile" feeds
    ''' MaxRecentFiles, so renaming a field must not change the name read.
    ''' </summary>
    Private Sub ReadSotwareConfigurationAndPreferences()

        Dim RegistryDV As CommonStructure.RegEdit.ConfigurationValues

        ' Set to True on every call, before any registry value is read; nothing in this method can
        ' turn it off.
        m_ApplicationParameters.AccessParameters.ManagementActivated = True

        RegistryDV = New CommonStructure.RegEdit.ConfigurationValues

        ' Only the default opening, logos and fonts folders are created, and only before the
        ' stored paths are read. A path read from the registry that differs from its default is
        ' not created here, and neither is the saving folder.
        If Not Directory.Exists(RegistryDV.DV_OPENINGFOLDER) Then Directory.CreateDirectory(RegistryDV.DV_OPENINGFOLDER)
        If Not Directory.Exists(RegistryDV.DV_LOGOSFOLDER) Then Directory.CreateDirectory(RegistryDV.DV_LOGOSFOLDER)
        If Not Directory.Exists(RegistryDV.DV_FONTSFOLDER) Then Directory.CreateDirectory(RegistryDV.DV_FONTSFOLDER)


        m_ApplicationParameters.OpeningFolder = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("OpeningFolder", RegistryDV.DV_OPENINGFOLDER))
        m_ApplicationParameters.SavingFolder = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("SavingFolder", RegistryDV.DV_SAVINGFOLDER))
        m_ApplicationParameters.LogosFolder = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("LogosFolder", RegistryDV.DV_LOGOSFOLDER))
        m_ApplicationParameters.FontsFolder = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("FontsFolder", RegistryDV.DV_FONTSFOLDER))


        ' The default is the integer 2, but CStr turns whatever comes back into a string, so an
        ' absent value gives "2".
        m_ApplicationParameters.StartupAccessMode = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("StartupAccessMode", 2))

        ' CBool accepts both the string "True"/"False" that SetValue writes for a Boolean and a
        ' nonzero or zero DWORD.
        m_ApplicationParameters.AccessParameters.LastAccessAdmin = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("LastAccessAdmin", True))

        m_ApplicationParameters.AccessParameters.PasswordForOperators = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("PasswordForOperators", False))
        m_ApplicationParameters.UseMouseSkillsOnTab = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("UseMouseSkillsOnTab", False))
        m_ApplicationParameters.ShowMarkingProgressWindow = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("ShowMarkingProgressWindow", True))
        m_ApplicationParameters.ShowChrono = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("ShowChronometer", False))

        Dim clr() As String

        ' The stored colour must hold at least three comma-separated numbers in 0–255. With fewer
        ' parts, indexing clr(2) throws, and an out-of-range number makes Color.FromArgb throw.
        ' For example, "240,205,0" splits into {"240","205","0"}.
        clr = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("SelectedBlockColor", "240,205,0")).Split(CChar(","))
        ' A stored value of exactly 170,240,75 is swapped for 240,205,0, both in memory and in the
        ' registry. Later runs then read the new value directly and skip this branch.
        If CDbl(clr(0)) = 170 AndAlso CDbl(clr(1)) = 240 AndAlso CDbl(clr(2)) = 75 Then
            clr(0) = CStr(240)
            clr(1) = CStr(205)
            clr(2) = CStr(0)
            CommonStructure.RegEdit.keyConfiguration.SetValue("SelectedBlockColor", "240,205,0")
        End If
        m_ApplicationParameters.clrBlockColor = Color.FromArgb(CInt(clr(0)), CInt(clr(1)), CInt(clr(2)))

        clr = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("UnselectedBlockColor", "200,200,200")).Split(CChar(","))
        ' Same rewrite for the unselected colour: exactly 220,230,190 becomes 200,200,200 in
        ' memory and in the registry.
        If CDbl(clr(0)) = 220 AndAlso CDbl(clr(1)) = 230 AndAlso CDbl(clr(2)) = 190 Then
            clr(0) = CStr(200)
            clr(1) = CStr(200)
            clr(2) = CStr(200)
            CommonStructure.RegEdit.keyConfiguration.SetValue("UnselectedBlockColor", "200,200,200")
        End If
        m_ApplicationParameters.clrUnselectedBlockColor = Color.FromArgb(CInt(clr(0)), CInt(clr(1)), CInt(clr(2)))

        m_ApplicationParameters.Language = CInt(CommonStructure.RegEdit.keyConfiguration.GetValue("Language", 0))

        m_ApplicationParameters.StartupMarkingFile = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("StartupMarkingFile", ""))

        m_ApplicationParameters.LightMainToolbar = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("LightMainToolbar", False))

        m_ApplicationParameters.StartupSynchronizeDateTime = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("StartupSynchronizeDateTime", False))

        m_ApplicationParameters.DisplayBlockNumberLabel = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("DisplayBlockNumberAndLabel", True))

        m_ApplicationParameters.DisplayDeactivatedBlocks = CBool(CommonStructure.RegEdit.keyConfiguration.GetValue("DisplayDeactivatedBlock", False))

        m_ApplicationParameters.StartupVrtualMachine = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("StartupVirtualMachine", ""))

        m_ApplicationParameters.Units = CStr(CommonStructure.RegEdit.keyConfiguration.GetValue("Units", "mm"))

        ' This count decides how many recent-file slots ReadRecentFiles allocates and keeps. The
        ' default 3 gives slots "0", "1" and "2".
        m_ApplicationParameters.MaxRecentFiles = CInt(CommonStructure.RegEdit.keyConfiguration.GetValue("MaxRecentFile", 3))

        RegistryDV = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the Operators array from the subkeys of keyOperators, one entry per subkey. Each
    ''' entry takes its name from the subkey name and its password from that subkey's "Password"
    ''' value, or "" if absent. If no "OP" subkey is found, the loop creates one and runs again. For
    ''' example, subkeys {"A1"} give one pass with one entry, then "OP" is added, and the second
    ''' pass yields two entries and exits.
    ''' </summary>
    Private Sub ReadOperators()

        While True

            ' With zero subkeys the build is skipped entirely and control falls straight to
            ' creating "OP", so the next pass always has at least one subkey.
            If CommonStructure.RegEdit.keyOperators.SubKeyCount > 0 Then

                Dim nSubKeysNumber As Integer
                Dim neach As Integer
                Dim subkey As Microsoft.Win32.RegistryKey
                Dim keyNames() As String


                ' This holds the upper bound, not the count, so the array below gets exactly
                ' SubKeyCount elements.
                nSubKeysNumber = CommonStructure.RegEdit.keyOperators.SubKeyCount - 1
                m_ApplicationParameters.Operators = New CommonStructure.OperatorStuct(nSubKeysNumber) {}
                keyNames = CommonStructure.RegEdit.keyOperators.GetSubKeyNames()
                For neach = 0 To nSubKeysNumber

                    m_ApplicationParameters.Operators(neach) = New CommonStructure.OperatorStuct
                    m_ApplicationParameters.Operators(neach).Name = keyNames(neach)
                    ' Opened read-only and closed right after reading, so no handle stays open per
                    ' operator.
                    subkey = CommonStructure.RegEdit.keyOperators.OpenSubKey(keyNames(neach))
                    m_ApplicationParameters.Operators(neach).Password = CStr(subkey.GetValue("Password", ""))
                    subkey.Close()

                Next neach

                ' The loop only exits once an "OP" subkey is found, so Operators is always rebuilt
                ' from a key list that includes "OP".
                ' Registry key names are compared without case, as the registry itself does (Mono's
                ' registry hands the names back in lower case).
                If Array.Exists(keyNames, Function(strName) String.Compare(strName, "OP", True) = 0) Then Exit While ' OP est visiblement toujours le login de l'admin
            End If
            ' CreateSubKey leaves an existing key in place. The key is then reopened writable,
            ' because setting a value needs write access. The new operator's password equals its
            ' name.
            CommonStructure.RegEdit.keyOperators.CreateSubKey("OP")
            CommonStructure.RegEdit.keyOperators.OpenSubKey("OP", True).SetValue("Password", "OP")

        End While
    End Sub

    ''' <summary>
    ''' Builds a new OperatorAccessStruct on each call, replacing any previous one. Each flag is
    ''' read from keyOperatorAccess and defaults to False, except the first-block flag, which
    ''' defaults to True. Two registry names differ from their fields: "ApplyOnlyOnFirstBlock" feeds
    ''' ApplyOnFirstBlockOnly, and "Hours" feeds HoursCodes. Existing stored values depend on those
    ''' exact names.
    ''' </summary>
    Private Sub ReadOperatorAccess()

        Dim OPAccessValuesDV As CommonStructure.RegEdit.OperatorAccessValues

        OPAccessValuesDV = New CommonStructure.RegEdit.OperatorAccessValues

        m_ApplicationParameters.OperatorAccess = New CommonStructure.OperatorAccessStruct

        ' -------------------------
        ' DEPLACEMENT COMMANDES
        m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("ApplyOnlyOnFirstBlock", True), Boolean)

        ' CType to Boolean converts a stored "True"/"False" string or a numeric value; a string
        ' that is neither throws.
        m_ApplicationParameters.OperatorAccess.Text = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Text", False), Boolean)
        m_ApplicationParameters.OperatorAccess.X = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("X", False), Boolean)
        m_ApplicationParameters.OperatorAccess.Y = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Y", False), Boolean)

        m_ApplicationParameters.OperatorAccess.Height = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Height", False), Boolean)
        m_ApplicationParameters.OperatorAccess.Angle = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Angle", False), Boolean)
        m_ApplicationParameters.OperatorAccess.Compression = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Compression", False), Boolean)
        m_ApplicationParameters.OperatorAccess.Spacing = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Spacing", False), Boolean)
        m_ApplicationParameters.OperatorAccess.Radius = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Radius", False), Boolean)

        ' -------------------------
        ' COMPTEURS
        m_ApplicationParameters.OperatorAccess.Variables = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Variables", False), Boolean)
        m_ApplicationParameters.OperatorAccess.Counters = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Counters", False), Boolean)
        m_ApplicationParameters.OperatorAccess.Shifts = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Shifts", False), Boolean)

        m_ApplicationParameters.OperatorAccess.CCUDateTime = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("CCUDateTime", False), Boolean)
        m_ApplicationParameters.OperatorAccess.YearsCodes = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("YearsCodes", False), Boolean)
        m_ApplicationParameters.OperatorAccess.MonthsCodes = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("MonthsCodes", False), Boolean)
        m_ApplicationParameters.OperatorAccess.DaysCodes = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("DaysCodes", False), Boolean)
        m_ApplicationParameters.OperatorAccess.DaysOfMonthCodes = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("DaysOfMonthCodes", False), Boolean)
        m_ApplicationParameters.OperatorAccess.HoursCodes = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Hours", False), Boolean)

        ' -------------------------
        ' FICHIERS MARQUAGE
        m_ApplicationParameters.OperatorAccess.MarkingFilesTransfer = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("MarkingFilesTransfer", False), Boolean)
        m_ApplicationParameters.OperatorAccess.LogosTransfer = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("LogosTransfer", False), Boolean)
        m_ApplicationParameters.OperatorAccess.FontsTransfer = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("FontsTransfer", False), Boolean)

        ' -------------------------
        ' CONFIGURATION
        m_ApplicationParameters.OperatorAccess.IO = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("IO", False), Boolean)
        m_ApplicationParameters.OperatorAccess.Options = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Options", False), Boolean)

        m_ApplicationParameters.OperatorAccess.FileVariables = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("FileVariables", False), Boolean)
        m_ApplicationParameters.OperatorAccess.FileCounters = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("FileCounters", False), Boolean)

        m_ApplicationParameters.OperatorAccess.XYAxis = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("XYAxis", False), Boolean)
        m_ApplicationParameters.OperatorAccess.RotaryDevice = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("RotaryDevice", False), Boolean)
        m_ApplicationParameters.OperatorAccess.ZAxis = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("ZAxis", False), Boolean)

        ' -------------------------
        ' COMMENT
        m_ApplicationParameters.OperatorAccess.Comment = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("Comment", False), Boolean)
        m_ApplicationParameters.OperatorAccess.DatabaseProfile = CType(CommonStructure.RegEdit.keyOperatorAccess.GetValue("DatabaseProfile", False), Boolean)

    End Sub


    ''' <summary>
    ''' First ensures one profile subkey exists when SpecName matches a given value. It then loads
    ''' every subkey of keyDatabaseProfiles into DatabaseProfiles, in the order GetSubKeyNames
    ''' returns them.
    ''' </summary>
    Private Sub ReadDatabaseProfiles()

        Dim DBProfileDV As CommonStructure.RegEdit.DatabaseProfileValues
        Dim subkey As Microsoft.Win32.RegistryKey
        Dim subkey2 As Microsoft.Win32.RegistryKey

        DBProfileDV = New CommonStructure.RegEdit.DatabaseProfileValues

        ' The name check is an exact, case-sensitive string comparison, so any other SpecName
        ' skips the profile setup entirely.
        If m_ApplicationParameters.SpecName = "SYMERIO Caminhões Brasil" Then

            ' Array.IndexOf compares subkey names case-sensitively. A subkey that differs only in
            ' letter case is therefore not seen, and CreateSubKey then just opens it and
            ' overwrites its values.
            If Array.IndexOf(CommonStructure.RegEdit.keyDatabaseProfiles.GetSubKeyNames, "SYMERIOCaminhoesBrasil") = -1 Then

                ' The new profile is seeded with Provider 3, the data file path, ";" as separator,
                ' sequential mode on and an empty conditional field. The writable key is kept in
                ' keyRalnoTiaBrazilDBProfile, and both branches leave it set.
                CommonStructure.RegEdit.keyRalnoTiaBrazilDBProfile = CommonStructure.RegEdit.keyDatabaseProfiles.CreateSubKey("SYMERIOCaminhoesBrasil")
                CommonStructure.RegEdit.keyRalnoTiaBrazilDBProfile.SetValue("Provider", 3)
                CommonStructure.RegEdit.keyRalnoTiaBrazilDBProfile.SetValue("FilePath", m_ApplicationParameters.RalnoTiaBrazil.DataFilePath)
                CommonStructure.RegEdit.keyRalnoTiaBrazilDBProfile.SetValue("FieldSeparator", ";")
                CommonStructure.RegEdit.keyRalnoTiaBrazilDBProfile.SetValue("SequentialMode", True)
                CommonStructure.RegEdit.keyRalnoTiaBrazilDBProfile.SetValue("ConditionnalFieldName", "")

            Else

                CommonStructure.RegEdit.keyRalnoTiaBrazilDBProfile = CommonStructure.RegEdit.keyDatabaseProfiles.OpenSubKey("SYMERIOCaminhoesBrasil", True)

            End If

        End If

        Dim SubKeysArray() As String
        Dim neach As Integer

        SubKeysArray = CommonStructure.RegEdit.keyDatabaseProfiles.GetSubKeyNames
        ' With no profile subkeys, DatabaseProfiles is not touched and keeps whatever it held
        ' before.
        If SubKeysArray.Length > 0 Then
            For neach = 0 To SubKeysArray.GetUpperBound(0)
                ' Opened writable only so that CreateSubKey can add "KeysUsed" when it is missing.
                ' The returned handle is closed at once and the subkey reopened read-only as
                ' subkey2.
                subkey = CommonStructure.RegEdit.keyDatabaseProfiles.OpenSubKey(SubKeysArray(neach), True)
                subkey.CreateSubKey("KeysUsed").Close()
                subkey2 = subkey.OpenSubKey("KeysUsed")

                ' The array grows by one element per profile while keeping earlier entries, so
                ' after the loop it has exactly SubKeysArray.Length elements.
                ReDim Preserve m_ApplicationParameters.DatabaseProfiles(neach)

                m_ApplicationParameters.DatabaseProfiles(neach) = New CommonStructure.DatabaseProfileStruct
                m_ApplicationParameters.DatabaseProfiles(neach).Name = SubKeysArray(neach)
                m_ApplicationParameters.DatabaseProfiles(neach).Provider = CInt(subkey.GetValue("Provider", 0))
                m_ApplicationParameters.DatabaseProfiles(neach).FilePath = CStr(subkey.GetValue("FilePath", ""))
                m_ApplicationParameters.DatabaseProfiles(neach).Table = CStr(subkey.GetValue("Table", ""))
                m_ApplicationParameters.DatabaseProfiles(neach).SequentialMode = CBool(subkey.GetValue("SequentialMode", True))
                m_ApplicationParameters.DatabaseProfiles(neach).CurrentRow = CInt(subkey.GetValue("CurrentRow", 0))
                m_ApplicationParameters.DatabaseProfiles(neach).Rollback = CBool(subkey.GetValue("Rollback", False))
                m_ApplicationParameters.DatabaseProfiles(neach).ConditionnalFieldName = CStr(subkey.GetValue("ConditionnalFieldName", ""))
                m_ApplicationParameters.DatabaseProfiles(neach).IncludeFirstRow = CBool(subkey.GetValue("IncludeFirstRow", False))
                m_ApplicationParameters.DatabaseProfiles(neach).User = CStr(subkey.GetValue("User", "Admin"))
                m_ApplicationParameters.DatabaseProfiles(neach).Password = CStr(subkey.GetValue("Password", ""))
                m_ApplicationParameters.DatabaseProfiles(neach).NumberOfMarkingsFieldName = CStr(subkey.GetValue("NumberOfMarkingsFieldName", ""))
                m_ApplicationParameters.DatabaseProfiles(neach).DoubleKeyForbidden = CBool(subkey.GetValue("DoubleKeyForbidden", False))
                m_ApplicationParameters.DatabaseProfiles(neach).StoredProcedureName = CStr(subkey.GetValue("StoredProcedureName", ""))
                ' The registry name is "StoredUpdateProcedureName" while the field is
                ' StoredUpdatedProcedureName; keep the stored name when editing.
                m_ApplicationParameters.DatabaseProfiles(neach).StoredUpdatedProcedureName = CStr(subkey.GetValue("StoredUpdateProcedureName", ""))
                'Read keys in use
                m_ApplicationParameters.DatabaseProfiles(neach).KeysUsed = subkey2.GetValueNames()
                'Read separator
                m_ApplicationParameters.DatabaseProfiles(neach).FieldSeparator = CChar(subkey.GetValue("FieldSeparator", ";"c))
                subkey2.Close()
                subkey.Close()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Sizes Files to MaxRecentFiles entries, then makes the recentFiles key hold values named "0",
    ''' "1", … for every slot, and copies each one into Files. For example, MaxRecentFiles 3 gives
    ''' Files(0..2), read from values "0", "1" and "2".
    ''' </summary>
    Private Sub ReadRecentFiles()

        Dim iEach As Integer

        ' ReDim discards any earlier list, so Files is rebuilt from the registry on each call.
        ReDim m_RecentlyOpenedFiles.Files(m_ApplicationParameters.MaxRecentFiles - 1)

        ' si la branche de registre concernant la valeur existe vide, on  créer les valeurs
        If CommonStructure.RegEdit.keyRecentFiles.ValueCount = 0 Then
            ' Seeds an empty key with one empty-string value per slot.
            For iEach = 0 To m_RecentlyOpenedFiles.Files.GetUpperBound(0)
                CommonStructure.RegEdit.keyRecentFiles.SetValue(iEach.ToString, "")
            Next
        End If

        ' si l'utilisateur à  modifier le nombre max de fichier dans recent et que le nombre de valeur present dans la base de registre
        ' est supérieur à la valeur de paramètre de configuration
        If (CommonStructure.RegEdit.keyRecentFiles.ValueCount > m_ApplicationParameters.MaxRecentFiles) Then
            ' The upper bound is evaluated once when the loop starts, so values deleted inside the
            ' loop do not shift it. Deletion starts at the name iMaxRecentFiles.
            For iEach = iMaxRecentFiles To CommonStructure.RegEdit.keyRecentFiles.ValueCount - 1
                CommonStructure.RegEdit.keyRecentFiles.DeleteValue(CStr(iEach))
            Next
        End If

        ' A missing slot is created empty before being read. If MaxRecentFiles rises from 3 to 5,
        ' values "3" and "4" appear as "" and read back as empty entries.
        For iEach = 0 To m_RecentlyOpenedFiles.Files.GetUpperBound(0)

            ' si la valeur de la base de registre est inexistante, on la créer vide
            If CommonStructure.RegEdit.keyRecentFiles.GetValue(iEach.ToString) Is Nothing Then
                CommonStructure.RegEdit.keyRecentFiles.SetValue(iEach.ToString, "")
            End If

            m_RecentlyOpenedFiles.Files(iEach) = CStr(CommonStructure.RegEdit.keyRecentFiles.GetValue(iEach.ToString))

        Next

    End Sub

#End Region ' Methods


End Class
