' Puts localized text onto Windows Forms UI by looking up resource keys built from form, control,
' tab page and menu names, or from a control's AccessibleName or a node's Tag, and copying each
' non-empty value into Text, ToolTipText or combo box items. Most methods come in pairs: one takes
' a caller's ResourceManager, and the other reads the Strings field, often passing the work on to
' the ResourceManager overload with Strings. Control, node and menu methods walk their trees
' recursively, so one call on a form or root covers what is below it. A single ToolTip lives in a
' field and is shared across calls on the same instance.
Imports System.Resources
Imports System.Reflection
Imports System.Windows.Forms
Public Class CGlobalize
    Dim Tooltip As ToolTip
    ''' <summary>
    ''' Lookup source for the overloads that take no ResourceManager; resources are resolved in the
    ''' assembly of this object's runtime type.
    ''' </summary>
    Dim Strings As New ResourceManager("NorteDor.T500WStrings", Me.GetType.Assembly)
    Public Sub GlobalizeForm(ByRef MyResource As ResourceManager, ByRef myForm As Form)
        ' GetString gives Nothing for a missing key, and VB string comparison treats Nothing as
        ' equal to empty, so a missing key leaves the text unchanged here and in every similar
        ' check below.
        If MyResource.GetString(myForm.Name + ".Text") <> "" Then myForm.Text = MyResource.GetString(myForm.Name + ".Text")
        ' Only top-level controls are passed on; deeper controls are reached through
        ' GlobalizeControl's own recursion, still with the form name as prefix.
        For Each myControl As Control In myForm.Controls
            GlobalizeControl(MyResource, myControl, myForm.Name)
        Next
    End Sub
    Public Sub GlobalizeMenuItem(ByRef MyResource As ResourceManager, ByRef MyMenuItem As MenuItem, ByVal MenuItemName As String, ByVal FormName As String)
        Dim strTmp As String
        ' For form MainForm and item mnuFile the key becomes MainForm.mnuFile.Text.
        strTmp = FormName + "." + MenuItemName
        If MyResource.GetString(strTmp + ".Text") <> "" Then MyMenuItem.Text = MyResource.GetString(strTmp + ".Text")
    End Sub
    ''' <summary>
    ''' Uses the same key scheme as GlobalizeMenuItem and sets the button's Text; the overload
    ''' without FormName sets ToolTipText instead.
    ''' </summary>
    Public Sub GlobalizeToolBarButton(ByRef MyResource As ResourceManager, ByRef MyToolBarButton As ToolBarButton, ByVal ToolBarButtonName As String, ByVal FormName As String)
        Dim strTmp As String
        strTmp = FormName + "." + ToolBarButtonName
        If MyResource.GetString(strTmp + ".Text") <> "" Then MyToolBarButton.Text = MyResource.GetString(strTmp + ".Text")
    End Sub
    ''' <summary>
    ''' The key is FormName.ControlName, or ControlName alone when no form name is given, and the
    ''' suffixes .Items, .Text and .ToolTip select what gets set. Children recurse with the same
    ''' FormName, so a nested control's key leaves out its parent's name and names must be unique
    ''' within a form's resources.
    ''' </summary>
    Public Sub GlobalizeControl(ByRef MyResource As ResourceManager, ByRef MyControl As Control, Optional ByVal FormName As String = "")
        Dim KeyName As String, Vals As String, StartPos As Integer = 0, EndPos As Integer
        Dim MyStr As String
        If FormName <> "" Then
            KeyName = FormName + "." + MyControl.Name
        Else
            KeyName = MyControl.Name
        End If
        ' Matches the exact runtime type name, so a class derived from ComboBox or TabControl
        ' falls to Case Else and only gets .Text.
        Select Case MyControl.GetType.FullName
            Case "System.Windows.Forms.ComboBox"
                If MyResource.GetString(KeyName + ".Items") <> "" Then
                    DirectCast(MyControl, ComboBox).BeginUpdate()
                    DirectCast(MyControl, ComboBox).Items().Clear()
                    'Get Items
                    Vals = MyResource.GetString(KeyName + ".Items")
                    ' Each item must be ended by a backslash: Vals of Red\Green\ yields Red and
                    ' Green, and any text after the last backslash is not added.
                    EndPos = Vals.IndexOf("\", StartPos)
                    Do While EndPos <> -1
                        MyStr = Vals.Substring(StartPos, EndPos - StartPos)
                        DirectCast(MyControl, ComboBox).Items().Add(MyStr)
                        StartPos = EndPos + 1
                        EndPos = Vals.IndexOf("\", StartPos)
                    Loop
                    DirectCast(MyControl, ComboBox).SelectedIndex = 0
                    DirectCast(MyControl, ComboBox).EndUpdate()
                End If
            Case "System.Windows.Forms.TabControl"
                For Each MytabPage As TabPage In DirectCast(MyControl, TabControl).TabPages
                    ' Page keys nest the page name: form F, tab control tc and page p1 give
                    ' F.tc.p1.Text.
                    If MyResource.GetString(KeyName + "." + MytabPage.Name + ".Text") <> "" Then MytabPage.Text = MyResource.GetString(KeyName + "." + MytabPage.Name + ".Text")
                Next
            Case Else
                If MyResource.GetString(KeyName + ".Text") <> "" Then MyControl.Text = MyResource.GetString(KeyName + ".Text")
        End Select
        If MyResource.GetString(KeyName + ".ToolTip") <> "" Then
            ' One ToolTip is made on first use and the field keeps it for every control that has
            ' one.
            If Tooltip Is Nothing Then Tooltip = New ToolTip
            ' Delays are in milliseconds and are reapplied to the shared ToolTip on each call.
            Tooltip.AutoPopDelay = 5000
            Tooltip.InitialDelay = 1000
            Tooltip.ReshowDelay = 500
            Tooltip.SetToolTip(MyControl, MyResource.GetString(KeyName + ".ToolTip"))
        End If
        ' TabPages are children of a TabControl, so each page is visited again here and can also
        ' take a key FormName.PageName.Text through Case Else.
        For Each myChildCtrl As Control In MyControl.Controls
            GlobalizeControl(MyResource, myChildCtrl, FormName)
        Next
    End Sub
    Public Sub Globalize(ByRef MyResource As ResourceManager, ByRef myControl As Control)
        ' Uses the bare control name as key, with no .Text suffix, and hands children to
        ' GlobalizeCtrl instead of recursing into itself.
        If myControl.Name <> "" AndAlso MyResource.GetString(myControl.Name) <> "" Then myControl.Text = MyResource.GetString(myControl.Name)
        For Each myChildCtrl As Control In myControl.Controls
            GlobalizeCtrl(MyResource, myChildCtrl)
        Next
    End Sub
    Private Sub GlobalizeCtrl(ByRef MyResource As ResourceManager, ByRef MyControl As Control)
        Dim controlName As String = MyControl.Name
        ' A name ending in NoTranslation skips this control and its whole subtree, because the
        ' child loop sits inside this If.
        If Not controlName.EndsWith("NoTranslation") Then
            Dim strTmp As String
            ' Unnamed controls get no lookup, but their children are still visited by the loop
            ' after this block.
            If controlName <> "" Then
                Select Case MyControl.GetType.FullName
                    Case "System.Windows.Forms.ComboBox"
                        If MyResource.GetString(controlName) <> "" Then
                            strTmp = MyResource.GetString(controlName)
                            Dim splitStrs As String()
                            ' Unlike GlobalizeControl, every segment becomes an item, including
                            ' the last and any empty one: Yes\No\Maybe gives three items.
                            splitStrs = strTmp.Split("\")
                            Dim itemLen As Integer = 0, index As Integer = 0, tmpLen As Integer
                            Dim x As Integer
                            ' Finds the longest item, and the strict comparison keeps the first
                            ' one on ties; for Yes\No\Maybe the index ends at 2.
                            For x = 0 To splitStrs.GetUpperBound(0)
                                tmpLen = splitStrs(x).Length
                                If itemLen < tmpLen Then
                                    itemLen = tmpLen
                                    index = x
                                End If
                            Next
                            Dim gfx As System.Drawing.Graphics = MyControl.CreateGraphics()
                            ' The width becomes the measured width of that longest item in the
                            ' control's font plus a fixed 25.
                            MyControl.Width = gfx.MeasureString(splitStrs(index), MyControl.Font).Width + 25
                            gfx.Dispose()
                            With DirectCast(MyControl, ComboBox)
                                .BeginUpdate()
                                .Items().Clear()
                                .Items.AddRange(splitStrs)
                                .EndUpdate()
                            End With
                        End If
                    Case "System.Windows.Forms.TabControl"
                        For Each MyTabPage As TabPage In DirectCast(MyControl, TabControl).TabPages
                            ' Tab page keys here are controlName.PageName, with no .Text suffix.
                            If MyResource.GetString(controlName + "." + MyTabPage.Name) <> "" Then MyTabPage.Text = MyResource.GetString(controlName + "." + MyTabPage.Name)
                        Next
                    Case "System.Windows.Forms.Label", "System.Windows.Forms.Button"
                        If MyResource.GetString(controlName) <> "" Then MyControl.Text = MyResource.GetString(controlName)
                    Case "System.Windows.Forms.CheckBox", "System.Windows.Forms.RadioButton"
                        If MyResource.GetString(controlName) <> "" Then
                            MyControl.Text = MyResource.GetString(controlName)
                        End If
                    Case "System.Windows.Forms.Panel"
                        For Each myChildCtrl As Control In MyControl.Controls
                            GlobalizeCtrl(MyResource, myChildCtrl)
                        Next
                    Case "System.Windows.Forms.TableLayoutPanel"
                        For Each myChildCtrl As Control In MyControl.Controls
                            GlobalizeCtrl(MyResource, myChildCtrl)
                        Next
                    Case Else
                        If MyResource.GetString(controlName) <> "" Then MyControl.Text = MyResource.GetString(controlName)
                End Select
            End If
            For Each myChildCtrl As Control In MyControl.Controls
                GlobalizeCtrl(MyResource, myChildCtrl)
            Next
        End If
    End Sub
    Public Sub GlobalizeContextMenuStrip(ByRef MyContextMenuStrip As ContextMenuStrip)
        For x As Integer = 0 To MyContextMenuStrip.Items.Count - 1
            ' Only top-level items are handled, separators are skipped by type name, and items
            ' without an AccessibleName are left alone.
            If MyContextMenuStrip.Items(x).GetType.Name <> "ToolStripSeparator" AndAlso MyContextMenuStrip.Items(x).AccessibleName IsNot Nothing Then
                ' GetString falls back to its key, so an item with no resource shows its
                ' AccessibleName as text.
                MyContextMenuStrip.Items(x).Text = Me.GetString(MyContextMenuStrip.Items(x).AccessibleName)
            End If
        Next
    End Sub
    Public Sub GlobalizeMenuItem(ByRef MyResource As ResourceManager, ByRef MyMenuItem As MenuItem, ByVal MenuItemName As String)
        ' The key is the given name alone, with no form prefix or suffix.
        If MyResource.GetString(MenuItemName) <> "" Then MyMenuItem.Text = MyResource.GetString(MenuItemName)
    End Sub
    Public Sub GlobalizeToolBarButton(ByRef MyResource As ResourceManager, ByRef MyToolBarButton As ToolBarButton, ByVal ToolBarButtonName As String)
        Dim strTmp As String
        strTmp = ToolBarButtonName + ".ToolTip"
        ' Sets only ToolTipText, from key Name.ToolTip; the button's Text is left as it was.
        If MyResource.GetString(strTmp) <> "" Then MyToolBarButton.ToolTipText = MyResource.GetString(strTmp)
    End Sub
    Public Sub GlobalizeNode(ByRef MyResource As ResourceManager, ByRef MyNode As TreeNode)
        Dim strTmp As String
        ' The node's Tag holds the key; a node with no Tag gives Nothing, which compares equal to
        ' empty and is skipped, though its children are still visited.
        strTmp = CType(MyNode.Tag, String)
        If strTmp <> "" AndAlso MyResource.GetString(strTmp) <> "" Then MyNode.Text = MyResource.GetString(strTmp)
        For Each child_node As TreeNode In MyNode.Nodes
            GlobalizeNode(MyResource, child_node)
        Next
    End Sub
    Public Sub Globalize(ByRef myControl As Control)
        ' Works like the ResourceManager overload with Strings as the source, so children also
        ' follow the NoTranslation rule.
        If myControl.Name <> "" AndAlso Strings.GetString(myControl.Name) <> "" Then myControl.Text = Strings.GetString(myControl.Name)
        For Each myChildCtrl As Control In myControl.Controls
            GlobalizeCtrl(Strings, myChildCtrl)
        Next
    End Sub
    ''' <summary>
    ''' Variant that reads Strings: it has no NoTranslation check, and it also widens CheckBox and
    ''' RadioButton to their new text width plus 20. Children go to the two-argument overload, so
    ''' deeper levels follow that overload's rules.
    ''' </summary>
    Private Sub GlobalizeCtrl(ByRef MyControl As Control)
        Dim controlName As String = MyControl.Name
        If controlName <> "" Then
            Dim strTmp As String
            Select Case MyControl.GetType.FullName
                Case "System.Windows.Forms.ComboBox"
                    If Strings.GetString(controlName) <> "" Then
                        strTmp = Strings.GetString(controlName)
                        Dim splitStrs As String()
                        splitStrs = strTmp.Split("\")
                        Dim itemLen As Integer = 0, index As Integer = 0, tmpLen As Integer
                        Dim x As Integer
                        For x = 0 To splitStrs.GetUpperBound(0)
                            tmpLen = splitStrs(x).Length
                            If itemLen < tmpLen Then
                                itemLen = tmpLen
                                index = x
                            End If
                        Next
                        Dim gfx As System.Drawing.Graphics = MyControl.CreateGraphics()
                        MyControl.Width = gfx.MeasureString(splitStrs(index), MyControl.Font).Width + 25
                        gfx.Dispose()
                        With DirectCast(MyControl, ComboBox)
                            .BeginUpdate()
                            .Items().Clear()
                            .Items.AddRange(splitStrs)
                            .EndUpdate()
                        End With
                    End If
                Case "System.Windows.Forms.TabControl"
                    For Each MyTabPage As TabPage In DirectCast(MyControl, TabControl).TabPages
                        If Strings.GetString(controlName + "." + MyTabPage.Name) <> "" Then MyTabPage.Text = Strings.GetString(controlName + "." + MyTabPage.Name)
                    Next
                Case "System.Windows.Forms.Label", "System.Windows.Forms.Button"
                    If Strings.GetString(controlName) <> "" Then MyControl.Text = Strings.GetString(controlName)
                Case "System.Windows.Forms.CheckBox", "System.Windows.Forms.RadioButton"
                    If Strings.GetString(controlName) <> "" Then
                        MyControl.Text = Strings.GetString(controlName)
                        Dim MyGraphics As Drawing.Graphics = MyControl.CreateGraphics
                        MyControl.Width = MyGraphics.MeasureString(MyControl.Text, MyControl.Font).Width + 20
                        MyGraphics.Dispose()
                    End If
                Case Else
                    If Strings.GetString(controlName) <> "" Then MyControl.Text = Strings.GetString(controlName)
            End Select
        End If
        For Each myChildCtrl As Control In MyControl.Controls
            GlobalizeCtrl(Strings, myChildCtrl)
        Next
    End Sub
    Public Sub GlobalizeMenuItem(ByRef MyMenuItem As MenuItem, ByVal MenuItemName As String)
        If Strings.GetString(MenuItemName) <> "" Then MyMenuItem.Text = Strings.GetString(MenuItemName)
    End Sub
    Public Sub GlobalizeToolBarButton(ByRef MyToolBarButton As ToolBarButton, ByVal ToolBarButtonName As String)
        Dim strTmp As String
        strTmp = ToolBarButtonName + ".ToolTip"
        If Strings.GetString(strTmp) <> "" Then MyToolBarButton.ToolTipText = Strings.GetString(strTmp)
    End Sub
    Public Sub GlobalizeNode(ByRef MyNode As TreeNode)
        Dim strTmp As String
        strTmp = CType(MyNode.Tag, String)
        If strTmp <> "" AndAlso Strings.GetString(strTmp) <> "" Then MyNode.Text = Strings.GetString(strTmp)
        For Each child_node As TreeNode In MyNode.Nodes
            ' Children go to the ResourceManager overload with Strings, which gives the same
            ' result as recursing into this overload.
            GlobalizeNode(Strings, child_node)
        Next
    End Sub
    Public Sub GlobalizeToolStripMenuItem(ByRef myToolStripMenuItem As ToolStripMenuItem)
        If myToolStripMenuItem.AccessibleName <> "" Then
            ' AccessibleName is the key, and because GetString falls back to it, an item with no
            ' resource shows its AccessibleName.
            myToolStripMenuItem.Text = Me.GetString(myToolStripMenuItem.AccessibleName)
        End If
        For Each child_node As ToolStripItem In myToolStripMenuItem.DropDownItems
            If child_node.AccessibleName <> "" Then
                child_node.Text = Me.GetString(child_node.AccessibleName)
            End If
            ' Only submenus that have items recurse; the recursive call sets the submenu's own
            ' text again to the value the loop just gave it.
            If TypeOf child_node Is ToolStripMenuItem AndAlso CType(child_node, ToolStripMenuItem).DropDownItems.Count > 0 Then
                GlobalizeToolStripMenuItem(child_node)
            End If
        Next
    End Sub
    Public Sub GlobalizeByAccessibleName(ByRef myControl As Control)
        ' Covers the control and its direct children only, not deeper levels; unlike the menu
        ' methods, a missing resource leaves Text as it was.
        If myControl.Name <> "" AndAlso myControl.AccessibleName <> "" AndAlso Strings.GetString(myControl.AccessibleName) <> "" Then
            myControl.Text = Strings.GetString(myControl.AccessibleName)
        End If
        For Each child_node As Control In myControl.Controls
            If child_node.AccessibleName <> "" AndAlso Strings.GetString(child_node.AccessibleName) <> "" Then
                child_node.Text = Strings.GetString(child_node.AccessibleName)
            End If
        Next
    End Sub
    Public Function GetString(ByVal strValue As String) As String
        ' Returns the resource value, or the key itself when the lookup gives Nothing; an empty
        ' resource value is returned as empty, not replaced by the key. The lookup runs twice on
        ' success.
        If Strings.GetString(strValue) Is Nothing = False Then
            Return Strings.GetString(strValue)
        Else
            Return strValue
        End If
    End Function
End Class
