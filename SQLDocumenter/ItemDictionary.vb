' Keyed collection that holds ListItem and ProjectData objects in one DictionaryBase table, each
' stored under its Code. Add, Remove and Contains all work on that code: an object overload just
' reads the object's Code and acts on that key. Items of either type therefore share one key
' space. The two typed properties cast the stored object back, so each code must be read through
' the property that matches the type it was added as.
Option Strict On
Option Explicit On
Imports System

Public Class ItemDictionary
    Inherits DictionaryBase

#Region " Add "

    '-= Add
    '------------------------------------------------------------------------------
    '=- Overloaded. All take a Code and add a new class
    '------------------------------------------------------------------------------
    Public Sub Add(ByVal oListItem As ListItem)
        ' Dictionary.Add throws if the code is already present or is Nothing, and this holds for
        ' all three Add overloads.
        Dictionary.Add(oListItem.Code, oListItem)
    End Sub

    Public Sub Add(ByVal oProjectData As ProjectData)
        Dictionary.Add(oProjectData.Code, oProjectData)
    End Sub

    Public Sub Add(ByVal Code As String, ByVal Description As String)
        Dictionary.Add(Code, New ListItem(Code, Description))
    End Sub

#End Region

#Region " Remove "

    '-= Remove
    '------------------------------------------------------------------------------
    '=- Overloaded. All take a Code and remove the element
    '------------------------------------------------------------------------------
    Public Sub Remove(ByVal code As String)
        ' Removing a code that is not present leaves the table unchanged and raises no error.
        Dictionary.Remove(code)
    End Sub

    Public Sub Remove(ByVal oListItem As ListItem)
        Dictionary.Remove(oListItem.Code)
    End Sub

    Public Sub Remove(ByVal oProjectData As ProjectData)
        Dictionary.Remove(oProjectData.Code)
    End Sub

#End Region

#Region " Contains "

    '-= Contains
    '------------------------------------------------------------------------------
    '=- Overloaded. All  a boolean value depends if the element exist or not.
    '------------------------------------------------------------------------------
    Public Function Contains(ByVal oListItem As ListItem) As Boolean
        Return Dictionary.Contains(oListItem.Code)
    End Function

    Public Function Contains(ByVal oProjectData As ProjectData) As Boolean
        Return Dictionary.Contains(oProjectData.Code)
    End Function

    Public Function Contains(ByVal code As String) As Boolean
        Return Dictionary.Contains(code)
    End Function

#End Region

#Region " Default Item Property "
    Default Public Property ItemList(ByVal code As String) As ListItem
        Get
            ' A missing code returns Nothing. If a ProjectData is stored under the code, this cast
            ' throws InvalidCastException under Option Strict.
            Return CType(Dictionary(code), ListItem)
        End Get
        Set(ByVal Value As ListItem)
            Dictionary(code) = Value
        End Set
    End Property

    Public Property ItemData(ByVal code As String) As ProjectData
        Get
            Return CType(Dictionary(code), ProjectData)
        End Get
        Set(ByVal Value As ProjectData)
            Dictionary(code) = Value
        End Set
    End Property
#End Region

End Class
