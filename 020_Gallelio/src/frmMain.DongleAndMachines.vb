Imports TorroZa


Imports System
Imports System.IO

Imports System.Threading.Thread
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    '--------------------------------------------------------------------------------------------------
    ' Variable d'environnement de la CNC
    '--------------------------------------------------------------------------------------------------
#Region " Envrionnement CNC "


#End Region ' Environnement CNC
#Region " Properties structure for parameters "
    ' Properties structure for parameters 
#End Region


    '--------------------------------------------------------------------------------------------------
    ' Déclaration des différentes variables pour le programme
    '--------------------------------------------------------------------------------------------------



    Private Sub ReadDongleContinuous()

        ' Polls with no pause between passes and leaves only when bClosing is true. DoEvents lets
        ' pending window messages run before each dongle read.
        While True

            If bClosing Then
                Exit While
            End If

            Application.DoEvents()

            ' Every decision below comes from this one ReadConfig result. DongleNotPresent keeps
            ' its inverse so the demo-mode test further down can use it.
            Dim bDongle As Boolean = KeyVerif.ReadConfig()

            DongleNotPresent = Not bDongle

            'Main procedure
            If bDongle = False And DongleMessageShow = False Then
                ' First pass without a dongle: the warning is shown once, and DongleMessageShow
                ' stops later passes from repeating it. Clearing bNotGoodConfig makes the
                ' configuration check run again once the dongle returns.
                MsgBox(Globalizer.GetString("DongleNotPresent"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Dongle")
                DongleMessageShow = True
                bNotGoodConfig = False
            ElseIf bDongle = True And DongleMessageShow = True Then
                ' The dongle is back after a warning. This pass only clears the flag, because the
                ' ElseIf chain skips the configuration check. Trace: pass 1 absent warns, pass 2
                ' present clears, pass 3 present with bNotGoodConfig False runs the check.
                DongleMessageShow = False
            ElseIf bDongle = True And bNotGoodConfig = False Then
                'Verifie la config. Si c'est pas bon on affiche un msgbox
                If KeyVerif.T500WPW05G5000W = False Then
                    ' The configuration warning is shown once. bNotGoodConfig stays True until a
                    ' pass finds no dongle and resets it.
                    MsgBox(Globalizer.GetString("DongleNotWellConfigured"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Dongle")
                    bNotGoodConfig = True
                End If
            End If

            'Verification de certaines fonctionnalités T500W
            m_ApplicationParameters.DongleParameters = KeyVerif.T500WPW05

            Dim bDemoMode As Boolean

            ' Demo mode is off only when T500WPW05G5000W is true and a dongle is present. With a
            ' dongle but the flag False, bDemoMode is True. With no dongle, it is True whatever
            ' the flag says.
            bDemoMode = (Not (KeyVerif.T500WPW05G5000W And Not DongleNotPresent))

            ' Only a change is pushed out. While CCUControl is Nothing, DemoMode is not stored
            ' either, so the difference is detected again on each pass until the controls exist.
            If bDemoMode <> m_ApplicationParameters.DemoMode Then
                If Not Me.CCUControl Is Nothing Then
                    m_ApplicationParameters.DemoMode = bDemoMode
                    'Modification du paramètre DemoMode
                    Try
                        Dim i As Integer
                        ' The empty Catch swallows an error from any control. That also skips the
                        ' controls after the one that failed.
                        For i = 0 To Me.CCUControl.GetUpperBound(0)
                            Me.CCUControl(i).DemoMode = m_ApplicationParameters.DemoMode
                        Next
                    Catch
                    End Try
                End If
            End If
        End While
    End Sub

#Region " RequestMachineDataBase "

    ''' <summary>
    ''' Rewrites the machine subkeys in the registry. First it deletes entries that match four name
    ''' prefixes or one exact name. Then it creates or overwrites a fixed set of entries, each with
    ''' XPath, YPath, EM, Fonts, Logos and Stylus. Because CreateSubKey opens a key that already
    ''' exists and SetValue overwrites, running it again gives the same result.
    ''' </summary>
    Private Sub GetGallelioMachines()

        Dim MachineList() As String

        ' This snapshot is taken before any deletion or creation. It is used only by the loop
        ' below, so keys created later in the method are never tested against the prefixes.
        MachineList = CommonStructure.RegEdit.keyMachines.GetSubKeyNames()

        For Each Machine As String In MachineList
            If Machine.StartsWith("DEEP MARKING SOLUTION ") _
            Or Machine.StartsWith("DOT PEEN SOLUTION ") _
            Or Machine.StartsWith("SCRIBING SOLUTION ") _
            Or Machine.StartsWith("VELSATRA SOLUTION ") Then
                ' DeleteSubKey throws if the key has subkeys of its own. These deletions are not
                ' inside a Try, so such an error leaves the method before any entry is written.
                CommonStructure.RegEdit.keyMachines.DeleteSubKey(Machine)
            End If
            If Machine = "Impact Em" Then
                CommonStructure.RegEdit.keyMachines.DeleteSubKey(Machine)
            End If
        Next

        ' Every entry follows the same pattern: the key returned by CreateSubKey is closed at
        ' once, then reopened writable with OpenSubKey(name, True). Each block closes its key
        ' after its six values are written.
        CommonStructure.RegEdit.keyMachines.CreateSubKey("Impact p").Close()
        Dim keypinna As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("Impact p", True)
        ' SetValue with an Integer stores a DWORD. A Boolean such as EM is stored as the string
        ' "True" or "False". Fonts and Logos are stored as comma-separated strings.
        keypinna.SetValue("XPath", 100)
        keypinna.SetValue("YPath", 120)
        keypinna.SetValue("EM", False)
        keypinna.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keypinna.SetValue("Logos", "0,1,3,6")
        ' Across the entries written here, EM True always comes with Stylus "Em", and EM False
        ' with "Pn" or "Sr".
        keypinna.SetValue("Stylus", "Pn")
        keypinna.Close()
        CommonStructure.RegEdit.keyMachines.CreateSubKey("Impact m").Close()
        Dim keymilled As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("Impact m", True)
        keymilled.SetValue("XPath", 100)
        keymilled.SetValue("YPath", 120)
        keymilled.SetValue("EM", True)
        keymilled.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keymilled.SetValue("Logos", "0,1,3,6")
        keymilled.SetValue("Stylus", "Em")
        keymilled.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("Impact eZ p").Close()
        Dim keypinnaez As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("Impact eZ p", True)
        keypinnaez.SetValue("XPath", 100)
        keypinnaez.SetValue("YPath", 120)
        keypinnaez.SetValue("EM", False)
        keypinnaez.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keypinnaez.SetValue("Logos", "0,1,3,6")
        keypinnaez.SetValue("Stylus", "Pn")
        keypinnaez.Close()
        CommonStructure.RegEdit.keyMachines.CreateSubKey("Impact eZ m").Close()
        Dim keymilledez As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("Impact eZ m", True)
        keymilledez.SetValue("XPath", 100)
        keymilledez.SetValue("YPath", 120)
        keymilledez.SetValue("EM", True)
        keymilledez.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keymilledez.SetValue("Logos", "0,1,3,6")
        keymilledez.SetValue("Stylus", "Em")
        keymilledez.Close()

        ' XPath and YPath differ per entry. This entry sets 50 by 20, while the first four entries
        ' set 100 by 120.
        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Cm").Close()
        Dim keyXF510Cm As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Cm", True)
        keyXF510Cm.SetValue("XPath", 50)
        keyXF510Cm.SetValue("YPath", 20)
        keyXF510Cm.SetValue("EM", True)
        keyXF510Cm.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Cm.SetValue("Logos", "6")
        keyXF510Cm.SetValue("Stylus", "Em")
        keyXF510Cm.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Cp").Close()
        Dim keyXF510Cp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Cp", True)
        keyXF510Cp.SetValue("XPath", 50)
        keyXF510Cp.SetValue("YPath", 20)
        keyXF510Cp.SetValue("EM", False)
        keyXF510Cp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Cp.SetValue("Logos", "0,1,3,6")
        keyXF510Cp.SetValue("Stylus", "Pn")
        keyXF510Cp.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Cr").Close()
        Dim keyXF510Cr As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Cr", True)
        keyXF510Cr.SetValue("XPath", 40)
        keyXF510Cr.SetValue("YPath", 50)
        keyXF510Cr.SetValue("EM", False)
        keyXF510Cr.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Cr.SetValue("Logos", "0,1,3,6")
        ' The "r" entries (XF510Cr, XF510Dr, XF510Sr and SV510) use Stylus "Sr" with EM False.
        keyXF510Cr.SetValue("Stylus", "Sr")
        keyXF510Cr.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Dm").Close()
        Dim keyXF510Dm As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Dm", True)
        keyXF510Dm.SetValue("XPath", 200)
        keyXF510Dm.SetValue("YPath", 80)
        keyXF510Dm.SetValue("EM", True)
        keyXF510Dm.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Dm.SetValue("Logos", "6")
        keyXF510Dm.SetValue("Stylus", "Em")
        keyXF510Dm.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Dp").Close()
        Dim keyXF510Dp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Dp", True)
        keyXF510Dp.SetValue("XPath", 200)
        keyXF510Dp.SetValue("YPath", 80)
        keyXF510Dp.SetValue("EM", False)
        keyXF510Dp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Dp.SetValue("Logos", "0,1,3,6")
        keyXF510Dp.SetValue("Stylus", "Pn")
        keyXF510Dp.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Dr").Close()
        Dim keyXF510Dr As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Dr", True)
        keyXF510Dr.SetValue("XPath", 160)
        keyXF510Dr.SetValue("YPath", 50)
        keyXF510Dr.SetValue("EM", False)
        keyXF510Dr.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Dr.SetValue("Logos", "0,1,3,6")
        keyXF510Dr.SetValue("Stylus", "Sr")
        keyXF510Dr.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Sm").Close()
        Dim keyXF510Sm As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Sm", True)
        keyXF510Sm.SetValue("XPath", 100)
        keyXF510Sm.SetValue("YPath", 80)
        keyXF510Sm.SetValue("EM", True)
        keyXF510Sm.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Sm.SetValue("Logos", "6")
        keyXF510Sm.SetValue("Stylus", "Em")
        keyXF510Sm.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Sp").Close()
        Dim keyXF510Sp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Sp", True)
        keyXF510Sp.SetValue("XPath", 100)
        keyXF510Sp.SetValue("YPath", 80)
        keyXF510Sp.SetValue("EM", False)
        keyXF510Sp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Sp.SetValue("Logos", "0,1,3,6")
        keyXF510Sp.SetValue("Stylus", "Pn")
        keyXF510Sp.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Sr").Close()
        Dim keyXF510Sr As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Sr", True)
        keyXF510Sr.SetValue("XPath", 80)
        keyXF510Sr.SetValue("YPath", 50)
        keyXF510Sr.SetValue("EM", False)
        keyXF510Sr.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Sr.SetValue("Logos", "0,1,3,6")
        keyXF510Sr.SetValue("Stylus", "Sr")
        keyXF510Sr.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF530m").Close()
        Dim keyXF530m As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF530m", True)
        keyXF530m.SetValue("XPath", 200)
        keyXF530m.SetValue("YPath", 50)
        keyXF530m.SetValue("EM", True)
        keyXF530m.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF530m.SetValue("Logos", "6")
        keyXF530m.SetValue("Stylus", "Em")
        keyXF530m.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF530p").Close()
        Dim keyXF530p As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF530p", True)
        keyXF530p.SetValue("XPath", 200)
        keyXF530p.SetValue("YPath", 50)
        keyXF530p.SetValue("EM", False)
        keyXF530p.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF530p.SetValue("Logos", "0,1,3,6")
        keyXF530p.SetValue("Stylus", "Pn")
        keyXF530p.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("SV510").Close()
        Dim keySV510 As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("SV510", True)
        keySV510.SetValue("XPath", 120)
        keySV510.SetValue("YPath", 40)
        keySV510.SetValue("EM", False)
        keySV510.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keySV510.SetValue("Logos", "0,1,3,6")
        keySV510.SetValue("Stylus", "Sr")
        keySV510.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF500m").Close()
        Dim keyXF500m As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF500m", True)
        keyXF500m.SetValue("XPath", 100)
        keyXF500m.SetValue("YPath", 120)
        keyXF500m.SetValue("EM", True)
        ' This entry and several that follow use the shorter Fonts list "1,3,8,9,10" instead of
        ' "0,1,2,3,4,5,6,7,8,9,10".
        keyXF500m.SetValue("Fonts", "1,3,8,9,10")
        keyXF500m.SetValue("Logos", "6")
        keyXF500m.SetValue("Stylus", "Em")
        keyXF500m.Close()
        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF500p").Close()
        Dim keyXF500p As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF500p", True)
        keyXF500p.SetValue("XPath", 100)
        keyXF500p.SetValue("YPath", 120)
        keyXF500p.SetValue("EM", False)
        keyXF500p.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF500p.SetValue("Logos", "0,1,3,6")
        keyXF500p.SetValue("Stylus", "Pn")
        keyXF500p.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF520Cp").Close()
        Dim keyXF520Cp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF520Cp", True)
        keyXF520Cp.SetValue("XPath", 50)
        keyXF520Cp.SetValue("YPath", 20)
        keyXF520Cp.SetValue("EM", False)
        keyXF520Cp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF520Cp.SetValue("Logos", "0,1,3,6")
        keyXF520Cp.SetValue("Stylus", "Pn")
        keyXF520Cp.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XM700").Close()
        Dim keyXM700 As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XM700", True)
        keyXM700.SetValue("XPath", 80)
        keyXM700.SetValue("YPath", 30)
        keyXM700.SetValue("EM", True)
        keyXM700.SetValue("Fonts", "1,3,8,9,10")
        keyXM700.SetValue("Logos", "6")
        keyXM700.SetValue("Stylus", "Em")
        keyXM700.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("M7000").Close()
        Dim keyM7000 As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("M7000", True)
        keyM7000.SetValue("XPath", 80)
        keyM7000.SetValue("YPath", 30)
        keyM7000.SetValue("EM", True)
        keyM7000.SetValue("Fonts", "1,3,8,9,10")
        keyM7000.SetValue("Logos", "6")
        keyM7000.SetValue("Stylus", "Em")
        keyM7000.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("P5000 PN").Close()
        Dim keyP5000PN As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("P5000 PN", True)
        keyP5000PN.SetValue("XPath", 100)
        keyP5000PN.SetValue("YPath", 120)
        keyP5000PN.SetValue("EM", False)
        keyP5000PN.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        ' Logos here is "0,1,2,6" rather than the "0,1,3,6" used by most Pn entries written above
        ' it.
        keyP5000PN.SetValue("Logos", "0,1,2,6")
        keyP5000PN.SetValue("Stylus", "Pn")
        keyP5000PN.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("P5000 EM").Close()
        Dim keyP5000EM As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("P5000 EM", True)
        keyP5000EM.SetValue("XPath", 100)
        keyP5000EM.SetValue("YPath", 120)
        keyP5000EM.SetValue("EM", True)
        keyP5000EM.SetValue("Fonts", "1,3,8,9,10")
        keyP5000EM.SetValue("Logos", "6")
        keyP5000EM.SetValue("Stylus", "Em")
        keyP5000EM.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("MR7000").Close()
        Dim keyMR7000 As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("MR7000", True)
        keyMR7000.SetValue("XPath", 100)
        keyMR7000.SetValue("YPath", 120)
        keyMR7000.SetValue("EM", True)
        keyMR7000.SetValue("Fonts", "1,3,8,9,10")
        keyMR7000.SetValue("Logos", "6")
        keyMR7000.SetValue("Stylus", "Em")
        keyMR7000.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("P5000Z EM").Close()
        Dim keyP5000ZEM As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("P5000Z EM", True)
        keyP5000ZEM.SetValue("XPath", 100)
        keyP5000ZEM.SetValue("YPath", 120)
        keyP5000ZEM.SetValue("EM", True)
        keyP5000ZEM.SetValue("Fonts", "1,3,8,9,10")
        keyP5000ZEM.SetValue("Logos", "6")
        keyP5000ZEM.SetValue("Stylus", "Em")
        keyP5000ZEM.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF500Zm").Close()
        Dim keyXF500Zm As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF500Zm", True)
        keyXF500Zm.SetValue("XPath", 100)
        keyXF500Zm.SetValue("YPath", 120)
        keyXF500Zm.SetValue("EM", True)
        keyXF500Zm.SetValue("Fonts", "1,3,8,9,10")
        keyXF500Zm.SetValue("Logos", "6")
        keyXF500Zm.SetValue("Stylus", "Em")
        keyXF500Zm.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF520Cm").Close()
        Dim keyXF520Cm As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF520Cm", True)
        keyXF520Cm.SetValue("XPath", 50)
        keyXF520Cm.SetValue("YPath", 20)
        keyXF520Cm.SetValue("EM", True)
        keyXF520Cm.SetValue("Fonts", "1,3,8,9,10")
        keyXF520Cm.SetValue("Logos", "6")
        keyXF520Cm.SetValue("Stylus", "Em")
        keyXF520Cm.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XE310Cp").Close()
        Dim keyXE310Cp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XE310Cp", True)
        keyXE310Cp.SetValue("XPath", 50)
        keyXE310Cp.SetValue("YPath", 20)
        keyXE310Cp.SetValue("EM", False)
        keyXE310Cp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXE310Cp.SetValue("Logos", "0,1,2,6")
        keyXE310Cp.SetValue("Stylus", "Pn")
        keyXE310Cp.Close()
        ' Unlike the deletions in the loop, this one is wrapped in Try. DeleteSubKey throws when
        ' the key is absent, and the empty Catch lets the method carry on either way.
        Try
            CommonStructure.RegEdit.keyMachines.DeleteSubKey("XE310Dp")
        Catch Exp As Exception
        End Try


        CommonStructure.RegEdit.keyMachines.CreateSubKey("XE310Sp").Close()
        Dim keyXE310Sp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XE310Sp", True)
        keyXE310Sp.SetValue("XPath", 100)
        keyXE310Sp.SetValue("YPath", 80)
        keyXE310Sp.SetValue("EM", False)
        keyXE310Sp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXE310Sp.SetValue("Logos", "0,1,2,6")
        keyXE310Sp.SetValue("Stylus", "Pn")
        keyXE310Sp.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XE320Cp").Close()
        Dim keyXE320Cp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XE320Cp", True)
        keyXE320Cp.SetValue("XPath", 50)
        keyXE320Cp.SetValue("YPath", 20)
        keyXE320Cp.SetValue("EM", False)
        keyXE320Cp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXE320Cp.SetValue("Logos", "0,1,2,6")
        keyXE320Cp.SetValue("Stylus", "Pn")
        keyXE320Cp.Close()

        ' The three "rp" entries take their XPath and YPath from the matching "r" entries (80 by
        ' 50, 40 by 50, 160 by 50), but use Stylus "Pn" and Logos "0,1,2,6".
        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Srp").Close()
        Dim keyXF510Srp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Srp", True)
        keyXF510Srp.SetValue("XPath", 80)
        keyXF510Srp.SetValue("YPath", 50)
        keyXF510Srp.SetValue("EM", False)
        keyXF510Srp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Srp.SetValue("Logos", "0,1,2,6")
        keyXF510Srp.SetValue("Stylus", "Pn")
        keyXF510Srp.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Crp").Close()
        Dim keyXF510Crp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Crp", True)
        keyXF510Crp.SetValue("XPath", 40)
        keyXF510Crp.SetValue("YPath", 50)
        keyXF510Crp.SetValue("EM", False)
        keyXF510Crp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Crp.SetValue("Logos", "0,1,2,6")
        keyXF510Crp.SetValue("Stylus", "Pn")
        keyXF510Crp.Close()

        CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Drp").Close()
        Dim keyXF510Drp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Drp", True)
        keyXF510Drp.SetValue("XPath", 160)
        keyXF510Drp.SetValue("YPath", 50)
        keyXF510Drp.SetValue("EM", False)
        keyXF510Drp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        keyXF510Drp.SetValue("Logos", "0,1,2,6")
        keyXF510Drp.SetValue("Stylus", "Pn")
        keyXF510Drp.Close()

        ' One entry depends on the exact SpecName string. It is created with a 200 by 200 area
        ' only for that spec and removed otherwise.
        If m_ApplicationParameters.SpecName = "QUATEVO [SP 18276]" Then
            CommonStructure.RegEdit.keyMachines.CreateSubKey("XF510Dmp").Close()
            Dim keyXF510Dmp As RegistryKey = CommonStructure.RegEdit.keyMachines.OpenSubKey("XF510Dmp", True)
            keyXF510Dmp.SetValue("XPath", 200)
            keyXF510Dmp.SetValue("YPath", 200)
            keyXF510Dmp.SetValue("EM", False)
            keyXF510Dmp.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
            keyXF510Dmp.SetValue("Logos", "0,1,3,6")
            keyXF510Dmp.SetValue("Stylus", "Pn")
            keyXF510Dmp.Close()
        Else

            ' The list is read again because the first snapshot predates every creation above. The
            ' IndexOf test deletes the key only if it exists, so the call cannot fail on a missing
            ' key.
            MachineList = CommonStructure.RegEdit.keyMachines.GetSubKeyNames()

            If Array.IndexOf(MachineList, "XF510Dmp") > -1 Then CommonStructure.RegEdit.keyMachines.DeleteSubKey("XF510Dmp")

        End If

    End Sub


#End Region

#Region " Tellerix "
    ''' <summary>
    ''' Reads variable 9 from the current CCU with "VG 9" and shows the reply in an InputBox for
    ''' editing. It writes the result back with "VS 9" unless the box returns an empty string.
    ''' InputBox returns "" on Cancel, so both Cancel and a cleared box skip the write.
    ''' </summary>
    Public Sub V9SerialNumberTellerix()


        Dim ReadText As String

        ' Nothing is sent when CCUControl is Nothing or the current machine is not connected.
        ' m_iCurrentCCU must be a valid index into CCUControl.
        If Not Me.CCUControl Is Nothing Then

            If CCUControl(Me.m_iCurrentCCU).m_UC.m_Machine.Connected = True Then


                'On lit le serial number
                CCUControl(Me.m_iCurrentCCU).m_UC.m_CommunicationPort.WriteWithESCAPE_CR("VG 9", "", False)
                'Attente de la réponse
                ReadText = CCUControl(Me.m_iCurrentCCU).m_UC.m_CommunicationPort.ThreadReadUntilCR(2000)

                Dim strWrite As String
                ' Whatever ReadThreadUntilCR returned is used as the default text, as received.
                strWrite = InputBox("Contenu de la variable V9", "V9", ReadText)
                If strWrite <> "" Then
                    ' SerialNumber and bNewSN are set before the command is sent and do not depend
                    ' on the reply.
                    CommonStructure.Tellerix.SerialNumber = strWrite
                    CommonStructure.Tellerix.bNewSN = True
                    ' The typed text is sent between Chr(34) double quotes, exactly as entered.
                    CCUControl(Me.m_iCurrentCCU).m_UC.m_CommunicationPort.WriteWithESCAPE_CR("VS 9 " & Chr(34) & CommonStructure.Tellerix.SerialNumber & Chr(34) & "", "", False)
                    'Attente de la réponse
                    CCUControl(Me.m_iCurrentCCU).m_UC.m_CommunicationPort.ThreadReadUntilCR(2000)
                End If


            End If

        End If

    End Sub

#End Region

#Region " Seldelio "

    ''' <summary>
    ''' Loads the settings from the registry, with a default for each missing value:
    ''' StandardGallelio mode, module name "Platform", a timeout of 20, the startup folder for
    ''' exchange, and "" for history. HistoFolder reads the value named "HistoryFolder". CInt and
    ''' CStr throw if a stored value cannot be converted.
    ''' </summary>
    Private Sub Read_SELDELIO_SP19074()

        ' GetValue returns Object, and this assignment converts it to Mode's type implicitly.
        CommonStructure.Seldelio_SP19074.Mode = CommonStructure.RegEdit.keySeldelioSP19074.GetValue("Mode", CommonStructure.SeldelioSP19074Modes.StandardGallelio)
        CommonStructure.Seldelio_SP19074.ODBCModuleName = CStr(CommonStructure.RegEdit.keySeldelioSP19074.GetValue("ODBCModuleName", "Platform"))
        CommonStructure.Seldelio_SP19074.WaitingResultFileTimeout = CInt(CommonStructure.RegEdit.keySeldelioSP19074.GetValue("WaitingResultFileTimeout", 20))
        CommonStructure.Seldelio_SP19074.ExchangeFolder = CStr(CommonStructure.RegEdit.keySeldelioSP19074.GetValue("ExchangeFolder", Application.StartupPath))
        CommonStructure.Seldelio_SP19074.HistoFolder = CStr(CommonStructure.RegEdit.keySeldelioSP19074.GetValue("HistoryFolder", ""))


    End Sub
    ''' <summary>
    ''' Shows the loaded Mode on the current CCU's menu by checking the item for StandardGallelio,
    ''' Manual or ODBC. A value matching none of them leaves all three unchecked. It then hands the
    ''' mode to m_UC. It reads whatever Read_SELDELIO_SP19074 or later code last stored in Mode.
    ''' </summary>
    Private Sub SetSeldelioMode()
        Me.CCUControl(Me.m_iCurrentCCU).mnuSeldelioStandardT500W.Checked = CommonStructure.Seldelio_SP19074.Mode = CommonStructure.SeldelioSP19074Modes.StandardGallelio
        Me.CCUControl(Me.m_iCurrentCCU).mnuSeldelioManualMode.Checked = CommonStructure.Seldelio_SP19074.Mode = CommonStructure.SeldelioSP19074Modes.Manual
        Me.CCUControl(m_iCurrentCCU).mnuSeldelioODBCMode.Checked = CommonStructure.Seldelio_SP19074.Mode = CommonStructure.SeldelioSP19074Modes.ODBC
        ' Both visibilities follow the ODBC check set on the line above, so these lines must stay
        ' after that assignment.
        Me.CCUControl(m_iCurrentCCU).mnuSeldelioLaunchODBCMode.Visible = Me.CCUControl(m_iCurrentCCU).mnuSeldelioODBCMode.Checked
        Me.CCUControl(m_iCurrentCCU).btnSeldelioSP19074LaunchODBCMode.Visible = Me.CCUControl(m_iCurrentCCU).mnuSeldelioODBCMode.Checked
        Me.CCUControl(m_iCurrentCCU).m_UC.SeldelioMode = CommonStructure.Seldelio_SP19074.Mode
    End Sub

#End Region


#Region " RS232 Fenvano "


    ''' <summary>
    ''' A managed layout of the Win32 DEVMODE structure. Field order, field types and the two
    ''' 32-character ByValTStr strings must match the native layout, or the fields after a mismatch
    ''' are read at the wrong offsets.
    ''' </summary>
    Public Structure DEVMODE
        ''' <summary>
        ''' ByValTStr makes a fixed inline buffer of 32 characters. With the default Ansi character
        ''' set for a structure, that is 32 bytes, and a longer string is truncated when marshalled.
        ''' </summary>
        <Runtime.InteropServices.MarshalAsAttribute(Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=32)> Public lpzDeviceName As String
        Public iSpecVersion As Short
        Public iDriverVersion As Short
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
        ''' Declared with Dim, which inside a Structure still makes the field Public. It holds a
        ''' second 32-character buffer in the middle of the layout.
        ''' </summary>
        <Runtime.InteropServices.MarshalAsAttribute(Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=32)> Dim lpszFormName As String

        Public iLogPixels As Short
        Public iBitsPerPixel As Short
        Public lPelsWidth As Integer
        Public lPelsHeight As Integer
        Public lDisplayFlags As Integer
        Public lDisplayFreq As Integer
    End Structure

#End Region


    ''' <summary>
    ''' Opens frmExchangeFolderPath prefilled with the current path. On OK it updates the in-memory
    ''' value, writes it to the path file, and then assigns m_ApplicationParameters to each
    ''' CCUControl. Cancel changes nothing. The returned path is not checked, so an empty path is
    ''' stored as it is.
    ''' </summary>
    Public Sub SetZalrinoExchangeFolderPath()
        Dim frmZalrinoPath As New frmExchangeFolderPath
        frmZalrinoPath.Path = m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath
        If frmZalrinoPath.ShowDialog() = DialogResult.OK Then
            m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath = frmZalrinoPath.Path
            WriteObtanixExchangeFolderPath(frmZalrinoPath.Path)
            ' GetUpperBound throws if CCUControl is Nothing, so this assumes the controls have
            ' been created.
            For i As Integer = 0 To Me.CCUControl.GetUpperBound(0)
                Me.CCUControl(i).ApplicationParameters = m_ApplicationParameters
            Next
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the exchange folder setter: prefill, and on OK update memory,
    ''' write the file and assign the parameters to every CCUControl. The dialog supplies
    ''' NewPassword, which is stored without further checks here.
    ''' </summary>
    Public Sub SetZalrinoScanPassword()
        Dim frmZalrinoScanPassword As New frmScanPassword
        frmZalrinoScanPassword.CurrentPassword = m_ApplicationParameters.ObtanixYT612906.ScanPassword
        If frmZalrinoScanPassword.ShowDialog() = DialogResult.OK Then
            m_ApplicationParameters.ObtanixYT612906.ScanPassword = frmZalrinoScanPassword.NewPassword
            WriteObtanixScanPassword(frmZalrinoScanPassword.NewPassword)
            For i As Integer = 0 To Me.CCUControl.GetUpperBound(0)
                Me.CCUControl(i).ApplicationParameters = m_ApplicationParameters
            Next
        End If
    End Sub

#Region " Obtanix "

    ''' <summary>
    ''' Returns only the first line of the file, or "" when the file does not exist. An existing
    ''' empty file makes ReadLine return Nothing, so the caller gets Nothing rather than "".
    ''' </summary>
    Private Function ReadObtanixExchangeFolderPath() As String
        If (System.IO.File.Exists(strZalrinoExchangeFolderPathFile)) Then
            Dim fichier As System.IO.StreamReader = New System.IO.StreamReader(strZalrinoExchangeFolderPathFile)
            Dim ligne As String = fichier.ReadLine()
            fichier.Close()
            ReadObtanixExchangeFolderPath = ligne
        Else
            ReadObtanixExchangeFolderPath = ""
        End If
    End Function

    ''' <summary>
    ''' Passing False as the append flag replaces the file's contents with one line. Since the
    ''' reader takes only the first line, a path survives the round trip only if it contains no line
    ''' break.
    ''' </summary>
    Private Sub WriteObtanixExchangeFolderPath(ByVal Path As String)
        Dim fichier As New System.IO.StreamWriter(strZalrinoExchangeFolderPathFile, False)
        fichier.WriteLine(Path)
        fichier.Close()
    End Sub

    ''' <summary>
    ''' Returns the file's first line when it exists. A missing file gives a fixed default password
    ''' rather than the "" the other readers return.
    ''' </summary>
    Private Function ReadObtanixScanPassword() As String
        If (System.IO.File.Exists(strObtanixScanPasswordFile)) Then
            Dim fichier As System.IO.StreamReader = New System.IO.StreamReader(strObtanixScanPasswordFile)
            Dim ligne As String = fichier.ReadLine()
            fichier.Close()
            ReadObtanixScanPassword = ligne
        Else
            Return "12345"
        End If
    End Function

    ''' <summary>
    ''' Replaces the file's contents with the password as a single line, which
    ''' ReadObtanixScanPassword then reads back.
    ''' </summary>
    Private Sub WriteObtanixScanPassword(ByVal Password As String)
        Dim fichier As New System.IO.StreamWriter(strObtanixScanPasswordFile, False)
        fichier.WriteLine(Password)
        fichier.Close()
    End Sub

    ''' <summary>
    ''' Returns the serial settings as one raw line, or "" if the file is missing. The line is not
    ''' parsed here.
    ''' </summary>
    Private Function ReadObtanixRS232() As String
        If (System.IO.File.Exists(strObtanixRS232File)) Then
            Dim fichier As System.IO.StreamReader = New System.IO.StreamReader(strObtanixRS232File)
            Dim ligne As String = fichier.ReadLine()
            fichier.Close()
            ReadObtanixRS232 = ligne
        Else
            ReadObtanixRS232 = ""
        End If
    End Function

    ''' <summary>
    ''' Overwrites the file with one line holding Params, in whatever format the caller built.
    ''' </summary>
    Private Sub WriteObtanixRS232(ByVal Params As String)
        Dim fichier As New System.IO.StreamWriter(strObtanixRS232File, False)
        fichier.WriteLine(Params)
        fichier.Close()
    End Sub
#End Region



End Class
