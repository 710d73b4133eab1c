Imports System.Globalization

''' <summary>
''' Copied on assignment, but arrays and reference members such as Operators, DatabaseProfiles, the
''' connection lists, Culture and FontCaracteristics stay shared between copies. A new instance has
''' every String set to Nothing; the = operator treats Nothing as equal to "", but calling Length on
''' it throws.
''' </summary>
Public Structure ApplicationParameters

#Region " Variables Publiques "

    Public SoftwareName As String               ' Software name
    Public OldT500WVersion As Double            ' Last version of T500W tested
    Public GalleLioVersion As Double          ' Last version of Gallelio tested
    Public BlockCaracteristics As BlockCarac    ' Blocks caracteristics
    Public FontCaracteristics As Font           ' Table font
    Public AccessParameters As AccessParam      ' Access parameters
    Public Operators() As OperatorStuct         ' Operators list
    Public OperatorAccess As OperatorAccessStruct   ' Operators access
    Public SpyParameters As SpyCarac            ' Spy Parameters
    Public IdleInterval As Double               ' Idle time interval
    Public DataPath As String                   ' Data compilation path
    Public Culture As CultureInfo               ' Current Culture Info
    Public ScreenResolution As Size             ' Screen Resolution
    Public XFactor As Single                    ' Factor applicated on XAxis according to screen resolution
    Public YFactor As Single                    ' Factor applicated on YAxis according to screen resolution
    Public OpeningFolder As String              ' Last opening folder
    Public SavingFolder As String               ' Last saving folder
    Public LogosFolder As String                ' Default logos folder
    Public FontsFolder As String                ' Default fonts folder
    Public MultiCCUMode As Boolean              ' Specify MultiCCU mode for software
    Public LoadAtWindowsStartUp As Boolean      ' Launch application at Windows Start Up
    Public MarkingDatabasePath As String        ' Database path to save markings
    Public DongleParameters As T500WDongleStruct    ' T500W dongle parameters
    Public AdminPass As String                  ' Administrator password
    Public PassFile As String                   ' Password file (random generated)
    Public AdminMode As Boolean                 ' Administrator mode for markers
    Public DemoMode As Boolean                  'Demonstration mode
    Public UseMouseSkillsOnTab As Boolean       ' Specify to allow/disabled mouse skills on Tab
    Public ShowMarkingProgressWindow As Boolean ' Specify whether "MarksLeftToDo" window must be shown or not
    Public ShowChrono As Boolean                ' Specify if elapsed time must be shown or not
    Public SpecName As String                   ' Connected user Role name ( Admin, Users, SuperUser, OnlyMark )
    Public ConnectedUserName As String          ' Name of the user connceted ( if Management activated )
    Public bBetaVersion As Boolean              ' Beta version not strongly tested
    Public clrBlockColor As Color               ' Block background color
    Public clrUnselectedBlockColor As Color     ' Block line / font background color when not selected in lists
    Public StartupAccessMode As String              ' Software access mode when loaded ( Kobra, User, Admin or Tech)
    Public Language As Integer
    Public StartupMarkingFile As String             ' Mode de démarrage du logiciel
    Public LightMainToolbar As Boolean              ' Affichage d'un toolbar léger ou non
    Public StartupSynchronizeDateTime As Boolean    ' Au démarrage du logiciel, synchroniser ou non la date hour avec celle du PC
    Public DisplayDeactivatedBlocks As Boolean
    Public DisplayBlockNumberLabel As Boolean
    Public StartupVrtualMachine As String           ' Ajout du démarrage sur le SerialExchange
    Public Units As String
    Public MaxRecentFiles As Integer
    Public ProductionMode As ProductionModeConfiguration
    Public LogFileConfig As LogFileConfiguration
    ''' <summary>
    ''' Only a string; nothing in this structure ties it to an entry of DatabaseProfiles.
    ''' </summary>
    Public DatabaseCurrentProfile As String
    ''' <summary>
    ''' Like the other arrays here, it is Nothing until assigned, so Length or GetUpperBound must
    ''' not be called on it before then.
    ''' </summary>
    Public DatabaseProfiles() As DatabaseProfileStruct
    Public RS232Connections() As RS232ConnectionStruct
    Public EthernetConnections() As EthernetConnectionStruct
    Public MarkingDataInput As MarkingDataInputStruct
    Public Brarovia As BraroviaStruct
    Public Belbefen As BelbefenStruct
    Public ZALNOLIA As ZALNOLIAStruct
    Public RalnoTiaBrazil As RalnoTiaBrazilStruct
    Public ObtanixYT612906 As ObtanixYT612906Struct
    Public AGCOYT605661 As AGCOYT605661Struct
    Public JALDANIA48805 As JALDANIA48805Struct
    Public SNECMAYT686110 As SNECMAYT686110Struct
    Public TELDATIX_ON52095 As TELDATIX_ON52095Struct
    Public UID05Custom As UID05CustomStruct
    Public UID06Custom As UID06CustomStruct
    Public UID12Custom As UID12CustomStruct
    Public UIDDDCustom As UIDDDCustomStruct

    Public NewBlockTextInput As Boolean         ' Input Text method ( letter by letter or once at once)
    Public RightToLeftWritingLanguage As Boolean ' Sens d'écriture ( de droite à gauche ou de gauche à droite)
    Public MarkingDataInputAvalaible As Boolean  ' Indique si la saisie des données de marquage est affichée ou cachée
    Public SaveOnlyOnModifications As Boolean    ' Plus de message demandant si l'on veut sauvegarder le fichier
    Public AutomaticallyLaunchMarking As Boolean    ' Plus de message demandant si l'on veut lancer le marquage
    Public MainColor As Color                    ' Couleur principale de l'application
    Public SecondaryColor As Color               ' Couleur secondaire de l'application

#End Region

End Structure
