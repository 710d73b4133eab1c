Option Strict On
Option Explicit On



<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class Strings
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ConnectionWizard.Strings", GetType(Strings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '<summary>
    '  Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_btnCancel_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.btnCancel.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_btnOk_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.btnOk.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_gbParameters_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.gbParameters.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_lblBaudRate_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.lblBaudRate.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_lblCommPort_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.lblCommPort.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_lblDataBits_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.lblDataBits.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_lblMachineName_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.lblMachineName.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_lblMachineType_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.lblMachineType.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_lblParity_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.lblParity.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_lblSerialNumber_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.lblSerialNumber.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_lblStopBits_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.lblStopBits.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddRS232Connexion_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRS232Connexion.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmConnectionWizard_btnAdd_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionWizard.btnAdd.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmConnectionWizard_btnAutodetect_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionWizard.btnAutodetect.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmConnectionWizard_btnDelete_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionWizard.btnDelete.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmConnectionWizard_btnModify_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionWizard.btnModify.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmConnectionWizard_btnOk_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionWizard.btnOk.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmConnectionWizard_gbConnections_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionWizard.gbConnections.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmConnectionWizard_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionWizard.Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property NoPortComAvailable() As String
        Get
            Return ResourceManager.GetString("NoPortComAvailable", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_ADDRS232CONNEXION_WARNING1() As String
        Get
            Return ResourceManager.GetString("RES_ADDRS232CONNEXION_WARNING1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_ADDRS232CONNEXION_WARNING2() As String
        Get
            Return ResourceManager.GetString("RES_ADDRS232CONNEXION_WARNING2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_CONNECTIONWZARD_DETECTION_COMPLETED() As String
        Get
            Return ResourceManager.GetString("RES_CONNECTIONWZARD_DETECTION_COMPLETED", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_CONNECTIONWZARD_PLEASE_SELECT() As String
        Get
            Return ResourceManager.GetString("RES_CONNECTIONWZARD_PLEASE_SELECT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_CONNECTIONWZARD_WARNING1() As String
        Get
            Return ResourceManager.GetString("RES_CONNECTIONWZARD_WARNING1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_CONNECTIONWZARD_WARNING2() As String
        Get
            Return ResourceManager.GetString("RES_CONNECTIONWZARD_WARNING2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_CONNECTIONWZARD_WARNING3() As String
        Get
            Return ResourceManager.GetString("RES_CONNECTIONWZARD_WARNING3", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_CONNECTIONWZARD_WARNING4() As String
        Get
            Return ResourceManager.GetString("RES_CONNECTIONWZARD_WARNING4", resourceCulture)
        End Get
    End Property
End Class
