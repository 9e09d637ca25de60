Option Explicit On 

'''<summary>
''' Represents a database trigger.
'''</summary>
Public Class Trigger

#Region " Memory Variables "
    Private sName As String 'name of the trigger
    Private sTable As String    'name of the table to which the trigger belongs.
    Private sOwner As String 'name of the owner of the trigger.
    Private sDescription As String  'Trigger description
    Private sDDL As String  'Trigger text
    Private sAction As String   'Insert/delete/update
#End Region

#Region " Constants "
    ''' <summary>
    ''' Matched in the upper-cased text, with the spaces included. The first occurrence
    ''' splits the trigger name from the table.
    ''' </summary>
    Private Const mcON As String = " ON " 'Constant used to extract the name of the table to which the trigger applies
#End Region

    '''<summary>
    ''' name of the trigger
    '''</summary>
    Public Property Name() As String
        Get
            Return sName
        End Get
        Set(ByVal Value As String)
            sName = Value
        End Set
    End Property

    '''<summary>
    ''' name of the owner of the trigger.
    '''</summary>
    Public Property Owner() As String
        Get
            Return sOwner
        End Get
        Set(ByVal Value As String)
            sOwner = Value
        End Set
    End Property

    '''<summary>
    '''name of the table to which the trigger belongs.
    '''</summary>
    Public Property Table() As String
        Get
            Return sTable
        End Get
        Set(ByVal Value As String)
            sTable = Value
        End Set
    End Property

    '''<summary>
    '''Text of the creation script of the trigger
    '''</summary>
    Public Property DDL() As String
        Get
            Return sDDL
        End Get
        Set(ByVal Value As String)
            sDDL = Value
        End Set
    End Property

    '''<summary>
    '''Represents the description of the trigger.
    '''Description is retrieved from the [Extended Properties]
    '''</summary>
    Public Property Description() As String
        Get
            Return sDescription
        End Get
        Set(ByVal Value As String)
            sDescription = Value
        End Set
    End Property

    '''<summary>
    '''Represents the action field of the trigger. It could be "inserted" (for insert)
    '''"updated" (for update) or "deleted" (for delete)
    '''</summary>
    Public Property Action() As String
        Get
            Return sAction
        End Get
        Set(ByVal Value As String)
            sAction = Value
        End Set
    End Property

#Region " Functions "
    ''' <summary>
    ''' Expects the text after the create trigger keyword. On return sProcessString holds the
    ''' cleaned text, with comments and duplicate blanks removed.
    ''' </summary>
    Public Sub FillFromString(ByRef sProcessString As String)

        ' Built before cleaning, so the HTML keeps the original comments.
        sDDL = gcTRIGGER_START_CREATE & " " & sProcessString
        sDDL = HTMLFunctions.ProcessSQLToHTML(sDDL)

        'Remove multiple spaces inside trigger definition
        sProcessString = CleanSQLCommentsAndDuplicateBlank(sProcessString)

        Dim lsTemp As String
        Dim liIndex, liIndex2 As Integer

        ' Throws if the text has no " ON ".
        lsTemp = sProcessString.Substring(0, sProcessString.ToUpper.IndexOf(mcON)).Trim
        Dim laLine() As String = lsTemp.Split("."c)

        ' Three parts read as database, owner and name, and two parts as owner and name. A
        ' single part sets only the name and leaves Owner as it was.
        Select Case laLine.Length
            Case 3
                sOwner = laLine(1).Trim.Replace("[", "").Replace("]", "")
                sName = laLine(2).Trim.Replace("[", "").Replace("]", "")
            Case 2
                sOwner = laLine(0).Trim.Replace("[", "").Replace("]", "")
                sName = laLine(1).Trim.Replace("[", "").Replace("]", "")
            Case 1
                sName = laLine(0).Trim.Replace("[", "").Replace("]", "")
        End Select

        sName = sName.Trim

        liIndex = sProcessString.ToUpper.IndexOf(mcON)
        ' The table runs up to the next blank and keeps any owner and brackets. "trg ON
        ' [dbo].[t] FOR INSERT" gives "[dbo].[t]". With no blank after it, Substring throws.
        sTable = sProcessString.Substring(liIndex + mcON.Length).Trim
        liIndex2 = sTable.IndexOf(" ")
        sTable = sTable.Substring(0, liIndex2).Trim
    End Sub
#End Region

End Class
