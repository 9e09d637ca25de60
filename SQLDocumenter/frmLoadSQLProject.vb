' Declares the form's controls, the entry point that runs it, its construction and disposal, and
' the private fields that hold its working state. Main starts a message loop on a new instance,
' and Dispose releases the components container before the base form tears down the rest. None of
' the state fields has an initializer, so each ArrayList, Collection and array stays Nothing until
' other code assigns it.
Imports Microsoft.Win32
Imports System.ComponentModel

Partial Public Class frmLoadSQLProject
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only when disposing is True, so the finalizer path never
        ' touches other managed objects.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form itself is always disposed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkViews As System.Windows.Forms.CheckBox
    Friend WithEvents chkStoresProcedures As System.Windows.Forms.CheckBox
    Friend WithEvents chkTables As System.Windows.Forms.CheckBox
    Friend WithEvents cmdConfiguration As System.Windows.Forms.Button
    Friend WithEvents chkDefaults As System.Windows.Forms.CheckBox
    Friend WithEvents fdOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkRules As System.Windows.Forms.CheckBox
    Friend WithEvents chkTriggers As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserDataTypes As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmdAllTypes As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdNoneTypes As System.Windows.Forms.Button
    Friend WithEvents cmdGenerate As System.Windows.Forms.Button
    Friend WithEvents cmdGetFiles As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' STAThread gives the UI thread the single-threaded apartment that Windows Forms needs for
    ''' dialogs such as the OpenFileDialog field, and Application.Run blocks until this form closes.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New frmLoadSQLProject())
    End Sub

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOutputFile As System.Windows.Forms.Button
    Friend WithEvents lstTables As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOutputPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdAbout As System.Windows.Forms.Button
#End Region

#Region " Declarations "
    Private sFileProcessed As String
    Private sSQLFile As String
    Private sSQLComplete As String
    Private ocTablesUsed As ArrayList
    Private ocTablesAffected As ArrayList
    Private ocQueriesUsed As ArrayList
    Private ocIndexFiles As ArrayList
    Private ocTOC As ArrayList
    Private ocListTables As ArrayList
    ''' <summary>
    ''' These fields use the Visual Basic Collection type, whose items are indexed from 1, unlike
    ''' the zero-based ArrayList fields above.
    ''' </summary>
    Private ocTables As Collection
    Private ocViews As Collection
    Private ocStoreProcedures As Collection
    Private ocTriggers As Collection
    Private ocDefaults As Collection
    Private ocRules As Collection
    Private ocTypes As Collection
    Private sSeparators() As String
    Private oFrmProgress As frmProgressIndicator
#End Region

End Class
