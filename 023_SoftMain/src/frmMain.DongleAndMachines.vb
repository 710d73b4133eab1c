' Checks the licence dongle at startup and keeps polling it while the form runs, seeds registry
' subkeys that describe each machine model, and reads and writes small one-line text files for the
' Seldelio mode, the Obtanix exchange folder, the scan password and the RS232 parameters.
' ReadDongle ends the application when the key is absent or none of five accepted flags is set.
' ReadDongleContinuous then loops until bClosing, showing each warning once and pushing any change
' of demo mode into every CCUControl entry. Each Get…Machines method reads the model names under
' keyMachines once and creates the missing ones with XPath, YPath, EM, Fonts and Logos values. The
' dialog handlers update m_ApplicationParameters, save the value to its file, and hand the
' parameters to every unit again.
Imports CommonStructure.EncodersParameters
Imports CommonStructure.ProductionCounters
Imports CommonStructure.ProductionDefinition
Imports CommonStructure.ProductionDefinition.cst_ProductionDefinition
Imports CommonStructure.SilentTracer
Imports CommonStructure.VersionControl
Imports CommonStructure.XF500

Imports TFDongle

Imports NorteDor
Imports libUCTranslation
Imports libUCConfiguration
Imports ParametersConfiguration

Imports System.Data.SqlClient

Imports System.Runtime.InteropServices
Imports libBlocksUC5G

Imports Microsoft.Win32

Imports libProductionMode

Imports TorroZa

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '**************************************************************************
    '* Internationalization
    '**************************************************************************

#Region " Dongle "
    ''' <summary>
    ''' Startup gate. If ReadConfig fails, or the key is present but none of the accepted flags is
    ''' set, a critical message is shown and the application is told to exit. Return stops the
    ''' method so nothing after the check runs on a rejected key.
    ''' </summary>
    Private Sub ReadDongle()
        Dim bCorrectDongle As Boolean
        If KeyVerif.ReadConfig = False Then
            MsgBox(Globalizer.GetString("DongleNotPresent"), MsgBoxStyle.Critical)
            Application.Exit()
            Me.Close()
            Return
        End If
        ' The flags are stored before they are checked, so m_ApplicationParameters already holds
        ' them when the acceptance test below reads them.
        m_ApplicationParameters.DongleParameters = KeyVerif.T500WPW05
        ' One flag is enough. For example, PW05Simple True with the other four False gives True,
        ' and startup continues.
        bCorrectDongle = m_ApplicationParameters.DongleParameters.PW05CompletT500WSimple _
            Or m_ApplicationParameters.DongleParameters.PW05Simple _
            Or m_ApplicationParameters.DongleParameters.T500WComplet _
            Or m_ApplicationParameters.DongleParameters.T500WIntegrateur _
            Or m_ApplicationParameters.DongleParameters.T500WPW05BackUp
        If bCorrectDongle = False Then
            MsgBox(Globalizer.GetString("InvalidDongle"), MsgBoxStyle.Critical)
            Application.Exit()
            Me.Close()
            Return
        End If
    End Sub

    ''' <summary>
    ''' Polls the dongle in a loop until bClosing is set. No wait is made between polls, so it runs
    ''' as fast as ReadConfig returns. DoEvents lets pending window messages be handled on each
    ''' pass, including whatever sets bClosing; without it the loop would never see that flag
    ''' change.
    ''' </summary>
    Private Sub ReadDongleContinuous()
        Dim bCCUDemoMode As Boolean
        Dim DongleOK As Boolean
        Dim nNbCCUFromReg As Integer
        While bClosing = False
            Application.DoEvents()
            DongleOK = KeyVerif.ReadConfig()
            DongleNotPresent = Not DongleOK
            ' Two flags make each warning appear only once. Trace: when the key is removed, the
            ' absence message shows and DongleMessageShow becomes True. Later polls with the key
            ' still absent match no branch. When the key is put back, the second branch only
            ' clears DongleMessageShow, and the configuration check runs on the next pass.
            If (DongleOK = False) And (DongleMessageShow = False) Then
                MsgBox(Globalizer.GetString("DongleNotPresent"), MsgBoxStyle.Exclamation, "Dongle")
                DongleMessageShow = True
                ' Clearing bNotGoodConfig on removal lets the misconfiguration warning show again
                ' after the key is reinserted.
                bNotGoodConfig = False
            Else
                If (DongleOK = True) And (DongleMessageShow = True) Then
                    DongleMessageShow = False
                Else
                    If (DongleOK = True) And (bNotGoodConfig = False) Then
                        ' A present key without the T500WPW05G5000W flag is warned about once,
                        ' until the key is next removed.
                        If Not KeyVerif.T500WPW05G5000W Then
                            MsgBox(Globalizer.GetString("DongleNotWellConfigured"), MsgBoxStyle.Exclamation, "Dongle")
                            bNotGoodConfig = True
                        End If
                    End If
                End If
            End If

            ' The parameters are refreshed on every pass, even while the key is absent, so they
            ' always reflect the latest ReadConfig.
            m_ApplicationParameters.DongleParameters = KeyVerif.T500WPW05
            ' Demo mode is off only when the key is present and carries T500WPW05G5000W. Example:
            ' key present but flag False gives Not (False And True) = True, so demo mode is on.
            bCCUDemoMode = Not (KeyVerif.T500WPW05G5000W And Not DongleNotPresent)
            ' The units are touched only when demo mode changes. If CCUControl is still Nothing,
            ' the stored value is left as it was, so the change is applied on the first poll after
            ' the array exists.
            If (bCCUDemoMode <> m_ApplicationParameters.DemoMode) And (CCUControl IsNot Nothing) Then
                m_ApplicationParameters.DemoMode = bCCUDemoMode
                ' The new DemoMode is stored before this block. Any exception while setting the
                ' units is discarded, and the next poll then sees no difference and does not
                ' repeat the update.
                Try
                    nNbCCUFromReg = CCUControl.GetUpperBound(0)
                    Dim iCount As Integer
                    For iCount = 0 To nNbCCUFromReg
                        CCUControl(iCount).DemoMode = m_ApplicationParameters.DemoMode
                    Next
                Catch Ex As Exception
                End Try

            End If
        End While

    End Sub

#End Region

#Region " Get machine specific definition "
    ''' <summary>
    ''' Creates P5000Pn, P5000Em, P5000Z Em and M7000 when they are missing, and deletes P5000p,
    ''' P5000m, P5000Z Pn and P5000Zm when they are present. Values of models that already exist are
    ''' left untouched.
    ''' </summary>
    Private Sub GetVelsatraMachines()
        Dim keyMachine As RegistryKey
        Dim Machines() As String

        ' The name list is read once, and every test below uses this snapshot. Array.IndexOf
        ' compares names with letter case, while registry names ignore it. A key that exists with
        ' different case is therefore not found, and CreateSubKey then opens that existing key, so
        ' its values are overwritten.
        Machines = CommonStructure.RegEdit.keyMachines.GetSubKeyNames
        If Array.IndexOf(Machines, "P5000Pn") = -1 Then
            ' The handle returned by CreateSubKey is closed, and the key is reopened with write
            ' access for the values that follow.
            CommonStructure.RegEdit.keyMachines.CreateSubKey("P5000Pn").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("P5000Pn", True)
            ' Integer values are stored as DWORD. A Boolean such as EM is not a registry type, so
            ' SetValue stores its text "True" or "False" as a string.
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", False)
            ' Fonts and Logos are comma-separated index lists stored as one string each. Readers
            ' must split on commas.
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,2,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "P5000p") = -1 Then
        Else
            ' DeleteSubKey throws if this model key has subkeys of its own, and the rest of the
            ' method would then not run.
            CommonStructure.RegEdit.keyMachines.DeleteSubKey("P5000p")
        End If

        If Array.IndexOf(Machines, "P5000Em") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("P5000Em").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("P5000Em", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3,8,9,10")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "P5000m") = -1 Then
        Else
            CommonStructure.RegEdit.keyMachines.DeleteSubKey("P5000m")
        End If

        If Array.IndexOf(Machines, "P5000Z Pn") = -1 Then
        Else
            CommonStructure.RegEdit.keyMachines.DeleteSubKey("P5000Z Pn")
        End If

        If Array.IndexOf(Machines, "P5000Z Em") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("P5000Z Em").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("P5000Z Em", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3,8,9,10")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "P5000Zm") = -1 Then
        Else
            CommonStructure.RegEdit.keyMachines.DeleteSubKey("P5000Zm")
        End If

        If Array.IndexOf(Machines, "M7000") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("M7000").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("M7000", True)
            keyMachine.SetValue("XPath", 80)
            keyMachine.SetValue("YPath", 30)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If
    End Sub

    ''' <summary>
    ''' Same rule as GetVelsatraMachines: only missing models are created. XF500Zp is deleted if
    ''' present, and XF510Sm is the one entry that is also modified when it exists.
    ''' </summary>
    Private Sub GetQualavikMachines()
        ' The same create-if-missing pattern applies to sixteen models.
        Dim keyMachine As RegistryKey
        Dim Machines() As String

        ' The snapshot is taken before any change. A model both deleted and recreated in one run
        ' would be judged against the state before the run.
        Machines = CommonStructure.RegEdit.keyMachines.GetSubKeyNames

        If Array.IndexOf(Machines, "MR7000") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("MR7000").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("MR7000", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else

        End If

        If Array.IndexOf(Machines, "SV510") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("SV510").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("SV510", True)
            keyMachine.SetValue("XPath", 120)
            keyMachine.SetValue("YPath", 40)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,2,3")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If
        If Array.IndexOf(Machines, "XF500m") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF500m").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF500m", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3,8,9,10")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF500p") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF500p").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF500p", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF500Zm") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF500Zm").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF500Zm", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF500Zp") = -1 Then
        Else
            ' Removal only; no replacement entry is written under this name here.
            CommonStructure.RegEdit.keyMachines.DeleteSubKey("XF500Zp")
        End If

        If Array.IndexOf(Machines, "XF510Cm") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Cm").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Cm", True)
            keyMachine.SetValue("XPath", 50)
            keyMachine.SetValue("YPath", 20)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF510Cp") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Cp").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Cp", True)
            keyMachine.SetValue("XPath", 50)
            keyMachine.SetValue("YPath", 20)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF510Cr") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Cr").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Cr", True)
            keyMachine.SetValue("XPath", 40)
            keyMachine.SetValue("YPath", 50)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF510Dm") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Dm").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Dm", True)
            keyMachine.SetValue("XPath", 200)
            keyMachine.SetValue("YPath", 80)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF510Dp") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Dp").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Dp", True)
            keyMachine.SetValue("XPath", 200)
            keyMachine.SetValue("YPath", 80)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF510Dr") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Dr").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Dr", True)
            keyMachine.SetValue("XPath", 160)
            keyMachine.SetValue("YPath", 50)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF510Sm") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Sm").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Sm", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 80)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
            ' On an existing XF510Sm only YPath is forced to 80. XPath, EM, Fonts and Logos keep
            ' whatever the registry already held.
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Sm", True)
            keyMachine.SetValue("YPath", 80)
            keyMachine.Close()
        End If

        If Array.IndexOf(Machines, "XF510Sp") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Sp").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Sp", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 80)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF510Sr") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Sr").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Sr", True)
            keyMachine.SetValue("XPath", 80)
            keyMachine.SetValue("YPath", 50)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If


        If Array.IndexOf(Machines, "XF520Cp") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF520Cp").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF520Cp", True)
            keyMachine.SetValue("XPath", 80)
            keyMachine.SetValue("YPath", 50)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If
        If Array.IndexOf(Machines, "XF530m") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF530m").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF530m", True)
            keyMachine.SetValue("XPath", 200)
            keyMachine.SetValue("YPath", 50)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XF530p") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF530p").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF530p", True)
            keyMachine.SetValue("XPath", 200)
            keyMachine.SetValue("YPath", 50)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,1,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,3,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "XM700") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XM700").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("XM700", True)
            keyMachine.SetValue("XPath", 80)
            keyMachine.SetValue("YPath", 30)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If
    End Sub

    ''' <summary>
    ''' Creates the four PS5000 entries when missing. Existing entries are never changed or deleted.
    ''' </summary>
    ''' <summary>
    ''' Registers the XF, SV and MR machines that are not yet in the machines key, with their
    ''' travel (mm), stylus kind (EM) and the fonts and logos they mark.
    ''' </summary>
    Private Sub GetTechniforMachines()
        Dim keyMachine As RegistryKey
        Dim Machines() As String = CommonStructure.RegEdit.keyMachines.GetSubKeyNames
        ' One row per model, with six columns: name, XPath, YPath, EM, Fonts, Logos. To add a
        ' model, append a row in that order. Several names also appear in GetQualavikMachines with
        ' other Fonts lists. Because both methods only create missing keys, whichever runs first
        ' on a machine decides the stored values. For example, XF510Cm gets Fonts "1,3" from one
        ' and the full 0–10 list from the other.
        Dim TechniforMachines(,) As Object = { _
            {"XF510Cm", 50, 20, True, "0,1,2,3,4,5,6,7,8,9,10", "6"}, {"XF510Cp", 50, 20, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, _
            {"XF510Cr", 40, 50, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, {"XF510Dm", 200, 80, True, "0,1,2,3,4,5,6,7,8,9,10", "6"}, _
            {"XF510Dp", 200, 80, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, {"XF510Dr", 160, 50, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, _
            {"XF510Sm", 100, 80, True, "0,1,2,3,4,5,6,7,8,9,10", "6"}, {"XF510Sp", 100, 80, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, _
            {"XF510Sr", 80, 50, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, {"XF530m", 200, 50, True, "0,1,2,3,4,5,6,7,8,9,10", "6"}, _
            {"XF530p", 200, 50, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, {"SV510", 120, 40, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, _
            {"XF500m", 100, 120, True, "1,3,8,9,10", "6"}, {"XF500p", 100, 120, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, _
            {"XF520Cp", 50, 20, False, "0,1,2,3,4,5,6,7,8,9,10", "0,1,3,6"}, {"XF520Cm", 50, 20, True, "1,3,8,9,10", "6"}, _
            {"XF500Zm", 100, 120, True, "1,3,8,9,10", "6"}, {"MR7000", 100, 120, True, "1,3,8,9,10", "6"}}

        ' GetUpperBound(0) is the last row index, so every row is visited. With 18 rows it runs 0
        ' to 17.
        For i As Integer = 0 To TechniforMachines.GetUpperBound(0)
            If Array.IndexOf(Machines, TechniforMachines(i, 0)) = -1 Then
                ' This CreateSubKey returns a writable key directly, so no separate open is
                ' needed. The boxed Integer and Boolean cells are stored as DWORD and string, as
                ' in the other methods.
                keyMachine = CommonStructure.RegEdit.keyMachines.CreateSubKey(CStr(TechniforMachines(i, 0)))
                keyMachine.SetValue("XPath", TechniforMachines(i, 1))
                keyMachine.SetValue("YPath", TechniforMachines(i, 2))
                keyMachine.SetValue("EM", TechniforMachines(i, 3))
                keyMachine.SetValue("Fonts", TechniforMachines(i, 4))
                keyMachine.SetValue("Logos", TechniforMachines(i, 5))
                keyMachine.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates PS5000Em, PS5000Pn, PS5000Z Em and PS5000Z Pn when missing, each with XPath 100 and
    ''' YPath 120. Unlike GetVelsatraMachines, nothing is deleted here.
    ''' </summary>
    Private Sub GetBelnovelMachines()
        Dim keyMachine As RegistryKey
        Dim Machines() As String

        Machines = CommonStructure.RegEdit.keyMachines.GetSubKeyNames
        If Array.IndexOf(Machines, "PS5000Em") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("PS5000Em").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("PS5000Em", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3,8,9,10")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "PS5000Pn") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("PS5000Pn").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("PS5000Pn", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,2,3,8,9,10")
            keyMachine.SetValue("Logos", "0,1,5,6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "PS5000Z Em") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("PS5000Z Em").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("PS5000Z Em", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", True)
            keyMachine.SetValue("Fonts", "1,3")
            keyMachine.SetValue("Logos", "6")
            keyMachine.Close()
        Else
        End If

        If Array.IndexOf(Machines, "PS5000Z Pn") = -1 Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("PS5000Z Pn").Close()
            keyMachine = CommonStructure.RegEdit.keyMachines.OpenSubKey("PS5000Z Pn", True)
            keyMachine.SetValue("XPath", 100)
            keyMachine.SetValue("YPath", 120)
            keyMachine.SetValue("EM", False)
            keyMachine.SetValue("Fonts", "0,2,3")
            keyMachine.SetValue("Logos", "0,1,5,6")
            keyMachine.Close()
        Else
        End If
    End Sub

#End Region

#Region " Tellerix Spacial case "
    ''' <summary>
    ''' Reads variable 9 from the current unit, lets the user edit it, and writes it back. It does
    ''' nothing when CCUControl is Nothing or the current unit's machine is not connected.
    ''' m_iCurrentCCU must be a valid index into CCUControl.
    ''' </summary>
    Public Sub V9SerialNumberTellerix()
        If CCUControl IsNot Nothing Then
            If CCUControl(m_iCurrentCCU).m_UC.m_Machine.Connected = True Then
                Dim strRead As String
                Dim strWrite As String
                Dim V9Value As String
                ' "VG 9" is sent with an escape and carriage-return framing. The reply is read up
                ' to a CR with a 2000 limit and shown as the editable default.
                CCUControl(m_iCurrentCCU).m_UC.m_CommunicationPort.WriteWithESCAPE_CR("VG 9", "", False)
                strRead = CCUControl(m_iCurrentCCU).m_UC.m_CommunicationPort.ThreadReadUntilCR(2000)
                strWrite = InputBox("Contenu de la variable V9", "V9", strRead)
                ' InputBox returns an empty string both on Cancel and when the field is cleared.
                ' Both cases skip the update, so the stored serial and bNewSN stay unchanged.
                If strWrite <> "" Then
                    CommonStructure.Tellerix.SerialNumber = strWrite
                    CommonStructure.Tellerix.bNewSN = True
                    ' The value is sent in double quotes. For example, entering ABC123 sends VS 9
                    ' "ABC123". A quote typed inside the value is passed through unchanged.
                    CCUControl(m_iCurrentCCU).m_UC.m_CommunicationPort.WriteWithESCAPE_CR("VS 9 """ & CommonStructure.Tellerix.SerialNumber & """", "", False)
                    ' One reply line is read with the same limit after the write. The text is only
                    ' held in this local.
                    V9Value = CCUControl(m_iCurrentCCU).m_UC.m_CommunicationPort.ThreadReadUntilCR(2000)
                End If
            End If
        End If
    End Sub
#End Region

#Region " Seldelio T500W "
    ''' <summary>
    ''' The mode file holds one line with the integer value of SeldelioMode. If the file is missing,
    ''' it is created with Manual and the menus show Manual.
    ''' </summary>
    Private Sub SetSeldelioMode()
        ' Applies only to the unit at m_iCurrentCCU, and CCUControl must already exist. The three
        ' mode menus end with exactly one checked when the stored number matches a SeldelioMode
        ' member.
        Dim fsSeldelioModeFile As IO.StreamWriter
        Dim frSeldelioModeFile As IO.StreamReader
        Dim nSeldelioMode As CommonStructure.Seldelio_YT439537.SeldelioMode

        If IO.File.Exists(CommonStructure.Seldelio_YT439537.strSeldelioModeFilepath) = False Then
            ' Create file
            fsSeldelioModeFile = New IO.StreamWriter(CommonStructure.Seldelio_YT439537.strSeldelioModeFilepath, True)
            fsSeldelioModeFile.WriteLine(CInt(CommonStructure.Seldelio_YT439537.SeldelioMode.Manual))
            fsSeldelioModeFile.Close()
            CCUControl(m_iCurrentCCU).mnuSeldelioStandardT500W.Checked = False
            CCUControl(m_iCurrentCCU).mnuSeldelioManualMode.Checked = True
            CCUControl(m_iCurrentCCU).mnuSeldelioODBCMode.Checked = False
            CCUControl(m_iCurrentCCU).SeldelioMode = CommonStructure.Seldelio_YT439537.SeldelioMode.Manual
        Else
            frSeldelioModeFile = New IO.StreamReader(CommonStructure.Seldelio_YT439537.strSeldelioModeFilepath)
            ' CType to the enum does not validate. A number matching no member leaves all three
            ' menus unchecked while SeldelioMode still takes that value. Text that is not a number
            ' makes CInt throw.
            nSeldelioMode = CType(CInt(frSeldelioModeFile.ReadLine), CommonStructure.Seldelio_YT439537.SeldelioMode)
            CCUControl(m_iCurrentCCU).mnuSeldelioStandardT500W.Checked = (nSeldelioMode = CommonStructure.Seldelio_YT439537.SeldelioMode.StandardT500W)
            CCUControl(m_iCurrentCCU).mnuSeldelioManualMode.Checked = (nSeldelioMode = CommonStructure.Seldelio_YT439537.SeldelioMode.Manual)
            CCUControl(m_iCurrentCCU).mnuSeldelioODBCMode.Checked = (nSeldelioMode = CommonStructure.Seldelio_YT439537.SeldelioMode.ODBC)
            CCUControl(m_iCurrentCCU).SeldelioMode = nSeldelioMode
            frSeldelioModeFile.Close()
        End If
        ' The ODBC launch entry is visible only while ODBC mode is checked, including after the
        ' default Manual is written.
        CCUControl(m_iCurrentCCU).mnuSeldelioLaunchODBCMode.Visible = CCUControl(m_iCurrentCCU).mnuSeldelioODBCMode.Checked
    End Sub

    ''' <summary>
    ''' Overwrites the mode file with the single integer line that SetSeldelioMode reads.
    ''' </summary>
    Private Sub WriteSeldelioModeIni(ByVal pMode As CommonStructure.Seldelio_YT439537.SeldelioMode)
        Dim fsSeldelioModeFile As IO.StreamWriter

        ' False for append truncates the file, so it always holds just the new number.
        fsSeldelioModeFile = New IO.StreamWriter(CommonStructure.Seldelio_YT439537.strSeldelioModeFilepath, False)
        fsSeldelioModeFile.WriteLine(CInt(pMode))
        fsSeldelioModeFile.Close()
    End Sub
#End Region

#Region " Obtanix YT612906 "
    ''' <summary>
    ''' The dialog opens with the current path. On OK the path is stored in memory, saved to its
    ''' file, and every CCUControl entry is given m_ApplicationParameters again. Cancel changes
    ''' nothing. CCUControl must not be Nothing, or GetUpperBound throws.
    ''' </summary>
    Public Sub SetZalrinoExchangeFolderPath()
        Dim frm As New TorroZa.frmPriderioExchangeFolder

        frm.Path = m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath = frm.Path
            WriteObtanixExchangeFolderPath(frm.Path)

            Dim i As Integer
            For i = 0 To CCUControl.GetUpperBound(0)
                CCUControl(i).ApplicationParameters = m_ApplicationParameters
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as SetZalrinoExchangeFolderPath, for the scan password.
    ''' </summary>
    Public Sub SetZalrinoScanPassword()
        ' The dialog receives the current password. Only frm.NewPassword is kept on OK.
        Dim frm As New frmScanPassword

        frm.CurrentPassword = m_ApplicationParameters.ObtanixYT612906.ScanPassword
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.ObtanixYT612906.ScanPassword = frm.NewPassword
            WriteObtanixScanPassword(frm.NewPassword)

            Dim i As Integer
            For i = 0 To CCUControl.GetUpperBound(0)
                CCUControl(i).ApplicationParameters = m_ApplicationParameters
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the file is missing. Otherwise it returns the first line only.
    ''' An empty file gives Nothing from ReadLine rather than an empty string.
    ''' </summary>
    Private Function ReadObtanixExchangeFolderPath() As String
        Dim fsObtanixExchangeFolderPathFile As IO.StreamReader
        Dim strZalrinoExchangeFolderPath As String

        If IO.File.Exists(strZalrinoExchangeFolderPathFile) = False Then
            Return ""
        Else
            fsObtanixExchangeFolderPathFile = New IO.StreamReader(strZalrinoExchangeFolderPathFile)
            strZalrinoExchangeFolderPath = fsObtanixExchangeFolderPathFile.ReadLine
            fsObtanixExchangeFolderPathFile.Close()
            Return strZalrinoExchangeFolderPath
        End If
    End Function

    ''' <summary>
    ''' Overwrites the file with the path as its only line, the format ReadObtanixExchangeFolderPath
    ''' expects.
    ''' </summary>
    Private Sub WriteObtanixExchangeFolderPath(ByVal Path As String)
        Dim fsObtanixExchangeFolderPathFile As IO.StreamWriter

        fsObtanixExchangeFolderPathFile = New IO.StreamWriter(strZalrinoExchangeFolderPathFile, False)
        fsObtanixExchangeFolderPathFile.WriteLine(Path)
        fsObtanixExchangeFolderPathFile.Close()
    End Sub

    ''' <summary>
    ''' When the file is missing, a fixed default is returned instead of an empty value. Otherwise
    ''' the first line is returned as stored, in plain text.
    ''' </summary>
    Private Function ReadObtanixScanPassword() As String
        Dim fsObtanixPasswordFile As IO.StreamReader
        Dim Password As String

        If IO.File.Exists(strObtanixScanPasswordFile) = False Then
            Return "12345"
        Else
            fsObtanixPasswordFile = New IO.StreamReader(strObtanixScanPasswordFile)
            Password = fsObtanixPasswordFile.ReadLine
            fsObtanixPasswordFile.Close()
            Return Password
        End If
    End Function

    ''' <summary>
    ''' Overwrites the password file with one line. Any earlier content is discarded.
    ''' </summary>
    Private Sub WriteObtanixScanPassword(ByVal Password As String)
        Dim fsObtanixPasswordFile As IO.StreamWriter

        fsObtanixPasswordFile = New IO.StreamWriter(strObtanixScanPasswordFile, False)
        fsObtanixPasswordFile.WriteLine(Password)
        fsObtanixPasswordFile.Close()
    End Sub
#End Region

#Region " Obtanix RS232 "
    ''' <summary>
    ''' The RS232 parameters are one opaque line, returned unparsed. A missing file gives an empty
    ''' string, and callers must handle that as "no parameters saved".
    ''' </summary>
    Private Function ReadObtanixRS232() As String
        Dim fsObtanixRS232 As IO.StreamReader
        Dim Params As String

        If IO.File.Exists(strObtanixRS232File) = False Then
            Return ""
        Else
            fsObtanixRS232 = New IO.StreamReader(strObtanixRS232File)
            Params = fsObtanixRS232.ReadLine
            fsObtanixRS232.Close()
            Return Params
        End If
    End Function

    ''' <summary>
    ''' Writes the parameter string as the file's only line, replacing the previous one.
    ''' </summary>
    Private Sub WriteObtanixRS232(ByVal Params As String)
        Dim fsObtanixRS232 As IO.StreamWriter

        fsObtanixRS232 = New IO.StreamWriter(strObtanixRS232File, False)
        fsObtanixRS232.WriteLine(Params)
        fsObtanixRS232.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Marshalling layout for the Win32 DEVMODE structure, from the device name through the display
    ''' frequency. Field order and sizes must stay exactly as declared, or native calls will read
    ''' the wrong offsets.
    ''' </summary>
    Public Structure DEVMODE
        ''' <summary>
        ''' ByValTStr with SizeConst 32 embeds a fixed 32-character buffer, the Win32 device-name
        ''' length. Longer names are cut to fit.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public lpzDeviceName As String
        Public iSpecVersion As Short
        Public iDriverVersion As Short
        ''' <summary>
        ''' In the Win32 structure this field holds the structure's own size. Callers usually set it
        ''' to Marshal.SizeOf of this type before a native call.
        ''' </summary>
        Public iSize As Short
        Public iDriverExtra As Short
        Public iFields As Integer
        Public iOrientation As Short
        Public iPaperSize As Short
        Public iPaperLength As Short
        Public iPaperWidth As Short
        Public iScale As Short
        Public iCopies As Short
        Public iDefaultSource As Short
        Public iPrintQuality As Short
        Public iColor As Short
        Public iDuplex As Short
        Public iYRes As Short
        Public iTTOption As Short
        Public iCollate As Short
        ''' <summary>
        ''' The form name uses the same fixed 32-character inline buffer as the device name.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public lpszFormName As String
        Public iLogPixels As Short
        Public iBitsPerPixel As Short
        Public lPelsWidth As Integer
        Public lPelsHeight As Integer
        Public lDisplayFlags As Integer
        Public lDisplayFreq As Integer
    End Structure

End Class
