' Holds one record of four strings: a code plus archive name, function name and used/affected
' text. The constructor sets all four, and each can be read and written afterwards. ItemDictionary
' stores these records under Code alongside ListItem objects, so a code here must not clash with a
' ListItem code in the same dictionary.
Option Strict On
Option Explicit On
Imports System

Public Class ProjectData
    Private sCode As String
    Private sArchiveName As String
    Private sFunctionName As String
    Private sUsedAffected As String

#Region " New"
    '-= New
    '------------------------------------------------------------------------------
    '=- This subrutine is executed when a new instance of the class is created.
    '------------------------------------------------------------------------------
    Public Sub New(ByVal Code As String, ByVal ArchiveName As String, ByVal FunctionName As String, ByVal UsedAffected As String)
        Me.sCode = Code
        Me.sArchiveName = ArchiveName
        Me.sFunctionName = FunctionName
        Me.sUsedAffected = UsedAffected
    End Sub

#End Region

#Region " Property Procedures "

    ''' <summary>
    ''' Reassigning Code leaves any dictionary entry under its old key. Remove and re-add the object
    ''' to change its key.
    ''' </summary>
    Public Property Code() As String
        Get
            Return Me.sCode
        End Get
        Set(ByVal Value As String)
            Me.sCode = Value
        End Set
    End Property

    Public Property ArchiveName() As String
        Get
            Return Me.sArchiveName
        End Get
        Set(ByVal Value As String)
            Me.sArchiveName = Value
        End Set
    End Property

    Public Property FunctionName() As String
        Get
            Return Me.sFunctionName
        End Get
        Set(ByVal Value As String)
            Me.sFunctionName = Value
        End Set
    End Property

    Public Property UsedAffected() As String
        Get
            Return Me.sUsedAffected
        End Get
        Set(ByVal Value As String)
            Me.sUsedAffected = Value
        End Set
    End Property

#End Region

End Class
