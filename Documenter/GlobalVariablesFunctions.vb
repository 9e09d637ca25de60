' Holds shared keyword strings for scanning source files, plus helpers that split Windows paths on
' backslashes. GetRealPathFromReferencePath resolves a relative file name against a base folder
' and takes the last segment from GetFileWithoutPath. GetFrameworkPath builds on
' GetPathWithoutFile. The fields are public, not constant and declared without a type, so they
' hold Object values that any module can reassign.
Option Explicit On 

Module GlobalVariablesFunctions

#Region " Code files variables "
    Public gcRESOURCE_EXTENSION = "RESX" 'Resouce file extension
    Public gcCOMMENT_DELIMITER = "'"
    Public gcSTRING_DELIMITER = """"c
    Public gcSUB = "Sub "
    Public gcFUNCTION = "Function "
    Public gcPROPERTY = "Property "
    Public gcHTML_SPACE = "&nbsp;"
    Public gcNA = "N/A"
    ''' <summary>
    ''' Remark delimiters
    ''' </summary>
    Public gcTITLE = "TITLE:"
    Public gcMODULE_ID = "MODULE ID:"
    Public gcTABLES_USED = "TABLES / FIELDS USED:"
    Public gcTABLES_AFFECTED = "TABLES / FIELDS AFFECTED:"
    Public gcQUERIES_USED = "QUERIES / FIELDS USED:"
    Public gcVARIABLES = "VARIABLES:"
    ''' <summary>
    ''' keywords start
    ''' </summary>
    Public gcCLASS = "Class"
    Public gcMODULE = "Module"
    Public gcXML = "<?xml"
    Public gcHTML = "<html"
    Public gcFORM = "Inherits System.Windows.Forms.Form" ' In Delphi it's "TForm"
    Public gcSUB_LENGTH = 3 'Sub
    Public gcFUNCTION_LENGTH = 8 'Function
    Public gcPROPERTY_LENGTH = 8 'Property
    Public gcBRACKET_CODE = "("
#End Region

#Region " Advanced Functions "

    ''' <summary>
    ''' Compares each element with sChar using String equality and stops at the first match; an
    ''' empty array gives False.
    ''' </summary>
    Public Function ExistCharacterInArray(ByVal sChar As String, ByVal sArray() As String) As Boolean
        Dim bResult As Boolean = False
        Dim iIndex As Integer

        For iIndex = 0 To sArray.Length - 1
            If sArray(iIndex) = sChar Then
                bResult = True
                Exit For
            End If
        Next

        Return bResult

    End Function

    ''' <summary>
    ''' Returns directory of the file except filename
    ''' </summary>
    Public Function GetPathWithoutFile(ByVal sFile As String) As String
        ' Keeps every backslash-separated segment but the last, each followed by a backslash:
        ' "C:\src\Form1.vb" gives "C:\src\". With no backslash the loop never runs and the result
        ' stays Nothing.
        Dim sPath As String
        Dim iIndex As Integer
        Dim scFiles As String()

        scFiles = sFile.Split("\"c)

        For iIndex = 0 To scFiles.Length - 2
            sPath &= scFiles(iIndex) & "\"
        Next

        Return sPath
    End Function

    ''' <summary>
    ''' Get proper sPath organized
    ''' </summary>
    Public Function GetRealPathFromReferencePath(ByVal sPath As String, ByVal sFile As String) As String
        ' A file name with no colon, or a colon at index 0, counts as relative. Its folder
        ' segments are applied to sPath in turn: "." is skipped, ".." drops the last folder and
        ' any other segment is appended. Example: "C:\proj\src\" and "..\lib\x.vb" go
        ' "C:\proj\src", then "C:\proj", then "C:\proj\lib", and return "C:\proj\lib\x.vb". A name
        ' with a drive colon comes back unchanged.
        Dim iIndex As Integer
        Dim sResult As String
        Dim scFiles As String()

        If sPath.LastIndexOf("\") + 1 = sPath.Length Then 'Delete "\" if directory as input
            sPath = sPath.Substring(0, sPath.LastIndexOf("\"))
        End If

        sResult = sPath
        If sFile.IndexOf(":") <= 0 Then

            scFiles = sFile.Split("\"c)

            For iIndex = 0 To scFiles.Length - 2
                If scFiles(iIndex) = "." Then
                ElseIf scFiles(iIndex) = ".." Then
                    sResult = sResult.Substring(0, sResult.LastIndexOf("\")) 'swround to convert relative to absolute
                Else
                    sResult &= "\" & scFiles(iIndex)
                End If
            Next

            Return sResult & "\" & GetFileWithoutPath(sFile)
        Else
            Return sFile
        End If
    End Function

    Public Structure FileNameParts
        Public sName As String
        Public sExtension As String
    End Structure

    Public Function GetNameAndExtension(ByVal sFileName As String) As FileNameParts
        ' Only the last path segment is used, and it must contain exactly one dot: "C:\x\Form1.vb"
        ' gives Form1 and vb, while "a.b.vb" or a name with no dot throws.
        Dim oFileNameParts As FileNameParts
        Dim scDataFields As String()

        scDataFields = sFileName.Split("\"c)
        sFileName = scDataFields(scDataFields.Length - 1)

        scDataFields = sFileName.Split("."c)
        If scDataFields.Length = 2 Then
            oFileNameParts.sName = scDataFields(0).ToString
            oFileNameParts.sExtension = scDataFields(1).ToString
        Else
            Throw New Exception("Is not a valid file [" & sFileName & "]")
        End If

        Return oFileNameParts
    End Function

    Public Function GetFileWithoutPath(ByVal sFile As String) As String
        Dim scFiles As String()

        ' Returns the text after the last backslash, or the whole string when there is none.
        scFiles = sFile.Split("\"c)
        Return scFiles(scFiles.Length - 1)
    End Function

    ''' <summary>
    ''' The BIN folder with the DLL's of the current session
    ''' </summary>
    Public Function GetFrameworkPath() As String
        ' Int32 is defined in the runtime's core library, so this assembly's Location lies in the
        ' framework folder. The folder is returned with a trailing backslash and also written to
        ' the console.
        Dim oAssembly As Reflection.Assembly
        Dim sPath As String

        oAssembly = Reflection.Assembly.GetAssembly(GetType(Int32))
        sPath = GetPathWithoutFile(oAssembly.Location)

        Console.WriteLine("Location=" & sPath)

        Return sPath
    End Function

#End Region

End Module
