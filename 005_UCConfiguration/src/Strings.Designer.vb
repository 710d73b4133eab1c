Imports System

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class Strings
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("UCConfiguration.Strings", GetType(Strings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property _End() As String
        Get
            Return ResourceManager.GetString("End", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property _Module() As String
        Get
            Return ResourceManager.GetString("Module", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property AlreadyExists() As String
        Get
            Return ResourceManager.GetString("AlreadyExists", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Batch() As String
        Get
            Return ResourceManager.GetString("Batch", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnAdd() As String
        Get
            Return ResourceManager.GetString("btnAdd", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnApply() As String
        Get
            Return ResourceManager.GetString("btnApply", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnCancel() As String
        Get
            Return ResourceManager.GetString("btnCancel", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnClear() As String
        Get
            Return ResourceManager.GetString("btnClear", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnCopy() As String
        Get
            Return ResourceManager.GetString("btnCopy", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnDefault() As String
        Get
            Return ResourceManager.GetString("btnDefault", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnDisplay() As String
        Get
            Return ResourceManager.GetString("btnDisplay", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnDownload() As String
        Get
            Return ResourceManager.GetString("btnDownload", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnInit() As String
        Get
            Return ResourceManager.GetString("btnInit", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnManual() As String
        Get
            Return ResourceManager.GetString("btnManual", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnOk() As String
        Get
            Return ResourceManager.GetString("btnOk", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnPaste() As String
        Get
            Return ResourceManager.GetString("btnPaste", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnRefresh() As String
        Get
            Return ResourceManager.GetString("btnRefresh", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnSave() As String
        Get
            Return ResourceManager.GetString("btnSave", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnSuppress() As String
        Get
            Return ResourceManager.GetString("btnSuppress", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property btnUpload() As String
        Get
            Return ResourceManager.GetString("btnUpload", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chkCharacterCase() As String
        Get
            Return ResourceManager.GetString("chkCharacterCase", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chkChecksum() As String
        Get
            Return ResourceManager.GetString("chkChecksum", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chkInput() As String
        Get
            Return ResourceManager.GetString("chkInput", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chkOffLimitsControl() As String
        Get
            Return ResourceManager.GetString("chkOffLimitsControl", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chkOutput() As String
        Get
            Return ResourceManager.GetString("chkOutput", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chkS0() As String
        Get
            Return ResourceManager.GetString("chkS0", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chkS1() As String
        Get
            Return ResourceManager.GetString("chkS1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chkSensor() As String
        Get
            Return ResourceManager.GetString("chkSensor", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmbDays() As String
        Get
            Return ResourceManager.GetString("cmbDays", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Code() As String
        Get
            Return ResourceManager.GetString("Code", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Comment() As String
        Get
            Return ResourceManager.GetString("Comment", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property ConfirmSuppress() As String
        Get
            Return ResourceManager.GetString("ConfirmSuppress", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Current() As String
        Get
            Return ResourceManager.GetString("Current", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Day() As String
        Get
            Return ResourceManager.GetString("Day", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property EnterCommentary() As String
        Get
            Return ResourceManager.GetString("EnterCommentary", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property FontLogoPCNotAvailable() As String
        Get
            Return ResourceManager.GetString("FontLogoPCNotAvailable", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property FontNumber() As String
        Get
            Return ResourceManager.GetString("FontNumber", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmDownload() As String
        Get
            Return ResourceManager.GetString("frmDownload", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmLogoDownload() As String
        Get
            Return ResourceManager.GetString("frmLogoDownload", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManual() As String
        Get
            Return ResourceManager.GetString("frmManual", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property grbDmcPosition() As String
        Get
            Return ResourceManager.GetString("grbDmcPosition", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property grbMarkingDirection() As String
        Get
            Return ResourceManager.GetString("grbMarkingDirection", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property grbMarkingPriority() As String
        Get
            Return ResourceManager.GetString("grbMarkingPriority", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Increment() As String
        Get
            Return ResourceManager.GetString("Increment", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblCourse() As String
        Get
            Return ResourceManager.GetString("lblCourse", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblDataBits() As String
        Get
            Return ResourceManager.GetString("lblDataBits", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblDatamatrixSpeed() As String
        Get
            Return ResourceManager.GetString("lblDatamatrixSpeed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblDateHour() As String
        Get
            Return ResourceManager.GetString("lblDateHour", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblDistance() As String
        Get
            Return ResourceManager.GetString("lblDistance", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblDistanceDone() As String
        Get
            Return ResourceManager.GetString("lblDistanceDone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblFreeRecords() As String
        Get
            Return ResourceManager.GetString("lblFreeRecords", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblHead() As String
        Get
            Return ResourceManager.GetString("lblHead", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblInputs() As String
        Get
            Return ResourceManager.GetString("lblInputs", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblIp() As String
        Get
            Return ResourceManager.GetString("lblIp", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblLoweringTime() As String
        Get
            Return ResourceManager.GetString("lblLoweringTime", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblMarkingSpeed() As String
        Get
            Return ResourceManager.GetString("lblMarkingSpeed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblMaxMarkingSpeed() As String
        Get
            Return ResourceManager.GetString("lblMaxMarkingSpeed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblMaxMovementSpeed() As String
        Get
            Return ResourceManager.GetString("lblMaxMovementSpeed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblMemory() As String
        Get
            Return ResourceManager.GetString("lblMemory", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblMovementSpeed() As String
        Get
            Return ResourceManager.GetString("lblMovementSpeed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblOutputs() As String
        Get
            Return ResourceManager.GetString("lblOutputs", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblP1() As String
        Get
            Return ResourceManager.GetString("lblP1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblP2() As String
        Get
            Return ResourceManager.GetString("lblP2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblP3() As String
        Get
            Return ResourceManager.GetString("lblP3", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblP4() As String
        Get
            Return ResourceManager.GetString("lblP4", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblP5() As String
        Get
            Return ResourceManager.GetString("lblP5", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblP6() As String
        Get
            Return ResourceManager.GetString("lblP6", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblP7() As String
        Get
            Return ResourceManager.GetString("lblP7", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblParity() As String
        Get
            Return ResourceManager.GetString("lblParity", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblPCDate() As String
        Get
            Return ResourceManager.GetString("lblPCDate", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblPCHour() As String
        Get
            Return ResourceManager.GetString("lblPCHour", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblPort() As String
        Get
            Return ResourceManager.GetString("lblPort", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblProtocol() As String
        Get
            Return ResourceManager.GetString("lblProtocol", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblRaisingTime() As String
        Get
            Return ResourceManager.GetString("lblRaisingTime", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblRampe() As String
        Get
            Return ResourceManager.GetString("lblRampe", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblSerialNumber() As String
        Get
            Return ResourceManager.GetString("lblSerialNumber", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblSpeed() As String
        Get
            Return ResourceManager.GetString("lblSpeed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblStepsPerLap() As String
        Get
            Return ResourceManager.GetString("lblStepsPerLap", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblStopBit() As String
        Get
            Return ResourceManager.GetString("lblStopBit", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblText() As String
        Get
            Return ResourceManager.GetString("lblText", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblUCDate() As String
        Get
            Return ResourceManager.GetString("lblUCDate", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblUCHour() As String
        Get
            Return ResourceManager.GetString("lblUCHour", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblVAxe() As String
        Get
            Return ResourceManager.GetString("lblVAxe", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblVSensor() As String
        Get
            Return ResourceManager.GetString("lblVSensor", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblVStart() As String
        Get
            Return ResourceManager.GetString("lblVStart", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblXMotorStep() As String
        Get
            Return ResourceManager.GetString("lblXMotorStep", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblXPath() As String
        Get
            Return ResourceManager.GetString("lblXPath", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblYMotorStep() As String
        Get
            Return ResourceManager.GetString("lblYMotorStep", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblYPath() As String
        Get
            Return ResourceManager.GetString("lblYPath", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Logo_Number() As String
        Get
            Return ResourceManager.GetString("Logo Number", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Month() As String
        Get
            Return ResourceManager.GetString("Month", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Name() As String
        Get
            Return ResourceManager.GetString("Name", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property NotEnoughMemory() As String
        Get
            Return ResourceManager.GetString("NotEnoughMemory", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Number() As String
        Get
            Return ResourceManager.GetString("Number", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rbEveryDay() As String
        Get
            Return ResourceManager.GetString("rbEveryDay", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rbEveryHour() As String
        Get
            Return ResourceManager.GetString("rbEveryHour", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rbEveryMonth() As String
        Get
            Return ResourceManager.GetString("rbEveryMonth", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rbEveryShift() As String
        Get
            Return ResourceManager.GetString("rbEveryShift", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rbEveryTenMinutes() As String
        Get
            Return ResourceManager.GetString("rbEveryTenMinutes", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rbEveryWeek() As String
        Get
            Return ResourceManager.GetString("rbEveryWeek", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rbEveryYear() As String
        Get
            Return ResourceManager.GetString("rbEveryYear", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rbNever() As String
        Get
            Return ResourceManager.GetString("rbNever", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rdbCyclusTime() As String
        Get
            Return ResourceManager.GetString("rdbCyclusTime", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rdbInches() As String
        Get
            Return ResourceManager.GetString("rdbInches", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rdbIntermediate() As String
        Get
            Return ResourceManager.GetString("rdbIntermediate", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rdbMm() As String
        Get
            Return ResourceManager.GetString("rdbMm", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rdbOrigin() As String
        Get
            Return ResourceManager.GetString("rdbOrigin", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rdbOriginOpposite() As String
        Get
            Return ResourceManager.GetString("rdbOriginOpposite", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property rdbQuality() As String
        Get
            Return ResourceManager.GetString("rdbQuality", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Reset() As String
        Get
            Return ResourceManager.GetString("Reset", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property ShiftsProblem() As String
        Get
            Return ResourceManager.GetString("ShiftsProblem", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Size() As String
        Get
            Return ResourceManager.GetString("Size", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Start() As String
        Get
            Return ResourceManager.GetString("Start", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Type() As String
        Get
            Return ResourceManager.GetString("Type", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Value() As String
        Get
            Return ResourceManager.GetString("Value", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Year() As String
        Get
            Return ResourceManager.GetString("Year", resourceCulture)
        End Get
    End Property
End Class
