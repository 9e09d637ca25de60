Option Strict On
Option Explicit On

Imports System

''' <summary>
''' A progress bar and status label in a fixed dialog with no control box or taskbar entry.
''' </summary>
Public Class frmProgressIndicator

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
