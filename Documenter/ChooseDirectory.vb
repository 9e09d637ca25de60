' Lets a caller pick a folder through one reusable folder browser rooted at My Computer,
' optionally parented to a form and captioned with a description. ShowDialog applies the current
' description before each display, and DirectoryPath reads the selection afterwards.
Option Explicit On 

Imports System.Windows.Forms.Design
Imports System.Windows.Forms

Public Class ChooseDirectory
	Inherits FolderNameEditor

	Private sDescription As String
	Private oFolderBrowser As New FolderBrowserDialog
	Private oFrmOwner As Form

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal Owner As Form)
		Me.New()
		Me.oFrmOwner = Owner
	End Sub

	Public Sub New(ByVal Owner As Form, ByVal Description As String)
		Me.New(Owner)
		Me.sDescription = Description
	End Sub

	Public ReadOnly Property DirectoryPath() As String
		Get
			Return Me.oFolderBrowser.SelectedPath
		End Get
	End Property

	Private Overloads Sub InitializeDialog(ByVal folderBrowser As FolderBrowserDialog)

		Me.oFolderBrowser.Description = sDescription
		Me.oFolderBrowser.RootFolder = Environment.SpecialFolder.MyComputer

	End Sub

	Public Overloads Function ShowDialog() As System.Windows.Forms.DialogResult

		Me.InitializeDialog(Me.oFolderBrowser)

		' With no owner form, the dialog opens without an explicit parent window.
		If Me.oFrmOwner Is Nothing Then
			Return Me.oFolderBrowser.ShowDialog()
		Else
			Return Me.oFolderBrowser.ShowDialog(Me.oFrmOwner)
		End If

	End Function

	''' <summary>
	''' The description is stored, not passed once, so later plain ShowDialog calls keep showing it.
	''' </summary>
	Public Overloads Function ShowDialog(ByVal Description As String) As System.Windows.Forms.DialogResult

		Me.sDescription = Description

		Return Me.ShowDialog()

	End Function
End Class
