' Holds the SQL keywords and markers that the script parser compares against, plus string helpers
' that cut SQL scripts and file paths apart. The SQL scanners walk text one character at a time
' and flip a flag on square brackets and double quotes, so separators inside quoted names are
' ignored. Several helpers take the script ByRef and cut off the part they have used, so a caller
' can keep calling them on the same script. CleanSQLCommentsAndDuplicateBlank removes block
' comments and then passes the text to GetStringWithoutRepetitionsAndCRLF. ocReservedWords is
' public shared state that nothing in this module assigns.
Option Explicit On 

Module GlobalVariablesFunctions


    'used to parse the owner of the table
    Public ocReservedWords As ItemDictionary
    'contants to parse
    Public gcHTML_SPACE As Object = "&nbsp;"
    ''' <summary>
    ''' The markers are typed Object, so member calls on them such as .length in the functions below
    ''' are late-bound and resolved against the underlying String at run time.
    ''' </summary>
    Public gcCRLF As Object = vbCrLf
    Public gcEXEC_SP_DBOPTION As Object = " exec sp_dboption "
    Public gcIF_EXISTS As Object = "if exists (select * from dbo.sysobjects"
    Public gcID_NOT_EXISTS As Object = "if not exists (select * from dbo.sysusers"
    Public gcEXEDLL_IDENTIFIER As Object = "MZ" 'to know if a ext procedure is in a dll or not
    Public gcDROP As Object = "DROP"
    Public gcSELECT As Object = "SELECT "
    Public gcDISTINCT As Object = "DISTINCT"
    Public gcFROM As Object = "FROM "
    Public gcWHERE As Object = " WHERE "
    Public gcGRANT As Object = "GRANT"
    Public gcGO As Object = "GO"
    ''' <summary>
    ''' The spaces on both sides mean only a standalone GO matches; GetStringCreateTable uses this
    ''' to spot a batch break inside a CREATE TABLE.
    ''' </summary>
    Public gcTABLE_GO As Object = " GO "
    Public scWORD_SEPARATOR As Object = "|"
    Public scCOMMENT_START As Object = "/*"
    Public scCOMMENT_STARTLINE As Object = "--"
    Public scCOMMENT_FINISH As Object = "*/"
    Public gcAS As Object = " AS "
    Public gcON As Object = "ON"
    Public gcADD As Object = " ADD "
    Public gcINDEX As Object = "INDEX"
    Public gcCREATE As Object = "CREATE"
    Public gcALTER As Object = "ALTER"
    Public gcTABLE_START_CREATE As Object = "CREATE TABLE"
    Public gcTABLE_START_ALTER As Object = "ALTER TABLE"
    Public gcVIEW_START_CREATE As Object = "CREATE VIEW"
    Public gcSP_START_CREATE As Object = "CREATE PROC"
    Public gcSP_START_CREATE_COMPLETE As Object = "CREATE PROCEDURE"
    Public gcSP_PART_NAME As Object = "EDURE"
    Public gcTRIGGER_START_CREATE As Object = "CREATE TRIGGER"
    Public gcCREATE_DEFAULT As Object = "CREATE DEFAULT"
    Public gcSP_BINDEFAULT As Object = "SP_BINDEFAULT"
    Public gcCREATE_RULE As Object = "CREATE RULE"
    Public gcSP_ADDTYPE As Object = "SP_ADDTYPE"
    Public gcSP_BINDRULE As Object = "SP_BINDRULE"
    Public gcCREATE_INDEX As Object = "CREATE INDEX"
    Public gcCREATE_UNIQUE_INDEX As Object = "CREATE UNIQUE INDEX"
    Public gcCREATE_CLUSTERED_INDEX As Object = "CREATE CLUSTERED INDEX"
    Public gcCREATE_NONCLUSTERED_INDEX As Object = "CREATE NONCLUSTERED INDEX"
    Public gcCREATE_UNIQUE_CLUSTERED_INDEX As Object = "CREATE UNIQUE CLUSTERED INDEX"
    Public gcCREATE_UNIQUE_NONCLUSTERED_INDEX As Object = "CREATE UNIQUE NONCLUSTERED INDEX"
    Public gcTABLES_INDEX As Object = "TablesIndex"
    Public gcVIEWS_INDEX As Object = "ViewsIndex"
    Public gcCOLUMNS_INDEX As Object = "ColumnsIndex"
    Public gcFOREIGNKEYS_INDEX As Object = "ForeignKeysIndex"
    Public gcINDEXES_INDEX As Object = "IndexesIndex"
    Public gcTRIGGERS_INDEX As Object = "TriggersIndex"
    Public gcDEFAULTS_INDEX As Object = "DefaultsIndex"
    Public gcRULES_INDEX As Object = "RulesIndex"
    Public gcDATATYPES_INDEX As Object = "DataTypesIndex"
    Public gcPROCEDURES_INDEX As Object = "ProceduresIndex"
    Public gcTABLES_CONTENT As Object = "TablesContent"
    Public gcVIEWS_CONTENT As Object = "ViewsContent"
    Public gcCOLUMNS_CONTENT As Object = "ColumnsContent"
    Public gcFOREIGNKEYS_CONTENT As Object = "ForeignKeysContent"
    Public gcINDEXES_CONTENT As Object = "ContentesContent"
    Public gcTRIGGERS_CONTENT As Object = "TriggersContent"
    Public gcDEFAULTS_CONTENT As Object = "DefaultsContent"
    Public gcRULES_CONTENT As Object = "RulesContent"
    Public gcDATATYPES_CONTENT As Object = "DataTypesContent"
    Public gcPROCEDURES_CONTENT As Object = "ProceduresContent"
    Public gcNULL As Object = "NULL"
    Public gcNOT As Object = "NOT"
    Public gcNOT_NULL As Object = "NOT NULL"
    Public gcCONSTRAINT As Object = "CONSTRAINT"
    Public gcCHECK As Object = "CHECK"
    Public gcKEY As Object = "KEY"
    Public gcPRIMARY As Object = "PRIMARY"
    Public gcUNIQUE As Object = "UNIQUE"
    Public gcFOREIGN As Object = "FOREIGN"
    Public gcNONCLUSTERED As Object = "NONCLUSTERED"
    Public gcCLUSTERED As Object = "CLUSTERED"
    Public gcDEFAULT As Object = "DEFAULT"
    Public gcREFERENCES As Object = "REFERENCES"
    Public gcWITH As Object = "WITH"
    Public gcFILLFACTOR As Object = "FILLFACTOR"
    Public gcPAD_INDEX As Object = "PAD_INDEX"
    Public gcIGNORE_DUP_KEY As Object = "IGNORE_DUP_KEY"
    Public gcNO As Object = "NO"
    Public gcACTION As Object = "ACTION"
    Public gcDELETE As Object = "DELETE"
    Public gcUPDATE As Object = "UPDATE"
    Public gcCASCADE As Object = "CASCADE"
    Public gcASC As Object = "ASC"
    Public gcDESC As Object = "DESC"
    Public gcIDENTITY As Object = "IDENTITY"
    Public gcROWGUIDCOL As Object = "ROWGUIDCOL"
    Public gcCOLLATE As Object = "COLLATE"
    Public gcFOR As Object = "FOR"
    'functions
    Public Structure FileNameParts
        ''' <summary>
        ''' Filled only by GetNameAndExtension, which throws rather than return a partial value.
        ''' </summary>
        Dim sName As String
        Dim sExtension As String
    End Structure 'FilePaths
    Public Structure NameOwnerParts
        ''' <summary>
        ''' Returned by FindOwnerTable; a part that could not be found stays Nothing.
        ''' </summary>
        Dim sOwner As String
        Dim sTable As String
    End Structure 'NameOwnerpart
    Public Function FindOwnerTable(ByVal sOwnerTable As String) As NameOwnerParts

        ' The text is split on dots before the brackets are stripped, so a dot inside a bracketed
        ' name still counts as a separator.
        Dim osStringParts() As String = sOwnerTable.Trim().Split("."c)
        Dim oNameOwner As NameOwnerParts
        Select Case osStringParts.Length
            ' Three parts are read as database.owner.table and the first part is dropped; for
            ' example "[db].[dbo].[Orders]" gives owner "dbo" and table "Orders".
            Case 3
                oNameOwner.sOwner = osStringParts(1).Trim().Replace("[", "").Replace("]", "")
                oNameOwner.sTable = osStringParts(2).Trim().Replace("[", "").Replace("]", "")
            Case 2
                oNameOwner.sOwner = osStringParts(0).Trim().Replace("[", "").Replace("]", "")
                oNameOwner.sTable = osStringParts(1).Trim().Replace("[", "").Replace("]", "")
            ' With a bare name the owner stays Nothing; four or more parts leave both fields
            ' Nothing.
            Case 1
                oNameOwner.sTable = osStringParts(0).Trim().Replace("[", "").Replace("]", "")

        End Select
        'Return owner and table
        Return oNameOwner
    End Function 'FindOwnerTable
    Public Function ExistCharacterInArray(ByVal sChar As String, ByVal sArray() As String) As Boolean
        ExistCharacterInArray = False
        Dim cii As Integer
        ' Linear scan that stops at the first equal element; an empty array gives False.
        For cii = 0 To sArray.Length - 1
            If sArray(cii) = sChar Then
                ExistCharacterInArray = True
                Exit Function
            End If
        Next cii

    End Function 'ExistChracterInArray
    Public Function GetPathWithoutFile(ByVal sFile As String) As String
        Dim cii As Integer
        Dim sPath As String
        ' The last backslash piece is treated as the file name and dropped, and every other piece
        ' is joined back with a trailing backslash, so "C:\dir\a.sql" gives "C:\dir\".
        Dim sStringParts() As String = sFile.Split("\"c)
        For cii = 0 To sStringParts.Length - 2
            sPath = sPath + sStringParts(cii) & "\"
        Next cii
        ' With no backslash the loop never runs and sPath is still Nothing; forward slashes are
        ' not treated as separators here.
        Return sPath
    End Function 'GetPathWithoutFile
    Public Function GetNameAndExtension(ByVal sFileName As String) As FileNameParts
        Dim sStringParts() As String = sFileName.Split("\"c)
        ' Keeps only the text after the last backslash before looking at dots.
        sFileName = sStringParts(sStringParts.Length - 1)
        Dim sNameExt() As String = sFileName.Split("."c)
        ' Exactly one dot is required: "a.sql" gives name "a" and extension "sql", while "a.b.sql"
        ' or "a" throws.
        If sNameExt.Length = 2 Then
            Dim fnpFileNameParts As FileNameParts
            fnpFileNameParts.sName = sNameExt(0).ToString()
            fnpFileNameParts.sExtension = sNameExt(1).ToString()
            Return fnpFileNameParts
        Else
            Throw New System.Exception("Is not a valid file [" & sFileName + "]")
        End If
    End Function 'GetNameAndExtension
    ''' <summary>
    ''' Cuts at the last "\" or "/"; with neither, the whole input is returned.
    ''' </summary>
    Public Function GetFileWithoutPath(ByVal sFile As String) As String
        ' A trailing separator makes the last piece empty, so "dir\" returns "".
        Dim sStringParts() As String = sFile.Split(New Char() {"\"c, "/"c})
        Return sStringParts(sStringParts.Length - 1)
    End Function 'GetFileWithoutPath
    '<MethodDocumentation(Propose:=>Returns the string inside the delimeters sBeginDelimiter and
    'sEndDelimiter found after the position nStart (if is not -1) inside the
    'string sEvaluateString.
    'Also removes this string from the sEvaluateString and returns it</MethodDocumentation>
    Public Function GetStringBetweenDelimiters(ByRef sEvaluateString As String, ByVal sBeginDelimiter As String, _
        ByVal sEndDelimiter As String, Optional ByVal nStart As Integer = -1) As String
        ' True while the scan is inside [..] or "..", where no delimiter checks run; all three
        ' characters flip the same flag.
        Dim bBetweenDelimiters As Boolean = False
        Dim nEndParentesisScript As Integer
        Dim sSeparatorString As String = ""
        Dim sDeleteCommentString As String = ""
        Dim sReturnString As String = ""
        ' nStart, when passed in, counts into this trimmed text, not into the caller's original
        ' string.
        sEvaluateString = sEvaluateString.Trim
        Dim ciii As Integer
        For ciii = 0 To sEvaluateString.Length - 1
            sSeparatorString = sEvaluateString.Substring(ciii, 1)
            Select Case sSeparatorString
                Case "[", Chr(34)
                    ' These characters skip the checks below but are still appended at the end of
                    ' the loop, so accumulated positions keep matching sEvaluateString.
                    bBetweenDelimiters = Not bBetweenDelimiters
                Case "]"
                    bBetweenDelimiters = Not bBetweenDelimiters
                Case Else
                    If Not bBetweenDelimiters Then
                        'Search for the parameter if nStart is -1
                        If nStart = -1 Then
                            ' If find the begin parameter
                            If sDeleteCommentString.ToUpper.IndexOf(sBeginDelimiter.ToUpper) > -1 Then

                                'then update nStart to be the next parameter
                                nStart = sDeleteCommentString.ToUpper.IndexOf(sBeginDelimiter.ToUpper) + sBeginDelimiter.Length
                                'And the close parentesis of script
                                nEndParentesisScript = sDeleteCommentString.ToUpper.LastIndexOf(sEndDelimiter.ToUpper)
                                'Checks if is a little void script
                                'eval('avoid script');
                                If nEndParentesisScript >= ciii - sEndDelimiter.Length _
                                    And nEndParentesisScript > nStart + sBeginDelimiter.Length Then
                                    'Gets the string
                                    sReturnString = sDeleteCommentString.Substring(nStart, nEndParentesisScript - nStart)
                                    'Deletes string inside argument and delimiters argument
                                    sEvaluateString = sEvaluateString.Substring( _
                                        nEndParentesisScript + sEndDelimiter.Length)
                                    Return sReturnString
                                End If
                            End If
                        Else
                            'Else Search for the text to the IndexOf position sBegin
                            'And the close parentesis of script
                            nEndParentesisScript = sDeleteCommentString.ToUpper.LastIndexOf(sEndDelimiter.ToUpper)
                            'Checks if is a little void script
                            'eval('avoid script');
                            If nEndParentesisScript >= ciii - sEndDelimiter.Length _
                                And nEndParentesisScript > nStart + sBeginDelimiter.Length Then
                                'Gets the string
                                sReturnString = sDeleteCommentString.Substring(nStart, nEndParentesisScript - nStart)
                                'Deletes string inside argument and delimiters argument
                                sEvaluateString = sEvaluateString.Substring( _
                                    nEndParentesisScript + sEndDelimiter.Length)
                                Return sReturnString
                            End If
                        End If
                    End If
            End Select
            sDeleteCommentString = sDeleteCommentString + sSeparatorString
        Next ciii
        ' Reached when the end delimiter is never followed by a plain character outside brackets;
        ' "(abc)" at the very end still returns "abc" and leaves "".
        nEndParentesisScript = sDeleteCommentString.ToUpper.LastIndexOf(sEndDelimiter.ToUpper)
        'If there is no close parenthesis! exit
        If nStart = -1 Then
            ' With no begin delimiter found, both the result and the input are emptied, which ends
            ' a caller's loop.
            sReturnString = ""
            sEvaluateString = ""
        Else
            sReturnString = sDeleteCommentString.Substring(nStart, nEndParentesisScript - nStart)
            sEvaluateString = sEvaluateString.Substring( _
                nEndParentesisScript + sEndDelimiter.Length)
        End If
        Return sReturnString
    End Function 'GetStringBetweenDelimiters
    Public Function CleanSQLCommentsAndDuplicateBlank(ByVal sStringToClean As String) As String
        ' iCleanCommentsOpen starts at 0, so the While body runs at least once.
        Dim iCleanCommentsOpen, iCleanCommentsClose As Integer
        'Cleaning the script
        'Remove the comments
        While iCleanCommentsOpen > -1
            'search the next comment start
            iCleanCommentsOpen = sStringToClean.IndexOf(scCOMMENT_START)
            If iCleanCommentsOpen > -1 Then
                iCleanCommentsClose = sStringToClean.IndexOf(scCOMMENT_FINISH, iCleanCommentsOpen)

                If iCleanCommentsClose > -1 Then
                    sStringToClean = sStringToClean.Substring(0, iCleanCommentsOpen) + _
                                     sStringToClean.Substring(iCleanCommentsClose + scCOMMENT_FINISH.length())
                Else
                    Exit While
                End If
            End If
        End While
        'Removes CR
        'RemoveDuplicateCharacters and CRLF
        Return GetStringWithoutRepetitionsAndCRLF(sStringToClean, " ")
    End Function 'CleanSQLCommentsAndDuplicateBlank
    ''' <summary>
    ''' Returns the text from just after "CREATE TABLE" up to, but not including, the parenthesis
    ''' that closes its column list, and cuts that part off the input.
    ''' </summary>
    Public Function GetStringCreateTable(ByRef sStringCreateTable As String) As String
        Dim sOneCharacter, sTableCreate As String
        Dim nOpenParentesisCount, nCreateTableBegin, nCreateTableEnd As Integer
        Dim nGoPosition As Integer
        Dim cii As Integer

        'Get only the create table SQL sentence
        'Gets the Create table until the end of his script
        'This goes from the tring begin of the create table until the next carriage Return
        'and the chr(10) is the enter of begin line
        'Finds the init code of the table
        nCreateTableBegin = sStringCreateTable.IndexOf(gcTABLE_START_CREATE)
        'ponemos cii en la primera posicion del primer parentesis abierto para iniciar los parentesis en uno
        cii = sStringCreateTable.IndexOf("(", nCreateTableBegin + 1) + 1
        'Width of open parenthesis found. When reach parentesis open add 1.
        'when reach parentesis clossed remove 1
        nOpenParentesisCount = 1
        'Finds the closed parenthesis sequence number
        If nCreateTableBegin >= 0 Then
            For cii = cii To sStringCreateTable.Length - 1
                sOneCharacter = sStringCreateTable.Substring(cii, 1)
                Select Case sOneCharacter
                    Case "("
                        nOpenParentesisCount = nOpenParentesisCount + 1
                    Case ")"
                        'decrease open parentesis
                        nOpenParentesisCount = nOpenParentesisCount - 1
                        'If it is the last Then exit
                        If nOpenParentesisCount = 0 Then
                            ' The counter reaches zero only at the parenthesis that matches the
                            ' first one, so nested type sizes such as varchar(10) do not end the
                            ' scan.
                            nCreateTableEnd = cii
                            Exit For
                        End If
                End Select
            Next cii
            ' A column list that never closes empties both the result and the input.
            If nOpenParentesisCount >= 1 Then
                sTableCreate = ""
                sStringCreateTable = ""
            Else
                'En caso de que haya un GO marcado
                'antes del final del parentesis lo descartamos
                nGoPosition = sStringCreateTable.IndexOf( _
                    gcTABLE_GO, nCreateTableBegin)
                ' When a standalone GO appears before the closing parenthesis, the result becomes
                ' everything after that GO and the input is cleared.
                If nGoPosition > -1 And nGoPosition < nCreateTableEnd Then
                    sTableCreate = sStringCreateTable.Substring( _
                        nGoPosition + gcTABLE_GO.length)
                    sStringCreateTable = ""
                Else
                    nCreateTableBegin = nCreateTableBegin + _
                                        gcTABLE_START_CREATE.Length
                    ' Worked example: "CREATE TABLE dbo.T (a int, b int) GO" has its closing
                    ' parenthesis at 32, so the result is " dbo.T (a int, b int" (from 12, length
                    ' 20) and the input becomes " GO".
                    nCreateTableEnd = cii
                    'make the substring that make the create table sentence and the rest of the script
                    sTableCreate = sStringCreateTable.Substring(nCreateTableBegin, nCreateTableEnd - nCreateTableBegin)
                    If sStringCreateTable.Length <= nCreateTableEnd Then
                        sStringCreateTable = ""
                    Else
                        ' The closing parenthesis itself is dropped from both the result and the
                        ' rest of the input.
                        sStringCreateTable = sStringCreateTable.Substring(nCreateTableEnd + 1)
                    End If
                End If
            End If
        End If
        Return sTableCreate
    End Function 'GetStringCreateTable
    ''' <summary>
    ''' Collapses each run of sCharRepeted into one copy, so "a   b" with " " gives "a b"; only a
    ''' one-character argument can match a single character.
    ''' </summary>
    Public Function GetStringWithoutRepetitions(ByVal sProcessSring As String, ByVal sCharRepeted As String) As String
        Dim sPreviusSeparatorString As String = ""
        Dim sProcesedSringResult As String = ""
        If sProcessSring.Length > 0 Then
            Dim ciii As Integer
            For ciii = 0 To sProcessSring.Length - 1
                If sProcessSring.Substring(ciii, 1) = sCharRepeted Then
                    If sProcessSring.Substring(ciii, 1) <> sPreviusSeparatorString Then
                        sProcesedSringResult += sProcessSring.Substring(ciii, 1)
                    End If
                Else
                    sProcesedSringResult += sProcessSring.Substring(ciii, 1)
                End If
                ' The previous character is taken from the input, not from the output.
                sPreviusSeparatorString = sProcessSring.Substring(ciii, 1)
            Next ciii
        End If
        Return sProcesedSringResult
    End Function 'GetStringWithoutRepetitions
    '<MethodDocumentation(Propose:=>Remove the sCharRepeted from a sProcessSring if the sCharRepeted is repeted</MethodDocumentation>
    Public Function GetStringWithoutRepetitionsAndCRLF(ByVal sProcessSring As String, ByVal sCharRepeted As String) As String
        Dim sSeparatorString As String
        Dim sPreviusSeparatorString As String = ""
        Dim sProcesedSringResult As String = ""
        If sProcessSring.Length > 0 Then
            Dim ciii As Integer
            For ciii = 0 To sProcessSring.Length - 1
                sSeparatorString = sProcessSring.Substring(ciii, 1)
                ' Duplicates are judged against the previous input character, so in "a\r\n b" the
                ' space after the line feed is kept and the result is "a  b".
                If sSeparatorString = sCharRepeted Then
                    If sSeparatorString <> sPreviusSeparatorString Then
                        sProcesedSringResult += sSeparatorString
                    End If
                ElseIf sSeparatorString = vbLf Then
                    sProcesedSringResult += " "
                ElseIf sSeparatorString <> vbCr And sSeparatorString <> vbTab Then
                    sProcesedSringResult += sSeparatorString
                End If
                ' A dropped tab or carriage return still becomes the previous character, which
                ' breaks a run of blanks around it.
                sPreviusSeparatorString = sSeparatorString
            Next ciii
        End If
        Return sProcesedSringResult
    End Function 'GetStringWithoutRepetitionsAndCRLF
    ''' <summary>
    ''' Returns the text before the first separator found outside brackets and quotes; with
    ''' bDeleteString the input keeps only what follows that separator.
    ''' </summary>
    Public Function GetSQLStringBeforeSeparator(ByRef sStringToProcess As String, ByVal sSeparator As String, Optional ByVal bDeleteString As Boolean = False) As String
        Dim bBetweenDelimiters As Boolean = False
        Dim sSeparatorString As String = ""
        Dim sActualString As String = ""
        Dim sReturnString As String = ""
        ' Trimmed first so that positions in sActualString match the input when it is cut.
        sStringToProcess = sStringToProcess.Trim
        Dim ciii As Integer
        For ciii = 0 To sStringToProcess.Length - 1
            sSeparatorString = sStringToProcess.Substring(ciii, 1)
            Select Case sSeparatorString
                Case "[", Chr(34)
                    bBetweenDelimiters = Not bBetweenDelimiters
                Case "]"
                    bBetweenDelimiters = Not bBetweenDelimiters
                Case Else
                    If Not bBetweenDelimiters Then
                        ' The test runs on the character after the separator; with "," and "a,b",
                        ' at "b" the accumulated text is "a," and 1 + 1 >= 2 holds, so "a" is
                        ' returned and the input becomes "b".
                        If (sActualString.LastIndexOf(sSeparator) + 1) >= ciii And sActualString.LastIndexOf(sSeparator) > -1 Then
                            sReturnString = sActualString.Substring(0, sActualString.LastIndexOf(sSeparator))
                            If bDeleteString Then
                                sStringToProcess = sStringToProcess.Substring(sActualString.LastIndexOf(sSeparator) + sSeparator.Length())
                            End If

                            Return sReturnString
                        End If
                    End If
            End Select
            sActualString += sSeparatorString
        Next ciii
        ' No separator found: the whole trimmed text is returned, and a trailing separator such as
        ' in "a," stays in it.
        sReturnString = sActualString
        If bDeleteString Then
            ' After the loop ciii equals the length, so the input becomes "" (also for empty
            ' input, where ciii stays 0).
            sStringToProcess = sStringToProcess.Substring(ciii)
        End If
        Return sReturnString
    End Function 'GetSQLStringBeforeSeparator
End Module 'GlobalVariablesFunctions
