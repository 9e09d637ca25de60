''' <summary>
''' A view read from its script text: name, owner, parameters, DDL as HTML, and one ViewField
''' per select-list entry.
''' </summary>
Public Class View

#Region " Local Variables "
    Private sName As String
    Private sParameters As String 'Parameters used to create the view
    Private sOwner As String
    Private sDDL As String
    Private sDescription As String
    ''' <summary>
    ''' Keyed by each field's AliasName.
    ''' </summary>
    Private ocFieldsView As New Collection 'Collection of ViewField, containing information of all fields for this view
#End Region

#Region " Properties "
    Public Property Name() As String
        Set(ByVal Value As String)
            sName = Value
        End Set
        Get
            Return sName
        End Get
    End Property

    Public Property Parameters() As String
        Set(ByVal Value As String)
            sParameters = Value
        End Set
        Get
            Return sParameters
        End Get
    End Property

    Public Property Owner() As String
        Set(ByVal Value As String)
            sOwner = Value
        End Set
        Get
            Return sOwner
        End Get
    End Property

    Public Property DDL() As String
        Set(ByVal Value As String)
            sDDL = Value
        End Set
        Get
            Return sDDL
        End Get
    End Property

    Public Property Description() As String
        Set(ByVal Value As String)
            sDescription = Value
        End Set
        Get
            Return sDescription
        End Get
    End Property

    Public Property FieldsView() As Collection
        Set(ByVal Value As Collection)
            ocFieldsView = Value
        End Set
        Get
            Return ocFieldsView
        End Get
    End Property
#End Region

#Region " Public Functions "
    ''' <summary>
    ''' sProcessString is ByRef, so the caller ends up with the cleaned text. It must contain
    ''' gcAS, or the Substring call throws.
    ''' </summary>
    Public Sub FillFromString(ByRef sProcessString As String)
        Dim oViewField As ViewField 'Temporary object for field for this view
        Dim nIndexOfAS As Integer 'Index of the first ocurrence of the word AS in the view creation code
        Dim sFieldsString As String

        ' DDL is built from the text before it is cleaned.
        sDDL = gcVIEW_START_CREATE + " " + sProcessString 'It is necesary to explicity add this word to work with the script
        sDDL = ProcessSQLToHTML(sDDL)
        sProcessString = CleanSQLCommentsAndDuplicateBlank(sProcessString)

        ' Searched in uppercase, so "as" matches too. The first match ends the header text.
        nIndexOfAS = sProcessString.ToUpper.IndexOf(gcAS)
        sParameters = sProcessString.Substring(0, nIndexOfAS).Trim
        sParameters = GetSQLStringBeforeSeparator(sParameters, " ", True)
        sName = FindOwnerTable(sParameters).sTable
        sOwner = FindOwnerTable(sParameters).sOwner
        sFieldsString = sProcessString.Substring(nIndexOfAS + gcAS.length)
        GetFieldsFromString(sFieldsString)
        ' Each pass takes one field off the front of sFieldsString until none is left. The
        ' body always runs at least once.
        Do
            oViewField = New ViewField
            sFieldsString = sFieldsString.Trim
            oViewField.FillFieldFromString(sFieldsString)
            ' Collection keys must be unique, so two fields with the same alias make Add
            ' throw.
            ocFieldsView.Add(oViewField, oViewField.AliasName)
            oViewField = Nothing
        Loop While sFieldsString <> ""
    End Sub

#End Region

#Region " Private Functions "
    ''' <summary>
    ''' Cuts the text down to the select list between SELECT or DISTINCT and FROM. Words inside
    ''' quotes, brackets or parentheses, such as a subquery, are not tested. If no FROM is found,
    ''' the result is "".
    ''' </summary>
    Private Sub GetFieldsFromString(ByRef sFieldsProcessed As String)
        Dim sPreviousCharacter As String
        Dim bInsideDelimiter As Boolean = False
        Dim nIndex As Integer, nIndexOf As Integer
        Dim sActualCharacter As String
        Dim sExpressionToProcess As String = ""
        Dim sActualExpression As String = ""
        Dim nCountParenthesis As Integer

        nIndex = 0
        Do
            sActualCharacter = sFieldsProcessed.Substring(nIndex, 1)

            ' A second space in a row is skipped, and sPreviousCharacter stays a space.
            If Not (sPreviousCharacter = Chr(32) And sActualCharacter = Chr(32)) Then
                sActualExpression += sActualCharacter
                Select Case sActualCharacter
                    ' Quotes and [ toggle, so the matching closing quote ends the span, while
                    ' ] always ends it.
                    Case Chr(39), Chr(34), Chr(91) : bInsideDelimiter = Not bInsideDelimiter 'Look for ', " and [ char
                    Case Chr(93) : bInsideDelimiter = False 'Look for ] char
                    Case Chr(40) : nCountParenthesis += 1 'look for ( char
                    Case Chr(41) : nCountParenthesis -= 1 'delete for ) char
                    ' Words are only tested at a space, so the final word of the text is never
                    ' checked for FROM.
                    Case Chr(32) 'Look for white spaces
                        If Not bInsideDelimiter And nCountParenthesis = 0 Then
                            Select Case sActualExpression.ToUpper.Trim
                                Case gcSELECT.trim, gcDISTINCT.trim : sActualExpression = ""
                                Case gcFROM.trim : sFieldsProcessed = sExpressionToProcess : Exit Sub
                                Case Else
                                    ' Catches FROM joined to the end of a word after a character
                                    ' that can't end a name. For example, "col)FROM" keeps
                                    ' "col)", while a column such as ValidFrom stays whole.
                                    nIndexOf = System.Text.RegularExpressions.Regex.Match(sActualExpression, "(?<=[^\w@#$])FROM\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Index
                                    If nIndexOf > 0 Then
                                        sFieldsProcessed = sExpressionToProcess & sActualExpression.Substring(0, nIndexOf)
                                        Exit Sub
                                    End If
                            End Select

                            ' Each kept word keeps its trailing space.
                            sExpressionToProcess += sActualExpression
                            sActualExpression = ""
                        End If
                End Select
                sPreviousCharacter = sActualCharacter
            End If
            nIndex += 1
        Loop Until nIndex = sFieldsProcessed.Length

        sFieldsProcessed = ""
    End Sub
#End Region

End Class

''' <summary>
''' One select-list entry: its alias plus either field name and parent table, or an expression.
''' </summary>
Public Class ViewField

#Region " Local Variables "
    Private sFieldName As String
    Private sAliasName As String
    Private sParentTable As String 'Table that own the field in the view
    Private sExpresion As String
#End Region

#Region " Properties "
    Public Property Expresion() As String
        Set(ByVal Value As String)
            sExpresion = Value
        End Set
        Get
            Return sExpresion
        End Get
    End Property

    Public Property FieldName() As String
        Set(ByVal Value As String)
            sFieldName = Value
        End Set
        Get
            Return sFieldName
        End Get
    End Property

    Public Property AliasName() As String
        Set(ByVal Value As String)
            sAliasName = Value
        End Set
        Get
            Return sAliasName
        End Get
    End Property

    Public Property ParentTable() As String
        Set(ByVal Value As String)
            sParentTable = Value
        End Set
        Get
            Return sParentTable
        End Get
    End Property
#End Region

#Region " Public Functions "
    ''' <summary>
    ''' Takes one field off the front of sFieldsProcessed and leaves the text after its
    ''' top-level comma, or "" for the last field. Commas, dots and spaces inside parentheses,
    ''' quotes or brackets do not count.
    ''' </summary>
    Public Sub FillFieldFromString(ByRef sFieldsProcessed As String)
        Dim sPreviousCharacter As String
        Dim nIndex As Integer = 0
        Dim bInsideDelimiter As Boolean = False
        Dim sActualCharacter As String
        Dim sWord As String = ""
        Dim sExpressionToProcess As String = ""
        Dim sWordBeforeAs As String = ""
        Dim nCountPoint As Integer
        Dim nCountParenthesis As Integer

        sExpresion = ""
        'Search for the expression of the field ---------------
        Do
            sActualCharacter = sFieldsProcessed.Substring(nIndex, 1)

            If Not (sPreviousCharacter = Chr(32) And sActualCharacter = Chr(32)) Then
                sWord += sActualCharacter
                Select Case sActualCharacter
                    Case Chr(39), Chr(34), Chr(91) : bInsideDelimiter = Not bInsideDelimiter 'Look for ', " and [ char
                    Case Chr(93) : bInsideDelimiter = False 'Look for ] char
                    Case Chr(40) : nCountParenthesis += 1 'look for ( char
                    Case Chr(41) : nCountParenthesis -= 1 'delete for ) char
                    Case Chr(46) 'Look for . char
                        ' The count of top-level dots selects the case in GetDboTableField: 2
                        ' for owner.table.field, 1 for table.field, and any other count for a
                        ' value.
                        If nCountParenthesis = 0 And Not bInsideDelimiter Then nCountPoint += 1
                    Case Chr(44) 'Look for , char
                        If nCountParenthesis = 0 And Not bInsideDelimiter Then
                            ' A comma after a space stands alone as the word, so the word
                            ' before it is taken instead, and its trailing space is what later
                            ' gets cut.
                            If sPreviousCharacter = Chr(32) Then
                                sWord = sWordBeforeAs
                                sWordBeforeAs = ""
                            End If

                            'Set the view base query pending to process in a new method
                            sFieldsProcessed = sFieldsProcessed.Substring(nIndex + 1)
                            GetDboTableField(nCountPoint, sWord, sExpressionToProcess, sWordBeforeAs)
                            Exit Sub
                        End If
                    Case Chr(32) 'Look for white spaces
                        If nCountParenthesis = 0 And Not bInsideDelimiter Then
                            ' AS is dropped. Any other word shifts: the last word joins the
                            ' expression and this one becomes the last word. For "a + b AS x,"
                            ' the comma is reached with expression "a + ", last word "b " and
                            ' word "x,".
                            If sWord.ToUpper.Trim = gcAS.trim Then
                                sWord = ""
                            Else
                                sExpressionToProcess += sWordBeforeAs
                                sWordBeforeAs = sWord
                                sWord = ""
                            End If
                        End If
                End Select
                sPreviousCharacter = sActualCharacter
            End If
            nIndex += 1
        Loop Until nIndex = sFieldsProcessed.Length

        ' Gives the last field the trailing comma the others have, since GetDboTableField
        ' always cuts the final character of sword.
        sWord += ","
        If sPreviousCharacter = Chr(32) Then
            sWord = sWordBeforeAs
            sWordBeforeAs = ""
        End If
        GetDboTableField(nCountPoint, sWord, sExpressionToProcess, sWordBeforeAs)

        sFieldsProcessed = "" 'if there is no , (ie. only one field) the rest of the string is the only field.
    End Sub

    ''' <summary>
    ''' sword is the field's final word with its trailing comma, sActualExpresion holds the
    ''' earlier words, and sLastExpresion is the word before sword. For example, "t.col AS c,"
    ''' gives one dot, sword "c,", "" and "t.col ", so the alias is "c" and the expression is
    ''' "t.col ".
    ''' </summary>
    Private Sub GetDboTableField(ByVal nCountPoint As Integer, ByVal sword As String, ByVal sActualExpresion As String, ByVal sLastExpresion As String)
        Dim sTableNameFieldName() As String

        Select Case nCountPoint
            Case 2
                ' Both are empty when the field was one word with no alias. For example,
                ' "dbo.t.col," splits into dbo, t and "col,".
                If sLastExpresion.Trim = sActualExpresion.Trim Then
                    'owner.table.field,
                    sTableNameFieldName = sword.Split(New [Char]() {Chr(46)})
                    sAliasName = sTableNameFieldName(2).Trim
                    ' The split leaves the trailing comma on the last part.
                    If sAliasName.IndexOf(",") > -1 Then sAliasName = sAliasName.Substring(0, sAliasName.IndexOf(","))
                    sFieldName = sTableNameFieldName(2)
                    If sFieldName.IndexOf(",") > -1 Then sFieldName = sFieldName.Substring(0, sFieldName.IndexOf(","))
                    sParentTable = sTableNameFieldName(1)
                Else 'alias were found
                    ' In this branch FieldName and ParentTable are not set, only the alias and
                    ' the expression text.
                    sAliasName = sword.Substring(0, sword.Length - 1).Trim
                    sExpresion = sActualExpresion & sLastExpresion
                End If
            Case 1 'This code is almost identical to the case when there are 2 dots in the field
                If sLastExpresion.Trim = sActualExpresion.Trim Then
                    'table.field,
                    sTableNameFieldName = sword.Split(New [Char]() {Chr(46)})
                    sAliasName = sTableNameFieldName(1).Trim
                    If sAliasName.IndexOf(",") > -1 Then sAliasName = sAliasName.Substring(0, sAliasName.IndexOf(","))
                    sFieldName = sTableNameFieldName(1)
                    If sFieldName.IndexOf(",") > -1 Then sFieldName = sFieldName.Substring(0, sFieldName.IndexOf(","))
                    sParentTable = sTableNameFieldName(0)
                Else 'alias were found
                    sAliasName = sword.Substring(0, sword.Length - 1).Trim
                    sExpresion = sActualExpresion & sLastExpresion
                End If
            Case Else 'if the name of the field contains no dots, it means that the field is a value
                ' A lone value such as "5," gets "5" as both alias and expression.
                If sLastExpresion = "" Then
                    sAliasName = sword.Substring(0, sword.Length - 1).Trim
                    sExpresion = sAliasName
                Else 'alias were found
                    sAliasName = sword.Substring(0, sword.Length - 1).Trim
                    sExpresion = sActualExpresion & sLastExpresion
                End If
        End Select

        'if the field was a *, it must be replace with the name of the table as alias
        If sAliasName.Trim = "*" Then
            ' An unset sParentTable compares equal to "" in VB, so a bare * stays "*", while
            ' "t.*," becomes "t.*".
            sAliasName = IIf(sParentTable = "", sAliasName, sParentTable & "." & sAliasName)
        End If
    End Sub
#End Region

End Class
