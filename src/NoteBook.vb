' Declares the main window form's controls, menus, toolbar buttons and working state, along with
' its constructor and disposal. Two OleDb data adapters, each paired with a DataTable, hold
' in-memory copies of rows read through the connection field connData. A root tree node, a drag
' flag and a dragged-node reference carry tree state from one call to the next. Five registry key
' fields are reserved for settings. The constructor creates the settings form before designer
' initialisation, so that object exists while InitializeComponent runs. Option Strict Off permits
' late binding and implicit narrowing conversions anywhere in this class.
Option Strict Off
Option Explicit On 

Imports System.Drawing.Image
Imports System.Data.OleDb
Imports ControlsLib

Partial Public Class NoteBook
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents tlbMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents tbpFinded As System.Windows.Forms.TabPage
    Friend WithEvents tbpFav As System.Windows.Forms.TabPage
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents connData As System.Data.OleDb.OleDbConnection
    Friend WithEvents Viewers As System.Windows.Forms.TabControl
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTree As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRename As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewer As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuNote As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewCate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenNote As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewNote As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewPlain As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewHtml As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewXml As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem

#Region " Windows Form Controls "

#Region " Variables"

    ''' <summary>
    ''' Both adapters are created with the form, so these fields are never Nothing. Their select and
    ''' update commands still have to be set before a Fill or Update call can use them.
    ''' </summary>
    Dim dadCates As New System.Data.OleDb.OleDbDataAdapter
    Dim dadNotes As New System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' These tables start with no columns and no rows. They gain a schema only once an adapter
    ''' fills them.
    ''' </summary>
    Dim tblCates As New DataTable
    Dim tblNotes As New DataTable

    ''' <summary>
    ''' This field is Nothing until a node is assigned to it, so code that reads it must not run
    ''' before that assignment.
    ''' </summary>
    Dim rootNode As CateNode
    ''' <summary>
    ''' This flag starts False. Together with DragedNode it records whether a drag is in progress
    ''' and which node is being dragged, so both should be set and cleared together.
    ''' </summary>
    Dim isDragging As Boolean = False
    Private DragedNode As MyNode

    ''' <summary>
    ''' Each of these registry keys stays Nothing until it is opened. Each one that is opened is a
    ''' separate handle that needs closing.
    ''' </summary>
    Dim regCommon As Microsoft.Win32.RegistryKey
    Dim regSetting As Microsoft.Win32.RegistryKey
    Dim regGeneral As Microsoft.Win32.RegistryKey
    Dim regFont As Microsoft.Win32.RegistryKey
    Dim regColor As Microsoft.Win32.RegistryKey

    ''' <summary>
    ''' As a Boolean field this starts False and keeps whatever value was last assigned, so its
    ''' value reflects the most recent save attempt.
    ''' </summary>
    Dim isSaveNewNoteComplete As Boolean

    Friend WithEvents mnuCateSort As System.Windows.Forms.MenuItem

#End Region


    Friend WithEvents mnuCopyTo As System.Windows.Forms.MenuItem

    Friend WithEvents mnuView As System.Windows.Forms.MenuItem

#Region " Windows Forms Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing argument is True only on an explicit Dispose call. On the finalizer path,
        ' managed components are left untouched because they may already have been finalized.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own window resources are released even
        ' when disposing is False.
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tbbCopyTo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbpTree As System.Windows.Forms.TabPage
    Friend WithEvents ckbSubFolders As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Because this field is declared WithEvents, methods in this class can handle the settings
    ''' form's events through Handles clauses. Those handlers attach once the field is assigned.
    ''' </summary>
    Private WithEvents frmSetting As frmSetting
    Public WithEvents Tree As System.Windows.Forms.TreeView

    Friend WithEvents mnuFavRemove As System.Windows.Forms.MenuItem
    Friend WithEvents ckbContent As System.Windows.Forms.CheckBox
    Friend WithEvents mnuFavOpen As System.Windows.Forms.MenuItem
    Friend WithEvents ckbTitle As System.Windows.Forms.CheckBox
    Friend WithEvents mnuList As System.Windows.Forms.ContextMenu
    Friend WithEvents btnGoFind As System.Windows.Forms.Button
    Friend WithEvents lstFav As ControlsLib.LinkList
    Friend WithEvents txtKeyWord As System.Windows.Forms.TextBox
    Friend WithEvents mnuMoveTo As System.Windows.Forms.MenuItem
    Friend WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbMoveTo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbImport As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents tbbExport As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuAddToFav As System.Windows.Forms.MenuItem
    Friend WithEvents tbbBackup As System.Windows.Forms.ToolBarButton
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuCloseAll As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSetting As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAll As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuCategory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuNew As System.Windows.Forms.ContextMenu
    Friend WithEvents imgLstMain As System.Windows.Forms.ImageList
    Friend WithEvents mnuBackup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetting As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutMe As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SplitterMain As System.Windows.Forms.Splitter
    Friend WithEvents tbcLeft As System.Windows.Forms.TabControl
    Friend WithEvents mnuRepair As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewTree As System.Windows.Forms.MenuItem
    Friend WithEvents lstFinded As ControlsLib.LinkList
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents DlgSaveNote As DlgSaveNote
    Private WithEvents mnuViewerAddToFav As System.Windows.Forms.MenuItem
    Private WithEvents mnuFilter As System.Windows.Forms.MenuItem

#End Region

#End Region



    Public Sub New()
        MyBase.New()

        ' The settings form is created before InitializeComponent. Moving this line after that
        ' call would leave the field Nothing during designer setup.
        frmSetting = New frmSetting

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Color is a structure, so both fields start as Color.Empty until they are assigned. Code
    ''' should not treat the Empty value as a real colour.
    ''' </summary>
    Private cateColor As Color
    Private noteColor As Color


    Friend WithEvents mnuRenameNote As System.Windows.Forms.MenuItem
    Friend WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tbbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSaveAll As System.Windows.Forms.ToolBarButton

End Class
