' Pairs a code with a description. The dictionaries key each item by its Code at the moment it is
' added, and the HTML conversion reads Description for reserved words.
Option Strict On
Option Explicit On
Imports System

Public Class ListItem
    Private sCode As String
    Private sDescription As String

#Region " New"
    '-= New
    '------------------------------------------------------------------------------
    '=- This subrutine is executed when a new instance of the class is created.
    '------------------------------------------------------------------------------
    Public Sub New(ByVal Code As String, ByVal Description As String)
        Me.sCode = Code
        Me.sDescription = Description
    End Sub

#End Region

#Region " Property Procedures "

    ''' <summary>
    ''' Changing Code after the item has been added to a dictionary does not move its key there.
    ''' </summary>
    Public Property Code() As String
        Get
            Return Me.sCode
        End Get
        Set(ByVal Value As String)
            Me.sCode = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me.sDescription
        End Get
        Set(ByVal Value As String)
            Me.sDescription = Value
        End Set
    End Property

#End Region

End Class
