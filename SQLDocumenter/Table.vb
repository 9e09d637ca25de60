''' <summary>
''' Holds one table's name, owner, formatted DDL, columns and constraints, and fills them by parsing
''' SQL Server DDL text. FillTableFromCreateString reads a create-table body into Field objects
''' keyed by column name, while FillTableFromAlterString only extracts the table name so a caller
''' can match the text to an existing Table. Index text and the text after gcADD are first split
''' character by character into words joined by scWORD_SEPARATOR, keeping parenthesised groups and
''' quoted or bracketed names whole. CompleteIndex or CompleteTableConstraint then walks those
''' tokens and builds Constraint objects in a name-keyed collection. Default and check constraints
''' are also written onto columns, so the columns must be filled before constraints are parsed.
''' </summary>
Public Class Table
    Implements IDisposable

#Region " Implements IDisposable"
    'Methods and Properties
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose only drops the two collection references. Afterwards FieldsColumn and
        ' Constraints return Nothing and any fill method that adds a field or constraint would
        ' fail, so call it only once the table is no longer parsed or read.
        ocFields = Nothing 'delete the memory from all the fields of the collection
        ocConstraints = Nothing  'delete the memory from all the index of the collection
    End Sub
#End Region

#Region " Memory Variables "
    ''' <summary>
    ''' Bare table name as FindOwnerTable separates it from the owner; FillTableFromAlterString
    ''' returns it so callers can match ALTER text to this object.
    ''' </summary>
    Private sName As String
    ''' <summary>
    ''' Holds formatted text, not the raw statement: FillTableFromCreateString prefixes
    ''' gcTABLE_START_CREATE and passes the result through HTMLFunctions.ProcessSQLToHTML.
    ''' </summary>
    Private sDDL As String
    Private sOwner As String

    ''' <summary>
    ''' Columns keyed by Field.FieldName. CompleteTableConstraint looks columns up by this key to
    ''' attach defaults and checks, so a constraint naming a column not held here makes the lookup
    ''' throw, and a repeated column name makes Add throw. VB Collection keys compare without regard
    ''' to case.
    ''' </summary>
    Private ocFields As New Collection 'collection of FieldObjects
    ''' <summary>
    ''' Set True by CompleteIndex and whenever CompleteTableConstraint stores a constraint.
    ''' CompleteTableConstraint first resets it to False, so after that method it tells only whether
    ''' its last call produced a constraint.
    ''' </summary>
    Private bConstraintDefined As Boolean   'Define if Index found for the table has been defined or not.

    ''' <summary>
    ''' Constraint objects keyed by Constraint.Name. Unnamed ones get "NoName" plus the collection
    ''' count at that moment, and adding a constraint whose name is already present throws.
    ''' </summary>
    Private ocConstraints As New Collection

#End Region

#Region " Properties "

    Public Property Name() As String
        Get
            Return sName
        End Get
        Set(ByVal Value As String)
            sName = Value
        End Set
    End Property

    Public Property ConstraintDefined() As Boolean
        Get
            Return bConstraintDefined
        End Get
        Set(ByVal Value As Boolean)
            bConstraintDefined = Value
        End Set
    End Property

    Public Property Constraints() As Collection
        Get
            Return ocConstraints
        End Get
        Set(ByVal Value As Collection)
            ocConstraints = Value
        End Set
    End Property

    Public Property DDL() As String
        Get
            Return sDDL
        End Get
        Set(ByVal Value As String)
            sDDL = Value
        End Set
    End Property

    Public Property Owner() As String
        Get
            Return sOwner
        End Get
        Set(ByVal Value As String)
            sOwner = Value
        End Set
    End Property

    Public Property FieldsColumn() As Collection
        Get
            Return ocFields
        End Get
        Set(ByVal Value As Collection)
            ocFields = Value
        End Set
    End Property

#End Region

#Region " Methods "
    ''' <summary>
    ''' sTable must hold the possibly owner-qualified table name followed by one parenthesised
    ''' column list ending in its closing parenthesis. The DDL copy is built from the raw text
    ''' before comments and blanks are cleaned.
    ''' </summary>
    Public Sub FillTableFromCreateString(ByVal sTable As String)

        ' Setup To HTML
        sDDL = gcTABLE_START_CREATE & " " & sTable
        sDDL = HTMLFunctions.ProcessSQLToHTML(sDDL)
        ' End of HTML Added Code.

        Dim lsLine() As String

        ' Everything before the first "(" is the qualified name, e.g. "dbo.Orders (id int)" gives
        ' "dbo.Orders " for FindOwnerTable.
        lsLine = sTable.Split("("c)

        Me.sName = FindOwnerTable(lsLine(0)).sTable
        Me.sOwner = FindOwnerTable(lsLine(0)).sOwner

        ' Cleaning happens only after the name is read, and the first "(" is then searched again
        ' in the cleaned text.
        sTable = CleanSQLCommentsAndDuplicateBlank(sTable)
        Dim liIndex As Integer = sTable.IndexOf("(")

        ' Takes the text after the first "(" and drops the final character as the closing
        ' parenthesis: for "t (a int)" the index is 2 and the length 9, so Substring(3, 5) yields
        ' "a int".
        Dim lsStringProcessed As String = sTable.Substring(liIndex + 1, sTable.Length - liIndex - 2).Trim
        ' The loop ends only when lsStringProcessed is empty, so each FillFieldFromString call
        ' must remove the column it parsed from the string; an empty column list skips the loop
        ' entirely.
        Do Until lsStringProcessed = ""
            Dim loField As New Field
            loField.FillFieldFromString(lsStringProcessed)
            ocFields.Add(loField, loField.FieldName)
            loField = Nothing
        Loop

    End Sub

    ''' <summary>
    ''' Only the name is parsed: the first blank-separated word of the trimmed statement is split
    ''' into owner and table, and the table name is returned so the caller can find the matching
    ''' Table.
    ''' </summary>
    Public Function FillTableFromAlterString(ByVal sTable As String) As String
        Dim lsTable As String

        lsTable = sTable.Trim
        Dim lsLine As String = GetSQLStringBeforeSeparator(lsTable, " ", False)

        Me.sName = FindOwnerTable(lsLine).sTable
        Me.sOwner = FindOwnerTable(lsLine).sOwner

        Return sName
    End Function

    'Function gets index definition from create statement
    'and fill the Index structure.
    'It returns the table where the index is applied.
    'So it coulf be easily found in the TableColumn and completed.
    Public Function FillIndexFromString(ByRef sStringProcessed As String) As String

        ' True while inside a quoted or bracketed name, so blanks and parentheses there do not
        ' split tokens; quotes and "[" toggle it and "]" clears it.
        Dim lbStringBrackets As Boolean
        ' Parenthesis depth; only characters at depth 0 outside quotes split tokens, so a column
        ' list such as "(a, b)" stays one token. Every "(" and ")" is counted, including those
        ' inside quotes.
        Dim liParanthesis As Integer
        Dim lsLastChar As String
        Dim lsChar As String
        Dim lsString As String
        Dim lsWordToFind As String
        Dim lsLineProcessing As String

        'Remove multiple spaces inside index definition
        sStringProcessed = CleanSQLCommentsAndDuplicateBlank(sStringProcessed)

        Dim liIndex As Integer

        Dim lsLine As String

        ' Walks the cleaned text one character at a time, building lsString and flushing it into
        ' lsLineProcessing at each top-level blank or top-level "(". The body runs before the
        ' length test, so an empty input makes Substring throw.
        Do
            lsChar = sStringProcessed.Substring(liIndex, 1)
            'Check for blank, if existing one previously than bypass it.
            If Not (lsLastChar = " " And lsChar = " ") Then
                lsString &= lsChar

                Select Case lsChar
                    Case "'", """", "["
                        lbStringBrackets = Not lbStringBrackets
                    Case "]"
                        lbStringBrackets = False
                    Case "("
                        If liParanthesis = 0 And Not lbStringBrackets Then
                            If lsLineProcessing = "" Then
                                lsLineProcessing = lsString.Trim
                            Else
                                ' At a top-level "(" the text before it becomes its own token and
                                ' lsString restarts with the "(". For "IX_a ON dbo.t(c1)" the
                                ' tokens are IX_a, ON, dbo.t and (c1), the group keeping its
                                ' parentheses for CompleteIndex to strip.
                                lsLineProcessing = lsLineProcessing & scWORD_SEPARATOR & lsString.Substring(0, lsString.Length - 1)
                            End If
                            lsString = lsChar
                        End If
                        liParanthesis += 1
                    Case ")"
                        liParanthesis -= 1
                    Case " "
                        If liParanthesis = 0 And Not lbStringBrackets Then
                            If lsLineProcessing = "" Then
                                lsLineProcessing = lsString.Trim
                            Else
                                lsLineProcessing = lsLineProcessing & scWORD_SEPARATOR & lsString.Trim
                            End If
                            lsString = ""
                        End If
                End Select

                ' Updated only for characters kept, so a run of blanks collapses to a single
                ' blank.
                lsLastChar = lsChar
            End If

            liIndex += 1
        Loop Until liIndex = sStringProcessed.Length

        'Add last objects to list (to take into account the last keyword)
        sStringProcessed = lsLineProcessing & scWORD_SEPARATOR & lsString.Trim

        ' The third flushed token is taken as the indexed table, dbo.t in the example above. The
        ' split uses "|", which has to be the character scWORD_SEPARATOR joins with, and fewer
        ' than three flushed tokens make the index throw. The caller gets the full token string
        ' back through the ByRef argument for CompleteIndex.
        lsWordToFind = lsLineProcessing.Split("|"c)(2)

        'Get Owner and table from the expression
        lsLine = FindOwnerTable(lsWordToFind).sTable

        Return lsLine

    End Function

    'Controls if the constraint on a table is part of composite statement
    'if not than process it.
    Public Sub CompleteIndex(ByVal sIndex As String, ByVal sType As String)
        Dim laIndex() As String

        ' sIndex is the token string FillIndexFromString hands back; tokens are read by their
        ' position relative to keyword tokens.
        laIndex = sIndex.Split("|"c)

        Dim loIndex As New Constraint
        ' An index statement always marks the table as having a key, while for ALTER text
        ' CompleteTableConstraint decides.
        bConstraintDefined = True
        loIndex.KeyDefined = True


        'Change tp take into account new statutes in Create Index:
        ' (
        '[CREATE] [ UNIQUE ] [ CLUSTERED | NONCLUSTERED ] INDEX index_name
        'ON { table | view } ( column [ ASC | DESC ] [ ,...n ] )
        '[ WITH <index_option> [ ,...n] ]
        '[ ON filegroup ]
        ') Than to support both those columns are renamed to
        'keyword, operation (after 'keyword' column there could be 1 or
        'more column summary 

        Dim lbDone As Boolean
        Dim liValue As Integer
        Dim laValues() As String

        lbDone = False
        liValue = 0
        Do
            Select Case laIndex(liValue)
                Case gcINDEX
                Case gcON
                    ' The first gcON toggles lbDone on and reads the name before it and the table
                    ' and column group after it; the second toggles it off and reads the
                    ' filegroup. E.g. IX_a|ON|dbo.t|(a,b)|ON|FG1 gives name IX_a, the table from
                    ' FindOwnerTable("dbo.t"), fields "a" and "b", and filegroup FG1.
                    lbDone = Not lbDone
                    If lbDone Then
                        loIndex.Name = laIndex(liValue - 1)
                        loIndex.KeyObject.IndexName = laIndex(liValue - 1)
                        loIndex.KeyObject.TableName = FindOwnerTable(laIndex(liValue + 1)).sTable
                        ' Strips the first and last characters of the group token, which must be
                        ' parenthesised, and splits on commas; pieces are added as they stand, so
                        ' "(a, b)" yields "a" and " b".
                        Dim lsIndex As String = laIndex(liValue + 2).Substring(1, laIndex(liValue + 2).Length - 2).Trim
                        laValues = lsIndex.Split(","c)
                        For liIndex As Integer = 0 To laValues.Length - 1
                            loIndex.KeyObject.Fields.Add(laValues(liIndex))
                        Next liIndex
                    Else
                        loIndex.KeyObject.FileGroup = laIndex(liValue + 1)
                    End If
                Case gcPAD_INDEX
                    loIndex.KeyObject.PadIndex = True
                Case gcFILLFACTOR
                    ' The value sits two tokens on, past the "=" token: FILLFACTOR|=|80 gives 80,
                    ' and a non-numeric token makes CType throw.
                    loIndex.KeyObject.FillFactor = CType(laIndex(liValue + 2), Integer)
                Case gcIGNORE_DUP_KEY
                    loIndex.KeyObject.IgnoreDuplicateKey = True
                Case Else
            End Select

            liValue += 1
        Loop Until liValue = laIndex.Length

        ' Sets type, uniqueness and clustering from the statement kind. Kinds not listed, and
        ' properties a branch does not set, such as Clustered for the plain and unique kinds, keep
        ' Constraint's own defaults.
        Select Case sType

            Case gcCREATE_INDEX
                loIndex.KeyObject.IndexType = gcINDEX
            Case gcCREATE_UNIQUE_INDEX
                loIndex.KeyObject.Unique = True
                loIndex.KeyObject.IndexType = gcUNIQUE
            Case gcCREATE_NONCLUSTERED_INDEX
                loIndex.KeyObject.Clustered = False
                loIndex.KeyObject.IndexType = gcINDEX
            Case gcCREATE_CLUSTERED_INDEX
                loIndex.KeyObject.Clustered = True
                loIndex.KeyObject.IndexType = gcINDEX
            Case gcCREATE_UNIQUE_CLUSTERED_INDEX
                loIndex.KeyObject.IndexType = gcUNIQUE
                loIndex.KeyObject.Unique = True
                loIndex.KeyObject.Clustered = True
            Case gcCREATE_UNIQUE_NONCLUSTERED_INDEX
                loIndex.KeyObject.IndexType = gcUNIQUE
                loIndex.KeyObject.Unique = True
                loIndex.KeyObject.Clustered = False
        End Select
        ' Keyed by index name, so an index whose name is already in ocConstraints makes Add throw.
        Me.ocConstraints.Add(loIndex, loIndex.Name)
        loIndex = Nothing
    End Sub

    'Controls if the constraint on a table is part of composite statement
    'if not than process it.
    Public Sub FillConstraint(ByVal sTable As String)
        Dim liIndex As Integer

        'changed since gcADD when lauched in construtor had then value ADD so it was not working
        If sTable.IndexOf(gcADD) = -1 Then
            Return
        End If


        ' Parsing starts right after the first occurrence of gcADD, found by a case-sensitive
        ' search; text without it was already ignored above.
        liIndex = sTable.IndexOf(gcADD) + gcADD.Length

        Dim lsString As String
        lsString = sTable.Substring(liIndex).Trim
        'Remove multiple spaces inside table definition
        lsString = CleanSQLCommentsAndDuplicateBlank(lsString)

        ' Each FillConstraintFromString call consumes one comma-separated definition through its
        ' ByRef argument, or empties the string at the end or on gcDROP, so the loop ends; text
        ' "a, b" takes two passes.
        Do While lsString <> ""
            FillConstraintFromString(lsString)
        Loop

    End Sub

    'Function gets constraint definition from alter table statement
    'and fill the constraint object of the table and complete the
    'the column constraint.
    Public Sub FillConstraintFromString(ByRef sStringProcessed As String)

        ' Same quote, bracket and depth tracking as FillIndexFromString, except that "[" sets the
        ' flag rather than toggling it, and "(" never splits a token: a group is flushed only at
        ' the next top-level blank.
        Dim lbStringBrackets As Boolean
        Dim liParanthesis As Integer
        Dim lsChar As String
        Dim liIndex As Integer
        Dim lsLastChar As String
        Dim lsLine As String
        Dim lsLineProcessing As String

        ' Finished tokens go into lsLine joined by scWORD_SEPARATOR, while lsLineProcessing holds
        ' the current word.
        Do
            lsChar = sStringProcessed.Substring(liIndex, 1)
            'Check for blank, if existing one previously than bypass it.
            If Not (lsLastChar = " " And lsChar = " ") Then

                lsLineProcessing &= lsChar

                Select Case lsChar
                    Case "'", """"
                        lbStringBrackets = Not lbStringBrackets
                    Case "["
                        lbStringBrackets = True
                    Case "]"
                        lbStringBrackets = False
                    Case "("
                        liParanthesis += 1
                    Case ")"
                        liParanthesis -= 1
                    Case ","
                        If liParanthesis = 0 And Not lbStringBrackets Then
                            ' A top-level comma ends this definition: the caller's string is cut
                            ' to the text after the comma, and the word before the comma is added
                            ' as the last token before the tokens are processed.
                            sStringProcessed = sStringProcessed.Substring(liIndex + 1)
                            lsLine = lsLine & scWORD_SEPARATOR & lsLineProcessing.Trim.Substring(0, lsLineProcessing.IndexOf(","))
                            CompleteTableConstraint(lsLine)
                            Return
                        End If
                    Case " "
                        If liParanthesis = 0 And Not lbStringBrackets Then
                            ' A top-level gcDROP word empties the caller's string, so the rest of
                            ' the text, including any later definitions, is not parsed.
                            If lsLineProcessing.Trim = gcDROP Then
                                ' we need to delete the value and return because it drops a contraint.
                                sStringProcessed = ""
                                Return
                            Else

                                If lsLine = "" Then
                                    lsLine = lsLineProcessing.Trim
                                Else
                                    lsLine = lsLine & scWORD_SEPARATOR & lsLineProcessing.Trim
                                End If
                            End If
                            lsLineProcessing = ""
                        End If
                    Case Else
                End Select

                lsLastChar = lsChar
            End If
            liIndex += 1
        Loop Until liIndex = sStringProcessed.Length
        ' Reaching the end means the whole remainder was one definition; clearing the ByRef
        ' argument ends FillConstraint's loop.
        sStringProcessed = ""
        'Add last objects to list (to take into account the last keyword)
        lsLine = lsLine & scWORD_SEPARATOR & lsLineProcessing.Trim

        CompleteTableConstraint(lsLine)

    End Sub

    'Complete tableColumn object with Constraint definition
    Private Sub CompleteTableConstraint(ByVal sConstraints As String)

        Dim laConstraints() As String
        ' Walks tokens left to right; keyword tokens pick the kind of constraint and other tokens
        ' are read according to the kind last picked. E.g.
        ' CONSTRAINT|PK_t|PRIMARY|KEY|CLUSTERED|(id)|ON|[PRIMARY] yields a key named PK_t,
        ' clustered, with field "id" and filegroup "[PRIMARY]".
        laConstraints = sConstraints.Split("|"c)

        Dim lbIsIndex, lbIsFK, lbIsCheck, lbIsDefault As Boolean
        Dim loConstraint As Constraint
        Dim liIndex As Integer
        Dim lbNameFound As Boolean
        Dim liIntIndex As Integer
        Dim laValue() As String
        Dim lsString As String

        ' Reset so the flag tells whether this call produced a constraint.
        bConstraintDefined = False

        liIndex = 0
        lbIsIndex = False
        lbIsFK = False
        lbIsCheck = False
        lbIsDefault = False
        Do
            Select Case laConstraints(liIndex)
                Case gcCONSTRAINT
                    lbIsIndex = False
                    lbIsFK = False
                    lbIsCheck = False
                    lbIsDefault = False
                    ' Only an explicit gcCONSTRAINT name sets this; the keyword branches create an
                    ' unnamed Constraint only while it is False.
                    lbNameFound = True

                    loConstraint = New Constraint
                    loConstraint.Check = False
                    loConstraint.ForeignKey = False
                    loConstraint.KeyDefined = False

                    loConstraint.Name = laConstraints(liIndex + 1).Trim.Replace("[", "").Replace("]", "")

                Case gcFOREIGN

                    lbIsIndex = False
                    lbIsFK = True
                    lbIsCheck = False
                    lbIsDefault = False
                    If Not lbNameFound Then
                        loConstraint = New Constraint
                        ' Unnamed constraints are named from the current count, e.g. "NoName3"
                        ' when three constraints are already stored; ForeignKeyName is left unset
                        ' in this case.
                        loConstraint.Name = "NoName" & ocConstraints.Count.ToString
                    Else
                        loConstraint.ForeignKeyObject.ForeignKeyName = loConstraint.Name
                    End If
                    loConstraint.ForeignKey = True

                Case gcCHECK

                    lbIsIndex = False
                    lbIsFK = False
                    lbIsCheck = True
                    lbIsDefault = False

                    If Not lbNameFound Then
                        loConstraint = New Constraint
                        loConstraint.Name = "NoName" & ocConstraints.Count.ToString
                    Else
                        loConstraint.CheckObject.Name = loConstraint.Name
                    End If

                    ' When gcNOT follows the keyword, the value is read four tokens on, skipping
                    ' the three tokens of that clause.
                    loConstraint.Check = True
                    'Check if statement is of the form: Not null or has parenthesis which represent a check value:
                    If laConstraints(liIndex + 1) <> gcNOT Then
                        'we have a check value: 
                        loConstraint.CheckObject.Value = laConstraints(liIndex + 1)
                    Else
                        'statement was of  the form: not null
                        loConstraint.CheckObject.Value = laConstraints(liIndex + 4)
                    End If
                    'Get name of the field to check from the value to be checked 
                    'e.g which field it is.
                    ' In parentheses the value goes as a copy, so the ByRef call can't cut it.
                    loConstraint.CheckObject.Field = GetStringBetweenDelimiters((loConstraint.CheckObject.Value), "[", "]", -1)

                ' A default only flags its kind here; the value and column come from the gcFOR
                ' branch below.
                Case gcDEFAULT

                    lbIsIndex = False
                    lbIsFK = False
                    lbIsCheck = False
                    lbIsDefault = True

                    If Not lbNameFound Then
                        loConstraint = New Constraint
                        loConstraint.Name = "NoName" & ocConstraints.Count.ToString
                    End If

                Case gcPRIMARY, gcUNIQUE

                    lbIsIndex = True
                    lbIsFK = False
                    lbIsCheck = False
                    lbIsDefault = False

                    If Not lbNameFound Then
                        loConstraint = New Constraint
                        loConstraint.Name = "NoName" & ocConstraints.Count.ToString
                    Else
                        loConstraint.KeyObject.IndexName = loConstraint.Name
                    End If
                    ' Stores the keyword token itself as the index type; Clustered starts False
                    ' until a gcCLUSTERED token follows.
                    loConstraint.KeyObject.IndexType = laConstraints(liIndex)
                    loConstraint.KeyDefined = True
                    loConstraint.KeyObject.Clustered = False

                Case Else

                    ' OnAction keeps the last of gcDELETE or gcUPDATE seen, so when both clauses
                    ' appear the later one wins.
                    If lbIsFK Then
                        If laConstraints(liIndex) = gcDELETE Then
                            loConstraint.ForeignKeyObject.OnAction = gcDELETE
                        End If
                        If laConstraints(liIndex) = gcUPDATE Then
                            loConstraint.ForeignKeyObject.OnAction = gcUPDATE
                        End If
                        ' Once set, Cascade stays True through later terms such as NOT FOR
                        ' REPLICATION.
                        If laConstraints(liIndex) = gcCASCADE Then
                            loConstraint.ForeignKeyObject.Cascade = True
                        End If

                        If laConstraints(liIndex) = gcREFERENCES Then

                            ' The token before gcREFERENCES is the local column group and the one
                            ' after is the parent table, stored as written. E.g.
                            ' FOREIGN|KEY|(a)|REFERENCES|dbo.p|(id) gives field "a", parent table
                            ' "dbo.p" and parent field "id".
                            Dim lsIndex As String = laConstraints(liIndex - 1).Substring(1, laConstraints(liIndex - 1).Length - 2).Trim
                            laValue = lsIndex.Split(","c)
                            For liIntIndex = 0 To laValue.Length - 1
                                loConstraint.ForeignKeyObject.Fields.Add(laValue(liIntIndex))
                            Next liIntIndex
                            loConstraint.ForeignKeyObject.ParentTable = laConstraints(liIndex + 1)

                            ' The parent column list is optional, so it is read only when a next
                            ' token exists and starts with "(".
                            If laConstraints.Length > liIndex + 2 AndAlso laConstraints(liIndex + 2).StartsWith("(") Then
                                lsIndex = laConstraints(liIndex + 2).Substring(1, laConstraints(liIndex + 2).Length - 2).Trim
                                laValue = lsIndex.Split(","c)
                                For liIntIndex = 0 To laValue.Length - 1
                                    loConstraint.ForeignKeyObject.ParentFields.Add(laValue(liIntIndex))
                                Next liIntIndex
                            End If
                        End If

                    ElseIf lbIsIndex Then
                        If laConstraints(liIndex) = gcCLUSTERED Then
                            loConstraint.KeyObject.Clustered = True
                        End If

                        If laConstraints(liIndex) = gcFILLFACTOR Then
                            loConstraint.KeyObject.FillFactor = CType(laConstraints(liIndex + 2), Integer)
                        End If

                        ' The column group is the last parenthesised token before ON, and the
                        ' filegroup comes after ON.
                        If laConstraints(liIndex) = gcON Then
                            liIntIndex = liIndex - 1
                            ' Walking back needs a parenthesised token before gcON; without one
                            ' the index drops below zero and the array access throws.
                            Do While Not laConstraints(liIntIndex).StartsWith("(")
                                liIntIndex -= 1
                            Loop
                            Dim lsIndex As String = laConstraints(liIntIndex).Substring(1, laConstraints(liIntIndex).Length - 2).Trim
                            laValue = lsIndex.Split(","c)
                            For liIntIndex = 0 To laValue.Length - 1
                                loConstraint.KeyObject.Fields.Add(laValue(liIntIndex))
                            Next liIntIndex

                            If laConstraints.Length >= liIndex + 1 Then
                                loConstraint.KeyObject.FileGroup = laConstraints(liIndex + 1)
                            End If
                        End If

                    ElseIf lbIsDefault Then
                        ' For tokens DEFAULT|(0)|FOR|[qty] the value "(0)" is the token before
                        ' gcFOR and the column is the token after it, brackets removed. The column
                        ' must exist in ocFields or the late-bound lookup throws, and it records
                        ' the constraint name as DefaultUsed.
                        If laConstraints(liIndex) = gcFOR Then
                            lsString = laConstraints(liIndex + 1).Trim.Replace("[", "").Replace("]", "")
                            ocFields(lsString).DefaultValue = laConstraints(liIndex - 1)
                            ocFields(lsString).DefaultUsed = loConstraint.Name
                        End If
                    End If
            End Select

            liIndex += 1
        Loop Until liIndex = laConstraints.Length

        ' Only one Constraint object is kept per call, the one last created or named, so each call
        ' is expected to carry a single definition; a token list with no keyword leaves it Nothing
        ' and stores nothing.
        If Not loConstraint Is Nothing Then
            bConstraintDefined = True
            ocConstraints.Add(loConstraint, loConstraint.Name)
            If loConstraint.Check Then
                ' A check constraint also copies its value and name onto the column named between
                ' brackets in the value; that column must be in ocFields or the lookup throws.
                ocFields(loConstraint.CheckObject.Field).Check = loConstraint.CheckObject.Value
                ocFields(loConstraint.CheckObject.Field).CheckName = loConstraint.CheckObject.Name
            End If
        End If
    End Sub

#End Region

End Class
