
'''<summary>
'''    A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class Strings
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''    Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("UsersManagement.Strings", GetType(Strings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''    Overrides the current thread's CurrentUICulture property for all
    '''    resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Angle.
    '''</summary>
    Friend Shared ReadOnly Property Angle() As String
        Get
            Return ResourceManager.GetString("Angle", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to btnAddUser.
    '''</summary>
    Friend Shared ReadOnly Property btnAddUser() As String
        Get
            Return ResourceManager.GetString("btnAddUser", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to btnCancel.
    '''</summary>
    Friend Shared ReadOnly Property btnCancel() As String
        Get
            Return ResourceManager.GetString("btnCancel", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to btnDeleteGroup.
    '''</summary>
    Friend Shared ReadOnly Property btnDeleteGroup() As String
        Get
            Return ResourceManager.GetString("btnDeleteGroup", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to btnDeleteUser.
    '''</summary>
    Friend Shared ReadOnly Property btnDeleteUser() As String
        Get
            Return ResourceManager.GetString("btnDeleteUser", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to btnNewGroup.
    '''</summary>
    Friend Shared ReadOnly Property btnNewGroup() As String
        Get
            Return ResourceManager.GetString("btnNewGroup", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to btnOk.
    '''</summary>
    Friend Shared ReadOnly Property btnOk() As String
        Get
            Return ResourceManager.GetString("btnOk", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to btnOperatorMode.
    '''</summary>
    Friend Shared ReadOnly Property btnOperatorMode() As String
        Get
            Return ResourceManager.GetString("btnOperatorMode", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Centering.
    '''</summary>
    Friend Shared ReadOnly Property Centering() As String
        Get
            Return ResourceManager.GetString("Centering", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to chkNeedsPassword.
    '''</summary>
    Friend Shared ReadOnly Property chkNeedsPassword() As String
        Get
            Return ResourceManager.GetString("chkNeedsPassword", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Compression.
    '''</summary>
    Friend Shared ReadOnly Property Compression() As String
        Get
            Return ResourceManager.GetString("Compression", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to CUVariables.
    '''</summary>
    Friend Shared ReadOnly Property CUVariables() As String
        Get
            Return ResourceManager.GetString("CUVariables", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to DatamatrixDimensions.
    '''</summary>
    Friend Shared ReadOnly Property DatamatrixDimensions() As String
        Get
            Return ResourceManager.GetString("DatamatrixDimensions", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to DaysCodes.
    '''</summary>
    Friend Shared ReadOnly Property DaysCodes() As String
        Get
            Return ResourceManager.GetString("DaysCodes", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to DaysInMonthCodes.
    '''</summary>
    Friend Shared ReadOnly Property DaysInMonthCodes() As String
        Get
            Return ResourceManager.GetString("DaysInMonthCodes", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Diameter.
    '''</summary>
    Friend Shared ReadOnly Property Diameter() As String
        Get
            Return ResourceManager.GetString("Diameter", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Files.
    '''</summary>
    Friend Shared ReadOnly Property Files() As String
        Get
            Return ResourceManager.GetString("Files", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Font.
    '''</summary>
    Friend Shared ReadOnly Property Font() As String
        Get
            Return ResourceManager.GetString("Font", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Fonts.
    '''</summary>
    Friend Shared ReadOnly Property Fonts() As String
        Get
            Return ResourceManager.GetString("Fonts", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to frmGroupsManagement.
    '''</summary>
    Friend Shared ReadOnly Property frmGroupsManagement() As String
        Get
            Return ResourceManager.GetString("frmGroupsManagement", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to frmLogin.
    '''</summary>
    Friend Shared ReadOnly Property frmLogin() As String
        Get
            Return ResourceManager.GetString("frmLogin", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to frmUsersManagement.
    '''</summary>
    Friend Shared ReadOnly Property frmUsersManagement() As String
        Get
            Return ResourceManager.GetString("frmUsersManagement", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Height.
    '''</summary>
    Friend Shared ReadOnly Property Height() As String
        Get
            Return ResourceManager.GetString("Height", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Histo.
    '''</summary>
    Friend Shared ReadOnly Property Histo() As String
        Get
            Return ResourceManager.GetString("Histo", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to HourToChangeDayNumber.
    '''</summary>
    Friend Shared ReadOnly Property HourToChangeDayNumber() As String
        Get
            Return ResourceManager.GetString("HourToChangeDayNumber", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Inclination.
    '''</summary>
    Friend Shared ReadOnly Property Inclination() As String
        Get
            Return ResourceManager.GetString("Inclination", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to L2R.
    '''</summary>
    Friend Shared ReadOnly Property L2R() As String
        Get
            Return ResourceManager.GetString("L2R", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to lblBlocks.
    '''</summary>
    Friend Shared ReadOnly Property lblBlocks() As String
        Get
            Return ResourceManager.GetString("lblBlocks", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to lblCU.
    '''</summary>
    Friend Shared ReadOnly Property lblCU() As String
        Get
            Return ResourceManager.GetString("lblCU", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to lblFirstBlocks.
    '''</summary>
    Friend Shared ReadOnly Property lblFirstBlocks() As String
        Get
            Return ResourceManager.GetString("lblFirstBlocks", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to lblLogin.
    '''</summary>
    Friend Shared ReadOnly Property lblLogin() As String
        Get
            Return ResourceManager.GetString("lblLogin", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to lblMenus.
    '''</summary>
    Friend Shared ReadOnly Property lblMenus() As String
        Get
            Return ResourceManager.GetString("lblMenus", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to lblPassword.
    '''</summary>
    Friend Shared ReadOnly Property lblPassword() As String
        Get
            Return ResourceManager.GetString("lblPassword", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to LContinuous.
    '''</summary>
    Friend Shared ReadOnly Property LContinuous() As String
        Get
            Return ResourceManager.GetString("LContinuous", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Logos.
    '''</summary>
    Friend Shared ReadOnly Property Logos() As String
        Get
            Return ResourceManager.GetString("Logos", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuAccessManagement.
    '''</summary>
    Friend Shared ReadOnly Property mnuAccessManagement() As String
        Get
            Return ResourceManager.GetString("mnuAccessManagement", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuBlock.
    '''</summary>
    Friend Shared ReadOnly Property mnuBlock() As String
        Get
            Return ResourceManager.GetString("mnuBlock", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuCheckConnections.
    '''</summary>
    Friend Shared ReadOnly Property mnuCheckConnections() As String
        Get
            Return ResourceManager.GetString("mnuCheckConnections", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuClose.
    '''</summary>
    Friend Shared ReadOnly Property mnuClose() As String
        Get
            Return ResourceManager.GetString("mnuClose", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuCounters.
    '''</summary>
    Friend Shared ReadOnly Property mnuCounters() As String
        Get
            Return ResourceManager.GetString("mnuCounters", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuCreateList.
    '''</summary>
    Friend Shared ReadOnly Property mnuCreateList() As String
        Get
            Return ResourceManager.GetString("mnuCreateList", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuCUAutodetection.
    '''</summary>
    Friend Shared ReadOnly Property mnuCUAutodetection() As String
        Get
            Return ResourceManager.GetString("mnuCUAutodetection", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuCUConnected.
    '''</summary>
    Friend Shared ReadOnly Property mnuCUConnected() As String
        Get
            Return ResourceManager.GetString("mnuCUConnected", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuCycle.
    '''</summary>
    Friend Shared ReadOnly Property mnuCycle() As String
        Get
            Return ResourceManager.GetString("mnuCycle", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuDatabase.
    '''</summary>
    Friend Shared ReadOnly Property mnuDatabase() As String
        Get
            Return ResourceManager.GetString("mnuDatabase", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuDatabaseProfile.
    '''</summary>
    Friend Shared ReadOnly Property mnuDatabaseProfile() As String
        Get
            Return ResourceManager.GetString("mnuDatabaseProfile", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuExternalDeviceActivated.
    '''</summary>
    Friend Shared ReadOnly Property mnuExternalDeviceActivated() As String
        Get
            Return ResourceManager.GetString("mnuExternalDeviceActivated", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuExternalDeviceProfile.
    '''</summary>
    Friend Shared ReadOnly Property mnuExternalDeviceProfile() As String
        Get
            Return ResourceManager.GetString("mnuExternalDeviceProfile", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuExternalDevices.
    '''</summary>
    Friend Shared ReadOnly Property mnuExternalDevices() As String
        Get
            Return ResourceManager.GetString("mnuExternalDevices", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuFont.
    '''</summary>
    Friend Shared ReadOnly Property mnuFont() As String
        Get
            Return ResourceManager.GetString("mnuFont", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuGlobalOffset.
    '''</summary>
    Friend Shared ReadOnly Property mnuGlobalOffset() As String
        Get
            Return ResourceManager.GetString("mnuGlobalOffset", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuHisto.
    '''</summary>
    Friend Shared ReadOnly Property mnuHisto() As String
        Get
            Return ResourceManager.GetString("mnuHisto", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuHistoActivated.
    '''</summary>
    Friend Shared ReadOnly Property mnuHistoActivated() As String
        Get
            Return ResourceManager.GetString("mnuHistoActivated", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuHistoProfile.
    '''</summary>
    Friend Shared ReadOnly Property mnuHistoProfile() As String
        Get
            Return ResourceManager.GetString("mnuHistoProfile", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuImportOldFiles.
    '''</summary>
    Friend Shared ReadOnly Property mnuImportOldFiles() As String
        Get
            Return ResourceManager.GetString("mnuImportOldFiles", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuIndependent.
    '''</summary>
    Friend Shared ReadOnly Property mnuIndependent() As String
        Get
            Return ResourceManager.GetString("mnuIndependent", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuList.
    '''</summary>
    Friend Shared ReadOnly Property mnuList() As String
        Get
            Return ResourceManager.GetString("mnuList", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuMarkList.
    '''</summary>
    Friend Shared ReadOnly Property mnuMarkList() As String
        Get
            Return ResourceManager.GetString("mnuMarkList", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuNew.
    '''</summary>
    Friend Shared ReadOnly Property mnuNew() As String
        Get
            Return ResourceManager.GetString("mnuNew", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuOpen.
    '''</summary>
    Friend Shared ReadOnly Property mnuOpen() As String
        Get
            Return ResourceManager.GetString("mnuOpen", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuQuit.
    '''</summary>
    Friend Shared ReadOnly Property mnuQuit() As String
        Get
            Return ResourceManager.GetString("mnuQuit", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuRepeatLast.
    '''</summary>
    Friend Shared ReadOnly Property mnuRepeatLast() As String
        Get
            Return ResourceManager.GetString("mnuRepeatLast", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuSave.
    '''</summary>
    Friend Shared ReadOnly Property mnuSave() As String
        Get
            Return ResourceManager.GetString("mnuSave", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuSaveAs.
    '''</summary>
    Friend Shared ReadOnly Property mnuSaveAs() As String
        Get
            Return ResourceManager.GetString("mnuSaveAs", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuSpeeds.
    '''</summary>
    Friend Shared ReadOnly Property mnuSpeeds() As String
        Get
            Return ResourceManager.GetString("mnuSpeeds", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuSpy.
    '''</summary>
    Friend Shared ReadOnly Property mnuSpy() As String
        Get
            Return ResourceManager.GetString("mnuSpy", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuStandard.
    '''</summary>
    Friend Shared ReadOnly Property mnuStandard() As String
        Get
            Return ResourceManager.GetString("mnuStandard", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuTestConnection.
    '''</summary>
    Friend Shared ReadOnly Property mnuTestConnection() As String
        Get
            Return ResourceManager.GetString("mnuTestConnection", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuText.
    '''</summary>
    Friend Shared ReadOnly Property mnuText() As String
        Get
            Return ResourceManager.GetString("mnuText", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to mnuVirtualCU.
    '''</summary>
    Friend Shared ReadOnly Property mnuVirtualCU() As String
        Get
            Return ResourceManager.GetString("mnuVirtualCU", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to MonthsCodes.
    '''</summary>
    Friend Shared ReadOnly Property MonthsCodes() As String
        Get
            Return ResourceManager.GetString("MonthsCodes", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Orientation.
    '''</summary>
    Friend Shared ReadOnly Property Orientation() As String
        Get
            Return ResourceManager.GetString("Orientation", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to PCVariables.
    '''</summary>
    Friend Shared ReadOnly Property PCVariables() As String
        Get
            Return ResourceManager.GetString("PCVariables", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Quality.
    '''</summary>
    Friend Shared ReadOnly Property Quality() As String
        Get
            Return ResourceManager.GetString("Quality", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Spacing.
    '''</summary>
    Friend Shared ReadOnly Property Spacing() As String
        Get
            Return ResourceManager.GetString("Spacing", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to SpeedPenDown.
    '''</summary>
    Friend Shared ReadOnly Property SpeedPenDown() As String
        Get
            Return ResourceManager.GetString("SpeedPenDown", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to SpeedPenUp.
    '''</summary>
    Friend Shared ReadOnly Property SpeedPenUp() As String
        Get
            Return ResourceManager.GetString("SpeedPenUp", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Trigo.
    '''</summary>
    Friend Shared ReadOnly Property Trigo() As String
        Get
            Return ResourceManager.GetString("Trigo", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property UserNotDefined() As String
        Get
            Return ResourceManager.GetString("UserNotDefined", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wAbout.
    '''</summary>
    Friend Shared ReadOnly Property wAbout() As String
        Get
            Return ResourceManager.GetString("wAbout", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wActivated.
    '''</summary>
    Friend Shared ReadOnly Property wActivated() As String
        Get
            Return ResourceManager.GetString("wActivated", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wAppearance.
    '''</summary>
    Friend Shared ReadOnly Property wAppearance() As String
        Get
            Return ResourceManager.GetString("wAppearance", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wBlockName.
    '''</summary>
    Friend Shared ReadOnly Property wBlockName() As String
        Get
            Return ResourceManager.GetString("wBlockName", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wBlockType.
    '''</summary>
    Friend Shared ReadOnly Property wBlockType() As String
        Get
            Return ResourceManager.GetString("wBlockType", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wCommunication.
    '''</summary>
    Friend Shared ReadOnly Property wCommunication() As String
        Get
            Return ResourceManager.GetString("wCommunication", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wCounters.
    '''</summary>
    Friend Shared ReadOnly Property wCounters() As String
        Get
            Return ResourceManager.GetString("wCounters", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wCUDateHour.
    '''</summary>
    Friend Shared ReadOnly Property wCUDateHour() As String
        Get
            Return ResourceManager.GetString("wCUDateHour", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wDateCodes.
    '''</summary>
    Friend Shared ReadOnly Property wDateCodes() As String
        Get
            Return ResourceManager.GetString("wDateCodes", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wDialogConfiguration.
    '''</summary>
    Friend Shared ReadOnly Property wDialogConfiguration() As String
        Get
            Return ResourceManager.GetString("wDialogConfiguration", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wDMC.
    '''</summary>
    Friend Shared ReadOnly Property wDMC() As String
        Get
            Return ResourceManager.GetString("wDMC", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wFileParameters.
    '''</summary>
    Friend Shared ReadOnly Property wFileParameters() As String
        Get
            Return ResourceManager.GetString("wFileParameters", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wIO.
    '''</summary>
    Friend Shared ReadOnly Property wIO() As String
        Get
            Return ResourceManager.GetString("wIO", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wMemory.
    '''</summary>
    Friend Shared ReadOnly Property wMemory() As String
        Get
            Return ResourceManager.GetString("wMemory", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wmnuCommunication.
    '''</summary>
    Friend Shared ReadOnly Property wmnuCommunication() As String
        Get
            Return ResourceManager.GetString("wmnuCommunication", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wmnuConfiguration.
    '''</summary>
    Friend Shared ReadOnly Property wmnuConfiguration() As String
        Get
            Return ResourceManager.GetString("wmnuConfiguration", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wmnuFile.
    '''</summary>
    Friend Shared ReadOnly Property wmnuFile() As String
        Get
            Return ResourceManager.GetString("wmnuFile", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wmnuLanguage.
    '''</summary>
    Friend Shared ReadOnly Property wmnuLanguage() As String
        Get
            Return ResourceManager.GetString("wmnuLanguage", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wmnuMachines.
    '''</summary>
    Friend Shared ReadOnly Property wmnuMachines() As String
        Get
            Return ResourceManager.GetString("wmnuMachines", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wmnuMarking.
    '''</summary>
    Friend Shared ReadOnly Property wmnuMarking() As String
        Get
            Return ResourceManager.GetString("wmnuMarking", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wmnuOptions.
    '''</summary>
    Friend Shared ReadOnly Property wmnuOptions() As String
        Get
            Return ResourceManager.GetString("wmnuOptions", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wmnuTools.
    '''</summary>
    Friend Shared ReadOnly Property wmnuTools() As String
        Get
            Return ResourceManager.GetString("wmnuTools", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wPause.
    '''</summary>
    Friend Shared ReadOnly Property wPause() As String
        Get
            Return ResourceManager.GetString("wPause", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wPosition.
    '''</summary>
    Friend Shared ReadOnly Property wPosition() As String
        Get
            Return ResourceManager.GetString("wPosition", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to WrongPassword.
    '''</summary>
    Friend Shared ReadOnly Property WrongPassword() As String
        Get
            Return ResourceManager.GetString("WrongPassword", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wShifts.
    '''</summary>
    Friend Shared ReadOnly Property wShifts() As String
        Get
            Return ResourceManager.GetString("wShifts", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wSpeeds.
    '''</summary>
    Friend Shared ReadOnly Property wSpeeds() As String
        Get
            Return ResourceManager.GetString("wSpeeds", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wStroke.
    '''</summary>
    Friend Shared ReadOnly Property wStroke() As String
        Get
            Return ResourceManager.GetString("wStroke", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wText.
    '''</summary>
    Friend Shared ReadOnly Property wText() As String
        Get
            Return ResourceManager.GetString("wText", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wVariables.
    '''</summary>
    Friend Shared ReadOnly Property wVariables() As String
        Get
            Return ResourceManager.GetString("wVariables", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wWearAndTear.
    '''</summary>
    Friend Shared ReadOnly Property wWearAndTear() As String
        Get
            Return ResourceManager.GetString("wWearAndTear", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to wZAxis.
    '''</summary>
    Friend Shared ReadOnly Property wZAxis() As String
        Get
            Return ResourceManager.GetString("wZAxis", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to X.
    '''</summary>
    Friend Shared ReadOnly Property X() As String
        Get
            Return ResourceManager.GetString("X", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Y.
    '''</summary>
    Friend Shared ReadOnly Property Y() As String
        Get
            Return ResourceManager.GetString("Y", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to YearsCodes.
    '''</summary>
    Friend Shared ReadOnly Property YearsCodes() As String
        Get
            Return ResourceManager.GetString("YearsCodes", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''    Looks up a localized string similar to Z.
    '''</summary>
    Friend Shared ReadOnly Property Z() As String
        Get
            Return ResourceManager.GetString("Z", resourceCulture)
        End Get
    End Property
End Class
