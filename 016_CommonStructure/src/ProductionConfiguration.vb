' Enumerations for control-screen production modes: folder batch source and order, free-selection,
' PO and duplicate-check options, resume choices and history frequency.
#Region "Control Screen Options"
#Region "Production by folder"
Public Enum ProductionByFolderIntegratedBatchEnum
    None
    MarkingFileComment
    PartMarkingFileName
End Enum

Public Enum ProductionByFolderSelectionOrderEnum
    AZ
    ZA
    NewerToOlder
    OlderToNewer
End Enum
#End Region

#Region "Production by free selection"
Public Enum ProductionByFreeSelectionConfigurationEnum
    AutomaticShutdown
    DisplayRecordsSelectionBox
    AutomaticReinitializationOfSelection
End Enum
#End Region

#Region "Production By PO"
Public Enum ProductionByPOConfigurationEnum
    AutomaticShutdown
    HoldInputNextPO
End Enum

''' <summary>
''' StopProduction is 2 here but 3 in ResumeProductionEnum, so convert between the two by name, not
''' by integer value.
''' </summary>
Public Enum ResumePOProductionEnum
    CurrentPosition
    FirstElement
    StopProduction
End Enum
#End Region

#Region "Production with duplicate checking"
Public Enum ProductionWithDuplicateCheckingConfigurationEnum
    Ignore
    AllowMarkingWithValidationRequest
    AllowMarkingWithPasswordInput
End Enum
#End Region
#End Region

#Region "Production Resume Enumerations"
Public Enum ResumeProductionEnum
    CurrentPosition
    FirstElement
    GoToNextRecord
    StopProduction
End Enum

#End Region

#Region "Production Marking Histo Structures"
''' <summary>
''' Onlyone is 0, so it is the default for an unset variable.
''' </summary>
Public Enum ProductionHistoFrequency
    Onlyone
    Year
    Month
    Week
    Day
End Enum
#End Region
