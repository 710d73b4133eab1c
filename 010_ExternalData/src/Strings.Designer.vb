'''<summary>
'''  Une classe de ressource fortement typée destinée, entre autres, à la consultation des chaînes localisées.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class Strings

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
    End Sub

    '''<summary>
    '''  Retourne l'instance ResourceManager mise en cache utilisée par cette classe.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ExternalData.Strings", GetType(Strings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Remplace la propriété CurrentUICulture du thread actuel pour toutes
    '''  les recherches de ressources à l'aide de cette classe de ressource fortement typée.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property AllFilesWillBeCleared() As String
        Get
            Return ResourceManager.GetString("AllFilesWillBeCleared", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property AlreadyExists() As String
        Get
            Return ResourceManager.GetString("AlreadyExists", resourceCulture)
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

    Friend Shared ReadOnly Property btnChangeBasePath() As String
        Get
            Return ResourceManager.GetString("btnChangeBasePath", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property btnDelete() As String
        Get
            Return ResourceManager.GetString("btnDelete", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property btnDisplay() As String
        Get
            Return ResourceManager.GetString("btnDisplay", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property btnLaunchFusion() As String
        Get
            Return ResourceManager.GetString("btnLaunchFusion", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property btnNewProfile() As String
        Get
            Return ResourceManager.GetString("btnNewProfile", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property btnQuit() As String
        Get
            Return ResourceManager.GetString("btnQuit", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property btnTest() As String
        Get
            Return ResourceManager.GetString("btnTest", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property chkActivate() As String
        Get
            Return ResourceManager.GetString("chkActivate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property chkDate() As String
        Get
            Return ResourceManager.GetString("chkDate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property chkDoubleKeyForbidden() As String
        Get
            Return ResourceManager.GetString("chkDoubleKeyForbidden", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property chkFixedFieldLength() As String
        Get
            Return ResourceManager.GetString("chkFixedFieldLength", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property chkHeader() As String
        Get
            Return ResourceManager.GetString("chkHeader", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property chkHour() As String
        Get
            Return ResourceManager.GetString("chkHour", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property chkNumberOfMarkings() As String
        Get
            Return ResourceManager.GetString("chkNumberOfMarkings", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property chkRedundancy() As String
        Get
            Return ResourceManager.GetString("chkRedundancy", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cmbGenerationFrequency() As String
        Get
            Return ResourceManager.GetString("cmbGenerationFrequency", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cmbHistoType() As String
        Get
            Return ResourceManager.GetString("cmbHistoType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cmbTablesGenerationFrequency() As String
        Get
            Return ResourceManager.GetString("cmbTablesGenerationFrequency", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DatabaseError() As String
        Get
            Return ResourceManager.GetString("DatabaseError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property EnterName() As String
        Get
            Return ResourceManager.GetString("EnterName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDatabase() As String
        Get
            Return ResourceManager.GetString("frmDatabase", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmPCHisto() As String
        Get
            Return ResourceManager.GetString("frmPCHisto", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmPrinter() As String
        Get
            Return ResourceManager.GetString("frmPrinter", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property grbData() As String
        Get
            Return ResourceManager.GetString("grbData", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property grbDevice() As String
        Get
            Return ResourceManager.GetString("grbDevice", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property grbElementaryData() As String
        Get
            Return ResourceManager.GetString("grbElementaryData", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property grbMode() As String
        Get
            Return ResourceManager.GetString("grbMode", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property grbPath() As String
        Get
            Return ResourceManager.GetString("grbPath", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblAccessTable() As String
        Get
            Return ResourceManager.GetString("lblAccessTable", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblColumn() As String
        Get
            Return ResourceManager.GetString("lblColumn", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblCurrentRow() As String
        Get
            Return ResourceManager.GetString("lblCurrentRow", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblDatabase() As String
        Get
            Return ResourceManager.GetString("lblDatabase", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblDataBits() As String
        Get
            Return ResourceManager.GetString("lblDataBits", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblExcelTable() As String
        Get
            Return ResourceManager.GetString("lblExcelTable", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblFieldSplitter() As String
        Get
            Return ResourceManager.GetString("lblFieldSplitter", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblKeysAlreadyUsed() As String
        Get
            Return ResourceManager.GetString("lblKeysAlreadyUsed", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblMySQLTable() As String
        Get
            Return ResourceManager.GetString("lblMySQLTable", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblParity() As String
        Get
            Return ResourceManager.GetString("lblParity", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblPartToMark() As String
        Get
            Return ResourceManager.GetString("lblPartToMark", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblPort() As String
        Get
            Return ResourceManager.GetString("lblPort", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblPrinter() As String
        Get
            Return ResourceManager.GetString("lblPrinter", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblProfile() As String
        Get
            Return ResourceManager.GetString("lblProfile", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblSpeed() As String
        Get
            Return ResourceManager.GetString("lblSpeed", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblStopBit() As String
        Get
            Return ResourceManager.GetString("lblStopBit", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lblTable() As String
        Get
            Return ResourceManager.GetString("lblTable", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property NumberOfRowsToTransfer() As String
        Get
            Return ResourceManager.GetString("NumberOfRowsToTransfer", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ProfileDeletionWarning() As String
        Get
            Return ResourceManager.GetString("ProfileDeletionWarning", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbConditional() As String
        Get
            Return ResourceManager.GetString("rdbConditional", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbFormatedData() As String
        Get
            Return ResourceManager.GetString("rdbFormatedData", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbGenerateSeveral() As String
        Get
            Return ResourceManager.GetString("rdbGenerateSeveral", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbGenerateSeveralTables() As String
        Get
            Return ResourceManager.GetString("rdbGenerateSeveralTables", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbGenerateSingle() As String
        Get
            Return ResourceManager.GetString("rdbGenerateSingle", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbLogData() As String
        Get
            Return ResourceManager.GetString("rdbLogData", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbPrinter() As String
        Get
            Return ResourceManager.GetString("rdbPrinter", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbRS232() As String
        Get
            Return ResourceManager.GetString("rdbRS232", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rdbSequential() As String
        Get
            Return ResourceManager.GetString("rdbSequential", resourceCulture)
        End Get
    End Property
End Class
