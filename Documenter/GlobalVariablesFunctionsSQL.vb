' Scans SQL script text line by line and collects the names of the tables, views and stored
' procedures it creates. ParseSQLLine cuts lines into words. ProcessBeforeFindReservedWords joins
' the words into a statement and has FindReservedWords classify it. At a closing GO it passes the
' body to AnalizaSQLLine, which adds the extracted name to ocTablesInFile or ocQueriesInFile.
' Static locals carry a statement across calls, so lines must arrive in script order, and an
' unfinished statement waits for later lines.
Option Explicit On 

Module GlobalVariablesFunctionsSQL

#Region " SQL Variables "
    Public gcEXEC_SP_DBOPTION = " exec sp_dboption "

    ''' <summary>
    ''' Indicate the begin of the exe file
    ''' </summary>
    Public gcEXEDLL_IDENTIFIER = "MZ"

    Public gcDROP = "DROP"

    ''' <summary>
    ''' Select sentence
    ''' </summary>
    Public gcSELECT = "SELECT "
    Public gcDISTINCT = "DISTINCT"
    Public gcFROM = "FROM "
    Public gcWHERE = " WHERE "

    Public gcGRANT = "GRANT"

    'Go statement
    Public gcGO = "GO"
    Public gcTABLE_GO = " GO "

    ''' <summary>
    ''' Word Separator
    ''' </summary>
    Public scWORD_SEPARATOR = "|" 'Charset that divide different bodys
    ''' <summary>
    ''' Comments
    ''' </summary>
    Public scCOMMENT_START = "/*"
    Public scCOMMENT_STARTLINE = "--"
    Public scCOMMENT_FINISH = "*/"

    ''' <summary>
    ''' The blanks on both sides make the header search find AS only as a separate word; comments
    ''' and line breaks have already been turned into spaces.
    ''' </summary>
    Public gcAS = " AS "
    Public gcON = "ON"
    Public gcADD = " ADD "

    Public gcINDEX = "INDEX"
    Public gcCREATE = "CREATE" 'PARTIAL BODIES 
    Public gcALTER = "ALTER" 'PARTIAL BODIES

    'Main sentences
    Public gcTABLE_START_CREATE = "CREATE TABLE"
    Public gcTABLE_START_ALTER = "ALTER TABLE"
    Public gcVIEW_START_CREATE = "CREATE VIEW"
    Public gcSP_START_CREATE = "CREATE PROC"
    Public gcSP_START_CREATE_COMPLETE = "CREATE PROCEDURE"
    ''' <summary>
    ''' These letters complete gcSP_START_CREATE into gcSP_START_CREATE_COMPLETE; SPFromCreateString
    ''' removes them from the front of a procedure name.
    ''' </summary>
    Public gcSP_PART_NAME = "EDURE"

    'High level sentences
    Public gcTRIGGER_START_CREATE = "CREATE TRIGGER"

    'Medium level sentences
    Public gcCREATE_DEFAULT = "CREATE DEFAULT"
    Public gcSP_BINDEFAULT = "SP_BINDEFAULT"
    Public gcCREATE_RULE = "CREATE RULE"
    Public gcSP_ADDTYPE = "SP_ADDTYPE"
    Public gcSP_BINDRULE = "SP_BINDRULE"

    'Low level sentences
    Public gcCREATE_INDEX = "CREATE INDEX"
    Public gcCREATE_UNIQUE_INDEX = "CREATE UNIQUE INDEX"
    Public gcCREATE_CLUSTERED_INDEX = "CREATE CLUSTERED INDEX"
    Public gcCREATE_NONCLUSTERED_INDEX = "CREATE NONCLUSTERED INDEX"
    Public gcCREATE_UNIQUE_CLUSTERED_INDEX = "CREATE UNIQUE CLUSTERED INDEX"
    Public gcCREATE_UNIQUE_NONCLUSTERED_INDEX = "CREATE UNIQUE NONCLUSTERED INDEX"

    'Index keywords
    Public gcTABLES_INDEX = "TablesIndex"
    Public gcVIEWS_INDEX = "ViewsIndex"
    Public gcCOLUMNS_INDEX = "ColumnsIndex"
    Public gcFOREIGNKEYS_INDEX = "ForeignKeysIndex"
    Public gcINDEXES_INDEX = "IndexesIndex"
    Public gcTRIGGERS_INDEX = "TriggersIndex"
    Public gcDEFAULTS_INDEX = "DefaultsIndex"
    Public gcRULES_INDEX = "RulesIndex"
    Public gcDATATYPES_INDEX = "DataTypesIndex"
    Public gcPROCEDURES_INDEX = "ProceduresIndex"
    'Content Keywords
    Public gcTABLES_CONTENT = "TablesContent"
    Public gcVIEWS_CONTENT = "ViewsContent"
    Public gcCOLUMNS_CONTENT = "ColumnsContent"
    Public gcFOREIGNKEYS_CONTENT = "ForeignKeysContent"
    Public gcINDEXES_CONTENT = "ContentesContent"
    Public gcTRIGGERS_CONTENT = "TriggersContent"
    Public gcDEFAULTS_CONTENT = "DefaultsContent"
    Public gcRULES_CONTENT = "RulesContent"
    Public gcDATATYPES_CONTENT = "DataTypesContent"
    Public gcPROCEDURES_CONTENT = "ProceduresContent"

    Public gcNULL = "NULL"
    Public gcNOT = "NOT"
    Public gcNOT_NULL = "NOT NULL"
    Public gcCONSTRAINT = "CONSTRAINT"
    Public gcCHECK = "CHECK"
    Public gcKEY = "KEY"
    Public gcPRIMARY = "PRIMARY"
    Public gcUNIQUE = "UNIQUE"
    Public gcFOREIGN = "FOREIGN"
    Public gcNONCLUSTERED = "NONCLUSTERED"
    Public gcCLUSTERED = "CLUSTERED"
    Public gcDEFAULT = "DEFAULT"
    Public gcREFERENCES = "REFERENCES"
    Public gcWITH = "WITH"
    Public gcFILLFACTOR = "FILLFACTOR"
    Public gcPAD_INDEX = "PAD_INDEX"
    Public gcIGNORE_DUP_KEY = "IGNORE_DUP_KEY"

    'Foreign/Unique Key
    Public gcNO = "NO"
    Public gcACTION = "ACTION"
    Public gcDELETE = "DELETE"
    Public gcUPDATE = "UPDATE"
    Public gcCASCADE = "CASCADE"
    'Indexes
    Public gcASC = "ASC"
    Public gcDESC = "DESC"

    Public gcIDENTITY = "IDENTITY"
    Public gcROWGUIDCOL = "ROWGUIDCOL"
    Public gcCOLLATE = "COLLATE"
    Public gcFOR = "FOR"


    ''' <summary>
    ''' Label-Literal
    ''' </summary>
    Public ocTablesInFile As ArrayList
    ''' <summary>
    ''' Views and procedures share this list. Like ocTablesInFile, it stays Nothing until
    ''' AnalizaSQLLine first stores a name, and it keeps each name once.
    ''' </summary>
    Public ocQueriesInFile As ArrayList

    ''' <summary>
    ''' NO_WORD means there is nothing to keep, WORD_INCOMPLETE means a CREATE or ALTER is waiting
    ''' for its next word, and GO marks the end of a statement.
    ''' </summary>
    Public Enum genumSentenceType
        NO_WORD = 0
        WORD_INCOMPLETE = 1

        GRANT = 2

        CREATE_TABLE = 3
        ALTER_TABLE = 4
        CREATE_VIEW = 5
        CREATE_SP = 6
        CREATE_TRIGGER = 7
        CREATE_DEFAULT = 8
        CREATE_RULE = 9

        SP_BINDEFAULT = 10
        SP_ADDTYPE = 11
        SP_BINDRULE = 12

        CREATE_INDEX = 13
        CREATE_UNIQUE_INDEX = 14
        CREATE_CLUSTERED_INDEX = 15
        CREATE_NONCLUSTERED_INDEX = 16
        CREATE_UNIQUE_CLUSTERED_INDEX = 17
        CREATE_UNIQUE_NONCLUSTERED_INDEX = 18

        GO = 19
    End Enum
#End Region

#Region " SQL Functions "
    ''' <summary>
    ''' Each word, ending with its space, goes to ProcessBeforeFindReservedWords, which empties
    ''' sWord through its ByRef parameter so the next word starts fresh. Spaces inside parentheses
    ''' or delimiters do not cut, so "(Id int, Name varchar(20))" travels as one piece.
    ''' </summary>
    Public Sub ParseSQLLine(ByVal sLine As String)
        Dim bBetweenDelimiters As Boolean = False

        Dim sChar As String
        Dim iIndex As Integer
        Dim sWord As String = ""

        Dim iParentesis As Integer

        iIndex = 0
        iParentesis = 0

        ' The loop below runs once before its end test, so without this exit Substring(0, 1) would
        ' throw on an empty line.
        If sLine = "" Then 'If blank line don't process
            Exit Sub
        End If

        Do
            sChar = sLine.Substring(iIndex, 1)
            sWord &= sChar

            Select Case sChar
                Case "("
                    iParentesis += 1
                Case ")"
                    iParentesis -= 1
                ' Single quotes, double quotes and an opening bracket all flip the same flag,
                ' while a closing bracket only clears it; the kinds are not told apart.
                Case "'", """", "["
                    bBetweenDelimiters = Not bBetweenDelimiters
                    Exit Select
                Case "]"
                    bBetweenDelimiters = False
                    Exit Select
                Case " "c 'Space
                    'Big long words with blank spaces can be commas, numbers, brackets and other simbols
                    If Not bBetweenDelimiters And iParentesis = 0 Then
                        ProcessBeforeFindReservedWords(sWord, sLine)
                    End If
            End Select

            iIndex += 1
        Loop Until iIndex = sLine.Length


        ' The line's tail is sent with a line break, so the next line's first word stays apart and
        ' a GO alone on the next line is preceded by whitespace.
        ProcessBeforeFindReservedWords(sWord & vbNewLine, sLine)
        sLine = ""

    End Sub

    ''' <summary>
    ''' Verify segments of the sentence to do processing inmeditly after reconfigure the type of word
    ''' </summary>
    Private Sub ProcessBeforeFindReservedWords(ByRef sWord As String, ByVal sLine As String)
        ' sVerifiedWord holds the statement being built, and ePreviousModeStatus holds the last
        ' kind other than NO_WORD or GO. FindReservedWords may rewrite sVerifiedWord by reference:
        ' it clears it after a CREATE header, so only the body builds up, and it cuts off the
        ' closing GO.
        Static sVerifiedWord As String = ""
        Static ePreviousModeStatus As genumSentenceType
        Static eVerificateModeStatus As genumSentenceType

        'verify that Sentence don't end in GO (incomplete sentence)
        If ePreviousModeStatus = genumSentenceType.WORD_INCOMPLETE Then
            ' After a bare CREATE or ALTER, the kept text is trimmed and joined with one space. So
            ' "CREATE" at a line end and then "TABLE " give "CREATE TABLE ", which still matches.
            sVerifiedWord = sVerifiedWord.Trim & " " & sWord
        Else
            sVerifiedWord &= sWord
        End If

        eVerificateModeStatus = FindReservedWords(sVerifiedWord)
        ' Words outside any statement that are no keyword are dropped here, so they do not pile
        ' up.
        If eVerificateModeStatus = genumSentenceType.NO_WORD Then
            sVerifiedWord = ""
        ElseIf eVerificateModeStatus = genumSentenceType.GO Then
            'Do Nothing
        Else
            ePreviousModeStatus = eVerificateModeStatus
        End If

        ' At GO, the body goes to AnalizaSQLLine with the kind remembered from its header.
        ' Example: "CREATE TABLE dbo.Orders (Id int)" and then a "GO" line arrive as "dbo.Orders
        ' (Id int)" with CREATE_TABLE. A GRANT body is dropped. An exception is shown together
        ' with the statement text, and scanning goes on.
        If eVerificateModeStatus = genumSentenceType.GO Then
            If ePreviousModeStatus <> genumSentenceType.GRANT Then
                Cursor.Current = Cursors.WaitCursor
                System.Windows.Forms.Application.DoEvents()
                Try
                    Call AnalizaSQLLine(sVerifiedWord, ePreviousModeStatus)
                Catch oException As Exception
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("There is a problem with this sentence, please verify the sintax:" & vbNewLine & vbNewLine & sVerifiedWord)
                End Try
                ePreviousModeStatus = genumSentenceType.NO_WORD
            End If
            sVerifiedWord = ""
        End If

        sWord = ""

    End Sub

    ''' <summary>
    ''' Outside a statement, the whole trimmed, upper-cased text must equal a keyword. CREATE or
    ''' ALTER alone gives WORD_INCOMPLETE. GRANT, or a CREATE TABLE, VIEW, PROC or PROCEDURE header,
    ''' starts a statement and sets bGrant; anything else gives NO_WORD. While bGrant is set, each
    ''' call returns the header's kind until the text ends in a separate GO.
    ''' </summary>
    Public Function FindReservedWords(ByRef sWord As String) As genumSentenceType
        Static bGrant As Boolean = False
        Static eModeStatus As genumSentenceType

        Dim enumSentenceType As genumSentenceType = genumSentenceType.NO_WORD
        Dim iInitGoIndex As Integer


        ' Inside a statement eModeStatus is never changed, so each call before GO returns the kind
        ' the header chose.
        enumSentenceType = eModeStatus

        If bGrant Then 'GRANT DON'T USE "GO", BUT DON'T USE SEMICOMMA ";"
            ' Example: the body "Orders (Id int) GO" trims to length 18, so characters from index
            ' 16 are compared with GO, and "Orders (Id int) " is kept. GO must stand as a word of
            ' its own, so a name such as Cargo does not end the statement.
            iInitGoIndex = sWord.Trim.Length - gcGO.length
            If iInitGoIndex > -1 Then
                If sWord.Trim.ToUpper.Substring(iInitGoIndex) = gcGO AndAlso (iInitGoIndex = 0 OrElse Char.IsWhiteSpace(sWord.Trim, iInitGoIndex - 1)) Then
                    sWord = sWord.Trim.Substring(0, iInitGoIndex)
                    enumSentenceType = genumSentenceType.GO
                    bGrant = False
                End If
            End If
            If eModeStatus = genumSentenceType.ALTER_TABLE Then
                iInitGoIndex = sWord.Trim.Length - gcDROP.length
                If iInitGoIndex > -1 Then
                    If sWord.Trim.ToUpper.Substring(iInitGoIndex) = gcDROP Then
                        enumSentenceType = genumSentenceType.NO_WORD
                        bGrant = False
                    End If
                End If
            End If

        Else
            'Find reserved words in all parts of the code
            'This must prevent sQuEue to create a word with letters into it
            enumSentenceType = genumSentenceType.NO_WORD


            ' Only an exact match counts: "CREATE INDEX" fits no case and yields NO_WORD, which
            ' makes the caller discard it.
            Select Case sWord.Trim.ToUpper

                Case gcCREATE, gcALTER
                    'Find next reserved word to verify if this sentence matter
                    enumSentenceType = genumSentenceType.WORD_INCOMPLETE

                Case gcGRANT
                    enumSentenceType = genumSentenceType.GRANT
                    bGrant = True

                Case gcTABLE_START_CREATE
                    enumSentenceType = genumSentenceType.CREATE_TABLE
                    sWord = ""
                    bGrant = True

                Case gcVIEW_START_CREATE
                    enumSentenceType = genumSentenceType.CREATE_VIEW
                    bGrant = True
                    sWord = ""

                Case gcSP_START_CREATE
                    enumSentenceType = genumSentenceType.CREATE_SP
                    bGrant = True
                    sWord = ""

                Case gcSP_START_CREATE_COMPLETE
                    enumSentenceType = genumSentenceType.CREATE_SP
                    bGrant = True
                    sWord = ""

            End Select

            eModeStatus = enumSentenceType
        End If

        Return enumSentenceType
    End Function

    ''' <summary>
    ''' Create or alter current object
    ''' </summary>
    Private Sub AnalizaSQLLine(ByVal sSQLSentence As String, ByVal enumSentenceType As genumSentenceType)
        ' Only CREATE_TABLE, CREATE_VIEW and CREATE_SP add a name. ArrayList.Contains compares
        ' strings with Equals, so names differing only in case are both kept.
        Dim sTable As String
        Dim sView As String
        Dim sSQLCode As String

        Select Case enumSentenceType
            Case genumSentenceType.CREATE_TABLE
                If ocTablesInFile Is Nothing Then
                    ocTablesInFile = New ArrayList
                End If

                sTable = TableFromCreateString(sSQLSentence) 'to get the name of the table
                If Not ocTablesInFile.Contains(sTable) Then
                    ocTablesInFile.Add(sTable)
                End If


            Case genumSentenceType.CREATE_VIEW
                If ocQueriesInFile Is Nothing Then
                    ocQueriesInFile = New ArrayList
                End If

                sView = ViewFromCreateString(sSQLSentence) 'to get the name of the view
                If Not ocQueriesInFile.Contains(sView) Then
                    ocQueriesInFile.Add(sView)
                End If

            Case genumSentenceType.CREATE_SP
                If ocQueriesInFile Is Nothing Then
                    ocQueriesInFile = New ArrayList
                End If
                sSQLCode = SPFromCreateString(sSQLSentence) 'to get the name of the procedure
                If Not ocQueriesInFile.Contains(sSQLCode) Then
                    ocQueriesInFile.Add(sSQLCode)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' The qualified name is the text before the first "(", or the whole body if there is none:
    ''' "dbo.Orders (Id int)" gives "dbo.Orders ", and FindOwnerTable turns that into "Orders".
    ''' </summary>
    Private Function TableFromCreateString(ByVal sTable As String) As String
        Dim scTemp As String()
        Dim oNameOwner As NameOwnerParts

        scTemp = sTable.Split("("c)

        oNameOwner = FindOwnerTable(scTemp(0))

        Return oNameOwner.sTable

    End Function

    ''' <summary>
    ''' Keeps the cleaned text before the first " AS ", cuts it at the first space outside brackets
    ''' or quotes, then drops any owner. Example: "dbo.[My View] AS SELECT 1" gives "dbo.[My View]"
    ''' and then "My View". Without " AS ", Substring gets length -1 and throws, and
    ''' ProcessBeforeFindReservedWords reports it.
    ''' </summary>
    Private Function ViewFromCreateString(ByRef sProcessString As String) As String
        Dim sView As String
        Dim oNameOwner As NameOwnerParts

        sProcessString = CleanSQLCommentsAndDuplicateBlank(sProcessString)

        sView = sProcessString.Substring(0, sProcessString.ToUpper.IndexOf(gcAS)).Trim
        sView = GetSQLStringBeforeSeparator(sView, " ", True)
        oNameOwner = FindOwnerTable(sView)

        Return oNameOwner.sTable
    End Function

    Private Function SPFromCreateString(ByRef sProcessString As String) As String
        Dim sProcedure As String
        Dim iCutLenght As Integer

        sProcessString = CleanSQLCommentsAndDuplicateBlank(sProcessString)
        Dim sHeader As String = sProcessString.Substring(0, sProcessString.ToUpper.IndexOf(gcAS)).Trim
        Dim oNameOwner As NameOwnerParts = FindOwnerTable(sHeader)
        sProcedure = oNameOwner.sTable
        ' Only a name that starts with gcSP_PART_NAME loses it.
        If sProcedure.ToUpper.IndexOf(gcSP_PART_NAME) = 0 Then
            sProcedure = sProcedure.Substring(gcSP_PART_NAME.length).Trim
        End If

        ' FindOwnerTable has already removed the brackets, so they are looked for in the header.
        If sProcedure.IndexOf("""") > -1 Or sHeader.IndexOf("[") > -1 Then
            If sHeader.IndexOf("[") > -1 Then 'TO DISTINGUISH IF ITS NAME BETWEEN [] BLONGS TO OWNER OR NAME
                ' A bracketed name may hold spaces, so the name ends at the first space outside
                ' brackets.
                sProcedure = FindOwnerTable(GetSQLStringBeforeSeparator(sHeader, " ")).sTable
            Else
                ' A double-quoted name is kept, with its quotes, up to the next quote found from
                ' index 2: a quoted My Proc followed by @Id int keeps only the quoted part.
                iCutLenght = sProcedure.IndexOf("""", 2) + 1
                sProcedure = sProcedure.Substring(0, iCutLenght)
            End If
        Else
            If sProcedure.IndexOf(" ") > -1 Then
                sProcedure = sProcedure.Substring(0, sProcedure.IndexOf(" ")).Trim
            End If
        End If

        Return sProcedure
    End Function

    Public Structure NameOwnerParts
        Public sOwner As String
        Public sTable As String
    End Structure

    ''' <summary>
    ''' Splits on every dot, including dots inside brackets, then strips brackets and blanks. Three
    ''' parts are read as prefix, owner and name, two as owner and name, and one as the name only;
    ''' four or more leave both fields Nothing. Example: "[db].[dbo].[Orders]" gives owner "dbo" and
    ''' table "Orders".
    ''' </summary>
    Public Function FindOwnerTable(ByVal sOwnerTable As String) As NameOwnerParts
        Dim oNameOwner As New NameOwnerParts
        Dim scOwnerTable As String()

        scOwnerTable = sOwnerTable.Trim.Split("."c)

        Select Case scOwnerTable.Length
            Case 3
                oNameOwner.sOwner = scOwnerTable(1).Trim.Replace("[", "").Replace("]", "")
                oNameOwner.sTable = scOwnerTable(2).Trim.Replace("[", "").Replace("]", "")

            Case 2
                oNameOwner.sOwner = scOwnerTable(0).Trim.Replace("[", "").Replace("]", "")
                oNameOwner.sTable = scOwnerTable(1).Trim.Replace("[", "").Replace("]", "")

            Case 1
                oNameOwner.sTable = scOwnerTable(0).Trim.Replace("[", "").Replace("]", "")

        End Select

        Return oNameOwner
    End Function

    Public Function CleanSQLCommentsAndDuplicateBlank(ByVal sStringToClean As String) As String
        Dim iEndOfComments As Integer
        Dim iStartOfComments As Integer

        iStartOfComments = 0

        While iStartOfComments > -1
            iStartOfComments = sStringToClean.IndexOf(scCOMMENT_START)
            If iStartOfComments > -1 Then
                iEndOfComments = sStringToClean.IndexOf(scCOMMENT_FINISH, iStartOfComments)
                If iEndOfComments > -1 Then
                    sStringToClean = sStringToClean.Substring(0, iStartOfComments) _
                        & sStringToClean.Substring(iEndOfComments + scCOMMENT_FINISH.length)
                Else
                    Exit While
                End If
            End If
        End While

        Return GetStringWithoutRepetitionsAndCRLF(sStringToClean, " ")
    End Function

    ''' <summary>
    ''' Each character is compared with the previous input character, not the last one written. A
    ''' run of sCharRepeted keeps only its first, a line feed becomes a space, and carriage returns
    ''' and tabs are dropped. Example with a space: "A", tab, "B  C", CR LF, "D" gives "AB C D". A
    ''' space next to a line break can still give two spaces.
    ''' </summary>
    Public Function GetStringWithoutRepetitionsAndCRLF(ByVal sProcessSring As String, ByVal sCharRepeted As String) As String
        Dim sLastCharacter As String = ""
        Dim iPosition As Integer
        Dim sCurrentCharacter As String
        Dim sResult As String = ""

        If sProcessSring.Length > 0 Then
            For iPosition = 0 To sProcessSring.Length - 1
                sCurrentCharacter = sProcessSring.Substring(iPosition, 1)
                If sCurrentCharacter = sCharRepeted Then 'Don't return "sCharRepeted" charecter if repeted
                    If sCurrentCharacter <> sLastCharacter Then
                        sResult &= sCurrentCharacter
                    End If
                ElseIf sCurrentCharacter = vbLf Then 'Transformo salto de pagina en un espacio
                    sResult &= " "

                ElseIf sCurrentCharacter <> vbCr And sCurrentCharacter <> vbTab Then
                    sResult &= sCurrentCharacter
                End If
                sLastCharacter = sCurrentCharacter
            Next
        End If

        Return sResult

    End Function

    Public Function GetSQLStringBeforeSeparator(ByRef sStringToProcess As String, _
            ByVal sSeparator As String, Optional ByVal bDeleteString As Boolean = False) As String
        Dim bBetweenDelimiters As Boolean = False

        Dim iIndex As Integer
        Dim sWord As String = ""

        Dim sResult As String
        Dim sLetter As String = ""

        sResult = ""

        sStringToProcess = sStringToProcess.Trim
        For iIndex = 0 To sStringToProcess.Length - 1
            sLetter = sStringToProcess.Substring(iIndex, 1)

            Select Case sLetter
                Case "[", """"
                    bBetweenDelimiters = Not bBetweenDelimiters
                Case "]"
                    bBetweenDelimiters = Not bBetweenDelimiters
                Case Else
                    If Not bBetweenDelimiters Then
                        ' sWord holds every character before iIndex, so this is true only when the
                        ' separator is the character just before the current one. A separator
                        ' directly followed by "[" or a quote is therefore passed over.
                        If sWord.LastIndexOf(sSeparator) + 1 >= iIndex And sWord.LastIndexOf(sSeparator) > -1 Then
                            sResult = sWord.Substring(0, sWord.LastIndexOf(sSeparator))
                            If bDeleteString Then
                                sStringToProcess = sStringToProcess.Substring(sWord.LastIndexOf(sSeparator) + sSeparator.Length)
                            End If
                            Return sResult
                        End If
                    End If
            End Select
            sWord &= sLetter
        Next

        sResult = sWord
        If bDeleteString Then
            sStringToProcess = sStringToProcess.Substring(iIndex)
        End If

        Return sResult
    End Function

#End Region

End Module
