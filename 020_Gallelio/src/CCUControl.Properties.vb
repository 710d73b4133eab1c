' Exposes the control's state as properties over fields held elsewhere in the class. DemoMode and
' ApplicationParameters read and write the shared m_ApplicationParameters object, and CUStatus and
' CUProperties read values from m_UC. FileInformation returns the row of the selected file, or
' Nothing when no file is selected.
Option Explicit On
Option Strict Off

Imports NorteDor
Imports System.ComponentModel
Imports System.Data
Imports System
Imports System.Drawing
Imports System.Drawing.Image
Imports System.Windows.Forms

Imports CommonStructure

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so that methods declared with Handles can bind to these tab menu items'
    ''' events.
    ''' </summary>
    Private WithEvents mnuTabContext As System.Windows.Forms.ContextMenu
    Private WithEvents mnuTabOpen As System.Windows.Forms.MenuItem
    Private WithEvents mnuTabSave As System.Windows.Forms.MenuItem
    Private WithEvents mnuTabSaveAs As System.Windows.Forms.MenuItem
    Private WithEvents mnuTabClose As System.Windows.Forms.MenuItem
    Private WithEvents mnuTabProperties As System.Windows.Forms.MenuItem
    Private WithEvents mnuSeparator As System.Windows.Forms.MenuItem

    Public Property DemoMode() As Boolean
        Get
            ' DemoMode has no storage of its own, so assigning a new ApplicationParameters object
            ' also changes the value DemoMode reports.
            Return m_ApplicationParameters.DemoMode
        End Get
        Set(ByVal value As Boolean)
            Me.m_ApplicationParameters.DemoMode = value
        End Set
    End Property

#Region "Properties"
    Public Property ApplicationParameters() As ApplicationParameters
        Get
            Return Me.m_ApplicationParameters
        End Get
        Set(ByVal value As ApplicationParameters)
            m_ApplicationParameters = value
        End Set
    End Property

    Public ReadOnly Property CUStatus() As String
        Get
            Return Me.m_UC.m_CUStatus.strCodeMessage
        End Get
    End Property

    Public ReadOnly Property CUProperties() As Machine
        Get
            Return Me.m_UC.m_Machine
        End Get
    End Property

    Public ReadOnly Property FileInformation() As DataRow
        Get
            ' -1 means no file is selected; any other value is used directly as the index, so
            ' iSelectedFile = 0 returns the first row.
            If iSelectedFile = -1 Then
                Return Nothing
            Else
                Return colDtrFilesInformations.Item(iSelectedFile)
            End If
        End Get
    End Property
#End Region

End Class
