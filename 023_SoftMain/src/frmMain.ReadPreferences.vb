' Loads the main form's startup settings from registry keys into m_ApplicationParameters and
' m_RecentlyOpenedFiles, and writes defaults back where the form needs an entry to exist. General
' preferences, operator accounts, operator access flags, database profiles and recent files each
' come from their own key (keyConfiguration, keyOperators, keyOperatorAccess, keyDatabaseProfiles,
' keyRecentFiles), all opened elsewhere in the form. Most values are read with GetValue and a
' literal fallback, so a missing value name yields the fallback without writing it.
' ReadRecentFiles sizes its list from MaxRecentFiles, which ReadSotwareConfigurationAndPreferences
' fills, so that call must come first. ReadDatabaseProfiles relies on SpecName and RalnoTiaBrazil
' being set beforehand.
Imports CommonStructure
Imports CommonStructure.ViewConst
Imports UsersManagement
Imports VirtualCU
Imports System.IO
Imports Database
Imports CommonStructure.PrintConst
Imports System.Data.OleDb
Imports System.Reflection
Imports ProductionMode
Imports TFDongle
Imports CommonStructure.RegEdit
Imports ZenvaRix
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Private Functions RegEdit"
    ''************************************************************************
    ''
    ''   Description : ReadSoftwareConfigurationAndPreferences
    ''   Parameters : void
    ''   Implicit parameters :
    ''   Output parameters : void
    ''   Return value : void
    ''   Remarks : retrieve values in RegistryKey keyConfiguration for
    ''                      application configuration and user preferences parameters 
    ''   History
    ''   13.07.05     Creation
    ''   28.07.10     Automatical update of the CCU date/time added
    ''   31.07.09     Units added
    ''************************************************************************
    Private Sub ReadSotwareConfigurationAndPreferences()

        Dim clrNewColor(), cltNewColor() As String
        ' Set to True on every call, whatever the registry holds; no registry value is consulted
        ' for this flag.
        m_ApplicationParameters.AccessParameters.ManagementActivated = True

        Dim DefaultValues As New RegEdit.ConfigurationValues

        With DefaultValues
            ' Only the default opening, logos and fonts folders are created, and they are created
            ' even when the registry later points the matching parameter elsewhere; the default
            ' saving folder is not created here.
            If Not Directory.Exists(.DV_OPENINGFOLDER) Then
                Directory.CreateDirectory(.DV_OPENINGFOLDER)
            End If

            If Not Directory.Exists(.DV_LOGOSFOLDER) Then
                Directory.CreateDirectory(.DV_LOGOSFOLDER)
            End If

            If Not Directory.Exists(.DV_FONTSFOLDER) Then
                Directory.CreateDirectory(.DV_FONTSFOLDER)
            End If
        End With

        ' GetValue returns the stored value when the name exists and the fallback otherwise. The
        ' object is converted implicitly to each field's type, so a stored value that cannot
        ' convert raises an exception at the assignment.
        m_ApplicationParameters.OpeningFolder = keyConfiguration.GetValue("OpeningFolder", DefaultValues.DV_OPENINGFOLDER)
        m_ApplicationParameters.SavingFolder = keyConfiguration.GetValue("SavingFolder", DefaultValues.DV_SAVINGFOLDER)
        m_ApplicationParameters.LogosFolder = keyConfiguration.GetValue("LogosFolder", DefaultValues.DV_LOGOSFOLDER)
        m_ApplicationParameters.FontsFolder = keyConfiguration.GetValue("FontsFolder", DefaultValues.DV_FONTSFOLDER)

        ' The fallback 2 is used as is, only when no StartupAccessMode value is stored.
        m_ApplicationParameters.StartupAccessMode = keyConfiguration.GetValue("StartupAccessMode", 2)
        m_ApplicationParameters.AccessParameters.LastAccessAdmin = keyConfiguration.GetValue("LastAccessAdmin", True)
        m_ApplicationParameters.AccessParameters.PasswordForOperators = keyConfiguration.GetValue("PasswordForOperators", False)

        m_ApplicationParameters.UseMouseSkillsOnTab = keyConfiguration.GetValue("UseMouseSkillsOnTab", False)
        m_ApplicationParameters.ShowMarkingProgressWindow = keyConfiguration.GetValue("ShowMarkingProgressWindow", True)
        m_ApplicationParameters.ShowChrono = keyConfiguration.GetValue("ShowChronometer", False)

        ' The stored colour is an "R,G,B" text. It must hold at least three comma-separated
        ' integers, each 0 to 255 for FromArgb; extra parts are ignored. Example: the default
        ' "155,195,255" splits into 155, 195 and 255, giving red 155, green 195, blue 255.
        clrNewColor = CStr(keyConfiguration.GetValue("SelectedBlockColor", "155,195,255")).Split(","c)
        m_ApplicationParameters.clrBlockColor = System.Drawing.Color.FromArgb(CInt(clrNewColor(0)), CInt(clrNewColor(1)), CInt(clrNewColor(2)))

        cltNewColor = CStr(keyConfiguration.GetValue("UnselectedBlockColor", "240,240,240")).Split(","c)
        m_ApplicationParameters.clrUnselectedBlockColor = System.Drawing.Color.FromArgb(CInt(cltNewColor(0)), CInt(cltNewColor(1)), CInt(cltNewColor(2)))

        m_ApplicationParameters.Language = keyConfiguration.GetValue("Language", 0)

        ' An empty string is the fallback when no startup file is stored.
        m_ApplicationParameters.StartupMarkingFile = keyConfiguration.GetValue("StartupMarkingFile", "")

        m_ApplicationParameters.LightMainToolbar = keyConfiguration.GetValue("LightMainToolbar", False)
        m_ApplicationParameters.StartupSynchronizeDateTime = keyConfiguration.GetValue("StartupSynchronizeDateTime", False)
        m_ApplicationParameters.DisplayBlockNumberLabel = keyConfiguration.GetValue("DisplayBlockNumberAndLabel", True)
        m_ApplicationParameters.DisplayDeactivatedBlocks = keyConfiguration.GetValue("DisplayDeactivatedBlock", False)
        m_ApplicationParameters.StartupVrtualMachine = keyConfiguration.GetValue("StartupVirtualMachine", "")
        m_ApplicationParameters.Units = keyConfiguration.GetValue("Units", "mm")
        ' The fallback of 3 later sets the length of the recent-files array in ReadRecentFiles.
        m_ApplicationParameters.MaxRecentFiles = keyConfiguration.GetValue("MaxRecentFile", 3)

    End Sub

    ''************************************************************************
    ''
    ''   Description : ReadOperators
    ''   Parameters : void
    ''   Implicit parameters :
    ''   Output parameters : void
    ''   Return value : void
    ''   Remarks : retrieve values in RegistryKey keyOperators for
    ''                      operator defined in the registry base.
    ''                      Add the operator OP if it is missing
    ''   History
    ''   20.07.05      Creation
    ''************************************************************************
    Private Sub ReadOperators()
        ' Loops until an "OP" subkey exists. When OP is missing, or there are no subkeys at all,
        ' OP is created and the next pass rebuilds the list with it. Example: subkeys A and B give
        ' a two-entry array with no OP, OP is added, and the second pass yields three entries and
        ' exits.
        While True
            If keyOperators.SubKeyCount > 0 Then
                ' The array is rebuilt from scratch on each pass, so the final pass alone decides
                ' its contents and order, which follow GetSubKeyNames.
                ReDim m_ApplicationParameters.Operators(keyOperators.SubKeyCount - 1)
                Dim sOpKeyName() As String = keyOperators.GetSubKeyNames
                For i As Integer = 0 To keyOperators.SubKeyCount - 1
                    m_ApplicationParameters.Operators(i) = New OperatorStuct

                    m_ApplicationParameters.Operators(i).Name = sOpKeyName(i)
                    ' Opened read-only, because only the Password value is read; a missing
                    ' Password yields an empty string.
                    Dim skOp As RegistryKey = keyOperators.OpenSubKey(sOpKeyName(i))
                    m_ApplicationParameters.Operators(i).Password = skOp.GetValue("Password", "")
                    skOp.Close()
                Next
                ' Registry key names are case-insensitive (Mono's registry hands them back in lower case).
                Dim bOpFound As Boolean = sOpKeyName.Contains("OP", StringComparer.OrdinalIgnoreCase)
                If bOpFound Then
                    Exit While
                End If
            End If
            ' CreateSubKey needs keyOperators to be writable. The subkey is then reopened writable
            ' to store the password "OP".
            keyOperators.CreateSubKey("OP")
            Dim SkOpOperator As RegistryKey = keyOperators.OpenSubKey("OP", True)
            SkOpOperator.SetValue("Password", "OP")
        End While
    End Sub

    ''************************************************************************
    ''
    ''   Description : ReadOperatorAccess
    ''   Parameters : void
    ''   Implicit parameters :
    ''   Output parameters : void
    ''   Return value : void
    ''   Remarks : retrieve values in RegistryKey keyOperatorAccess for
    ''                      settings of the operators access rights.
    ''   History
    ''   20.07.05     Creation
    ''************************************************************************
    Private Sub ReadOperatorAccess()
        Dim DefaultValues As New RegEdit.OperatorAccessValues()

        ' A fresh structure is assigned first, so every flag comes only from this registry read.
        Me.m_ApplicationParameters.OperatorAccess = New OperatorAccessStruct
        With DefaultValues
            ' This is the only flag whose fallback is True; every other access right defaults to
            ' False when absent.
            m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly = keyOperatorAccess.GetValue("ApplyOnlyOnFirstBlock", True)
            m_ApplicationParameters.OperatorAccess.Text = keyOperatorAccess.GetValue("Text", False)
            m_ApplicationParameters.OperatorAccess.X = keyOperatorAccess.GetValue("X", False)
            m_ApplicationParameters.OperatorAccess.Y = keyOperatorAccess.GetValue("Y", False)
            m_ApplicationParameters.OperatorAccess.Height = keyOperatorAccess.GetValue("Height", False)
            m_ApplicationParameters.OperatorAccess.Angle = keyOperatorAccess.GetValue("Angle", False)
            m_ApplicationParameters.OperatorAccess.Compression = keyOperatorAccess.GetValue("Compression", False)
            m_ApplicationParameters.OperatorAccess.Spacing = keyOperatorAccess.GetValue("Spacing", False)
            m_ApplicationParameters.OperatorAccess.Radius = keyOperatorAccess.GetValue("Radius", False)
            m_ApplicationParameters.OperatorAccess.Variables = keyOperatorAccess.GetValue("Variables", False)
            m_ApplicationParameters.OperatorAccess.Counters = keyOperatorAccess.GetValue("Counters", False)
            m_ApplicationParameters.OperatorAccess.Shifts = keyOperatorAccess.GetValue("Shifts", False)
            m_ApplicationParameters.OperatorAccess.CCUDateTime = keyOperatorAccess.GetValue("CCUDateTime", False)
            m_ApplicationParameters.OperatorAccess.YearsCodes = keyOperatorAccess.GetValue("YearsCodes", False)
            m_ApplicationParameters.OperatorAccess.MonthsCodes = keyOperatorAccess.GetValue("MonthsCodes", False)
            m_ApplicationParameters.OperatorAccess.DaysCodes = keyOperatorAccess.GetValue("DaysCodes", False)
            m_ApplicationParameters.OperatorAccess.DaysOfMonthCodes = keyOperatorAccess.GetValue("DaysOfMonthCodes", False)
            ' HoursCodes is stored under the value name "Hours", not "HoursCodes", so whatever
            ' writes this flag must use that name.
            m_ApplicationParameters.OperatorAccess.HoursCodes = keyOperatorAccess.GetValue("Hours", False)
            m_ApplicationParameters.OperatorAccess.MarkingFilesTransfer = keyOperatorAccess.GetValue("MarkingFilesTransfer", False)
            m_ApplicationParameters.OperatorAccess.LogosTransfer = keyOperatorAccess.GetValue("LogosTransfer", False)
            m_ApplicationParameters.OperatorAccess.FontsTransfer = keyOperatorAccess.GetValue("FontsTransfer", False)
            m_ApplicationParameters.OperatorAccess.IO = keyOperatorAccess.GetValue("IO", False)
            m_ApplicationParameters.OperatorAccess.Options = keyOperatorAccess.GetValue("Options", False)
            m_ApplicationParameters.OperatorAccess.FileVariables = keyOperatorAccess.GetValue("FileVariables", False)
            m_ApplicationParameters.OperatorAccess.FileCounters = keyOperatorAccess.GetValue("FileCounters", False)
            m_ApplicationParameters.OperatorAccess.XYAxis = keyOperatorAccess.GetValue("XYAxis", False)
            m_ApplicationParameters.OperatorAccess.RotaryDevice = keyOperatorAccess.GetValue("RotaryDevice", False)
            m_ApplicationParameters.OperatorAccess.ZAxis = keyOperatorAccess.GetValue("ZAxis", False)
            m_ApplicationParameters.OperatorAccess.Comment = keyOperatorAccess.GetValue("Comment", False)
            m_ApplicationParameters.OperatorAccess.DatabaseProfile = keyOperatorAccess.GetValue("DatabaseProfile", False)
        End With
    End Sub

    Private Sub ReadDatabaseProfiles()

        Dim DefaultValues As New DatabaseProfileValues(), skProfile As RegistryKey
        Dim sProfileNames() As String
        Dim nIndex As Integer
        Dim skKeysUsed As RegistryKey

        ' Exact, case-sensitive comparison with the spec name, so any difference in accents or
        ' spacing skips this block.
        If m_ApplicationParameters.SpecName = "SYMERIO Caminhões Brasil" Then
            ' Array.IndexOf compares the names with case-sensitive equality, so only a subkey
            ' spelled exactly this way counts as present.
            If Array.IndexOf(keyDatabaseProfiles.GetSubKeyNames, "SYMERIOCaminhoesBrasil") = -1 Then
                ' Seed values are written only when the subkey is created. An existing subkey
                ' keeps its stored values and is just opened writable into the same field.
                keyRalnoTiaBrazilDBProfile = keyDatabaseProfiles.CreateSubKey("SYMERIOCaminhoesBrasil")
                With DefaultValues
                    ' Stored as is; the number 3 is read back later as this profile's Provider.
                    keyRalnoTiaBrazilDBProfile.SetValue("Provider", 3)
                    keyRalnoTiaBrazilDBProfile.SetValue("FilePath", m_ApplicationParameters.RalnoTiaBrazil.DataFilePath)
                    keyRalnoTiaBrazilDBProfile.SetValue("FieldSeparator", ";")
                    keyRalnoTiaBrazilDBProfile.SetValue("SequentialMode", True)
                    keyRalnoTiaBrazilDBProfile.SetValue("ConditionnalFieldName", "")
                End With
            Else
                keyRalnoTiaBrazilDBProfile = keyDatabaseProfiles.OpenSubKey("SYMERIOCaminhoesBrasil", True)
            End If
        End If

        ' Names are read after the block above, so a profile created there is loaded by this loop
        ' too.
        sProfileNames = keyDatabaseProfiles.GetSubKeyNames
        ' With no profiles the DatabaseProfiles array is left as it was, not emptied.
        If sProfileNames.Length > 0 Then
            For nIndex = 0 To sProfileNames.GetUpperBound(0)
                skProfile = keyDatabaseProfiles.OpenSubKey(sProfileNames(nIndex), True)
                ' CreateSubKey opens or creates KeysUsed, and the returned handle is closed at
                ' once, so the read-only OpenSubKey on the next line finds the subkey.
                skProfile.CreateSubKey("KeysUsed").Close()
                skKeysUsed = skProfile.OpenSubKey("KeysUsed")
                ' ReDim Preserve grows the array by one slot per profile; after the loop its
                ' length equals the number of profile subkeys, and index order follows
                ' GetSubKeyNames.
                ReDim Preserve Me.m_ApplicationParameters.DatabaseProfiles(nIndex)
                m_ApplicationParameters.DatabaseProfiles(nIndex) = New DatabaseProfileStruct
                m_ApplicationParameters.DatabaseProfiles(nIndex).Name = sProfileNames(nIndex)
                With DefaultValues
                    m_ApplicationParameters.DatabaseProfiles(nIndex).Provider = skProfile.GetValue("Provider", 0)
                    m_ApplicationParameters.DatabaseProfiles(nIndex).FilePath = skProfile.GetValue("FilePath", "")
                    m_ApplicationParameters.DatabaseProfiles(nIndex).Table = skProfile.GetValue("Table", "")
                    m_ApplicationParameters.DatabaseProfiles(nIndex).SequentialMode = skProfile.GetValue("SequentialMode", True)
                    m_ApplicationParameters.DatabaseProfiles(nIndex).CurrentRow = skProfile.GetValue("CurrentRow", 0)
                    m_ApplicationParameters.DatabaseProfiles(nIndex).Rollback = skProfile.GetValue("Rollback", False)
                    m_ApplicationParameters.DatabaseProfiles(nIndex).ConditionnalFieldName = skProfile.GetValue("ConditionnalFieldName", "")
                    m_ApplicationParameters.DatabaseProfiles(nIndex).IncludeFirstRow = skProfile.GetValue("IncludeFirstRow", False)
                    m_ApplicationParameters.DatabaseProfiles(nIndex).User = skProfile.GetValue("User", "Admin")
                    m_ApplicationParameters.DatabaseProfiles(nIndex).Password = skProfile.GetValue("Password", "")
                    m_ApplicationParameters.DatabaseProfiles(nIndex).NumberOfMarkingsFieldName = skProfile.GetValue("NumberOfMarkingsFieldName", "")
                    m_ApplicationParameters.DatabaseProfiles(nIndex).DoubleKeyForbidden = skProfile.GetValue("DoubleKeyForbidden", False)
                    m_ApplicationParameters.DatabaseProfiles(nIndex).StoredProcedureName = skProfile.GetValue("StoredProcedureName", "")
                    m_ApplicationParameters.DatabaseProfiles(nIndex).StoredUpdatedProcedureName = skProfile.GetValue("StoredUpdateProcedureName", "")
                    ' Only the value names under KeysUsed are taken; their data is ignored, and an
                    ' empty subkey gives an empty array.
                    m_ApplicationParameters.DatabaseProfiles(nIndex).KeysUsed = skKeysUsed.GetValueNames
                    ' CChar keeps the first character of the stored string, so ";" becomes ';'.
                    ' The char fallback applies only when no FieldSeparator is stored.
                    m_ApplicationParameters.DatabaseProfiles(nIndex).FieldSeparator = CChar(skProfile.GetValue("FieldSeparator", ";"c))
                End With
                ' Both handles are closed on each pass, because every iteration opens new ones.
                skKeysUsed.Close()
                skProfile.Close()
            Next
        End If
    End Sub

    Private Sub ReadRecentFiles()

        Dim nIndex, nMaxIndex, nStartIndex, nEndIndex As Integer

        ' Sizes the list from MaxRecentFiles, so a MaxRecentFiles of 3 gives slots 0 to 2.
        ReDim m_RecentlyOpenedFiles.Files(m_ApplicationParameters.MaxRecentFiles - 1)
        ' On an empty key, values named "0" up to the last index are seeded with empty strings, so
        ' the reads below find every slot.
        If keyRecentFiles.ValueCount = 0 Then
            For nIndex = 0 To m_RecentlyOpenedFiles.Files.GetUpperBound(0)
                keyRecentFiles.SetValue(nIndex.ToString, "")
            Next
        End If
        ' Extra values are removed when the key holds more than MaxRecentFiles entries. The range
        ' runs from iMaxRecentFiles to ValueCount - 1, and the names are assumed to be the decimal
        ' indices.
        If keyRecentFiles.ValueCount > m_ApplicationParameters.MaxRecentFiles Then
            nMaxIndex = keyRecentFiles.ValueCount
            nStartIndex = iMaxRecentFiles
            nEndIndex = nMaxIndex - 1
            For nIndex = nStartIndex To nEndIndex
                ' The integer index becomes the value name, for example 4 becomes "4".
                ' DeleteValue(String) raises an ArgumentException if no value has that name.
                keyRecentFiles.DeleteValue(nIndex)
            Next
        End If
        ' Fills any slot still missing, for instance after MaxRecentFiles rose from 3 to 5, where
        ' "3" and "4" are created empty. Each slot is then copied into Files, so no entry is left
        ' Nothing.
        For nIndex = 0 To m_RecentlyOpenedFiles.Files.GetUpperBound(0)
            If keyRecentFiles.GetValue(nIndex.ToString) Is Nothing Then
                keyRecentFiles.SetValue(nIndex.ToString, "")
            End If
            m_RecentlyOpenedFiles.Files(nIndex) = keyRecentFiles.GetValue(nIndex.ToString)
        Next


    End Sub

#End Region

End Class
