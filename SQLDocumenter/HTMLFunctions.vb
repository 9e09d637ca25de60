Option Explicit On

Imports System

Module HTMLFunctions

#Region " Convert to HTML Functions "

    '-= ProcessSQLToHTML
    '------------------------------------------------------------------------------
    '=- This function process a string containing T-SQL and transforms it
    '=- to HTML with the determined colors.
    '------------------------------------------------------------------------------
    Function ProcessSQLToHTML(ByVal sStringProcessed As String) As String
        ' Callers must pass at least one character. The loop body runs before the length test, so
        ' an empty string makes Substring throw.
        Dim nCount As Integer
        Dim bStartFieldDelimiter As Boolean = False
        Dim bStartComment As Boolean
        Dim bStartCommentInLine As Boolean
        Dim bStartLiteral As Boolean
        Dim sCharacter As String
        Dim sBuffer As String = ""
        ' Output is wrapped in PRE so tabs and line breaks copied from the input keep their layout
        ' in the browser.
        Dim sReturnString As String = "<PRE>"

        '----------------------------------------------------
        'Go around the charcters
        '----------------------------------------------------
        Do
            '----------------------------------------------------
            'Assign the current character
            '----------------------------------------------------
            sCharacter = sStringProcessed.Substring(nCount, 1)

            '----------------------------------------------------
            'Select the action it has to be done
            '----------------------------------------------------
            Select Case sCharacter
                'Literature delimiter
                Case "'"
                    ' Inside a comment a quote is plain text. Elsewhere each quote flips the
                    ' literal state. The opening quote first flushes a pending word as code, and
                    ' the closing quote writes the buffered literal text and ends the Literals font
                    ' opened here.
                    If bStartComment Or bStartCommentInLine Then
                        sBuffer &= sCharacter
                    Else
                        If Not bStartLiteral Then
                            '-- Process it as a word...
                            If sBuffer <> "" Then
                                sReturnString &= ProcessWord(bStartFieldDelimiter, bStartLiteral, bStartCommentInLine, bStartComment, nCount, sStringProcessed, sBuffer)
                            End If
                            sReturnString &= "<font class='Literals'>" & sCharacter
                        Else
                            sReturnString &= sBuffer.Replace("<", "&lt;").Replace(">", "&gt;") & sCharacter & "</font>"
                        End If
                        bStartLiteral = Not bStartLiteral
                        sBuffer = ""
                    End If

                Case "[", "]", """"
                    ' Either bracket flips the same flag as a double quote, the quoted identifier
                    ' delimiter, so the flag only tracks alternation, not which delimiter opened
                    ' the name. The text buffered since the last space, such as the "=" of "a=[b]",
                    ' is written first, escaped, and then the delimiter.
                    bStartFieldDelimiter = Not bStartFieldDelimiter
                    sReturnString &= sBuffer.Replace("<", "&lt;").Replace(">", "&gt;") & "<font class='Delimiters'>" & sCharacter & "</font>"
                    sBuffer = ""

                Case "(", ")", ",", "."
                    If Not bStartComment Then
                        '-- Process it as a word...
                        If sBuffer <> "" Then
                            ' The pending word is flushed first so the delimiter lands after it in
                            ' the output.
                            sReturnString &= ProcessWord(bStartFieldDelimiter, bStartLiteral, bStartCommentInLine, bStartComment, nCount, sStringProcessed, sBuffer)
                        End If

                        sReturnString &= "<font class='Delimiters'>" & sCharacter & "</font>"
                        sBuffer = ""
                    Else
                        ' Inside a block comment they are kept as comment text.
                        sBuffer &= sCharacter
                    End If

                Case " ", vbTab, vbCr, vbLf
                    '-- Process it as a word...
                    sBuffer = sBuffer.Trim
                    If sBuffer <> "" Then
                        sReturnString &= ProcessWord(bStartFieldDelimiter, bStartLiteral, bStartCommentInLine, bStartComment, nCount, sStringProcessed, sBuffer)
                    End If
                    ' ProcessWord already appends gcHTML_SPACE after each word, so a space or tab
                    ' is written only when no word was pending. A line feed always ends the line.
                    If sBuffer = "" Or sCharacter = vbLf Then
                        Select Case sCharacter
                            Case " "
                                sReturnString &= gcHTML_SPACE
                            Case vbTab
                                sReturnString &= vbTab
                            ' vbCr writes nothing and vbLf writes vbCrLf, so both LF and CRLF
                            ' input end as one CRLF.
                            Case vbLf
                                ' A line comment runs to the end of the line, so the Comments font
                                ' left open by ProcessWord is closed here.
                                If bStartCommentInLine Then
                                    bStartCommentInLine = False
                                    sReturnString &= "</font>"
                                End If
                                sReturnString &= vbCrLf
                        End Select
                    End If
                    sBuffer = ""
                Case Else
                    '-- Still in the previous word
                    sBuffer &= sCharacter
            End Select
            nCount += 1
        Loop While nCount < sStringProcessed.Length

        ' Flush the last word when the input does not end in whitespace or a delimiter.
        If sBuffer <> "" Then
            '-- Process it as a word...
            sReturnString &= ProcessWord(bStartFieldDelimiter, bStartLiteral, bStartCommentInLine, bStartComment, nCount, sStringProcessed, sBuffer)
        End If

        '----------------------------------------------------
        'Add the end values
        '----------------------------------------------------
        sReturnString &= "</PRE>"

        Return sReturnString
    End Function

#End Region

#Region " Return HTML Keyword "

    '-= ReturnHTMLKeyword
    '------------------------------------------------------------------------------
    '=- This funtion return the SQL reserved key word converted to HTML element.
    '=- Process:
    '=-      - Look into the occReservedWords collection if not found return
    '=-        the passes word.
    '=- Parameters:
    '=-      Entry: sWord = String to process.
    '=-      Returns: sHTML = Process string with HTML as substitution
    '------------------------------------------------------------------------------
    Private Function ReturnHTMLKeyword(ByVal sWord As String) As String
        '----------------------------------------------------
        'Search if the word is in the collecti√≥n of reserved words
        '----------------------------------------------------
        If ocReservedWords.Contains(sWord.ToUpper.Trim) Then
            ' The key is the word upper-cased and trimmed, and the stored Description is returned
            ' in place of the word.
            Return CType(ocReservedWords(sWord.ToUpper.Trim), ListItem).Description
        Else
            ' Words not in the list come back unchanged and untrimmed.
            Return sWord
        End If

    End Function

#End Region

#Region " Process Word "

    '-= ProcessWord
    '------------------------------------------------------------------------------
    '=- This function process a string containing T-SQL and transforms the 
    '=- passed word to HTML with the colors determined.
    '=- Process:
    '=-      - Change the color of the Delimiters, Literal, SQL Reserved words and data types
    '=- Parameters:
    '=-      Entry: bStartFieldDelimiter = Start value of field delimiters
    '=-             bStartLiteral = Start value of Literals
    '=-             bStartComment = Start value of comments
    '=-             bStartCommentInLine = Start value of comments
    '=-             nCount = Actual processing position
    '=-             sStringProcessed = String processed
    '=-      Returns: sWord = Process can't be determined.
    '------------------------------------------------------------------------------
    Private Function ProcessWord(ByRef bStartFieldDelimiter As Boolean, _
                ByRef bStartLiteral As Boolean, _
                ByRef bStartCommentInLine As Boolean, _
                ByRef bStartComment As Boolean, _
                ByRef nCount As Integer, _
                ByVal sStringProcessed As String, _
                ByVal sWord As String) As String
        '-- Variables needed
        Dim sReturnVariable As String = ""
        Dim sComment As String = ""

        If bStartLiteral Then
            sReturnVariable = ("<font class='Literals'>" & sWord.Replace("<", "&lt;").Replace(">", "&gt;") & "</font>") & gcHTML_SPACE
        ElseIf bStartFieldDelimiter Then
            ' Text inside a delimited name gets no keyword lookup, so a name spelled like a
            ' reserved word stays plain.
            sReturnVariable = sWord.Replace("<", "&lt;").Replace(">", "&gt;") & gcHTML_SPACE
        Else
            ' Code and comment text is escaped once, here, before any markup is added to it.
            sWord = sWord.Replace("<", "&lt;").Replace(">", "&gt;")

            '-- Ok, look if there is a comment start...
            If sWord.IndexOf(scCOMMENT_STARTLINE) > -1 Then
                '-- Output what is before the comment...
                sComment = sWord.Substring(0, CType(sWord.IndexOf(scCOMMENT_STARTLINE), Integer))
                sComment = CType(IIf(sComment = "", "", ReturnHTMLKeyword(sComment)), String)

                '-- And now the comment...
                sWord = sWord.Substring(CType(sWord.IndexOf(scCOMMENT_STARTLINE), Integer))
                ' The Comments font is left open, and ProcessSQLToHTML closes it at the next line
                ' feed.
                sWord = "<font class='Comments'>" & sWord
                bStartCommentInLine = True
            End If

            '-- Ok, look if there is a comment start...
            If sWord.IndexOf(scCOMMENT_START) > -1 Then
                '-- Output what is before the comment...
                sComment = sWord.Substring(0, CType(sWord.IndexOf(scCOMMENT_START), Integer))
                sComment = CType(IIf(sComment = "", "", ReturnHTMLKeyword(sComment)), String)

                '-- And now the comment...
                sWord = sWord.Substring(CType(sWord.IndexOf(scCOMMENT_START), Integer))
                ' This font stays open until a word containing scCOMMENT_FINISH is processed,
                ' possibly many calls later.
                sWord = ("<font class='Comments'>" & sWord) & gcHTML_SPACE
                bStartComment = True
            End If

            '-- Ok, look if there is a comment end...
            If sWord.IndexOf(scCOMMENT_FINISH) > -1 Then
                '-- Output the comment up to its end, after any code that came before it...
                sComment &= sWord.Substring(0, CType(sWord.IndexOf(scCOMMENT_FINISH) + scCOMMENT_FINISH.length, Integer)) & "</font>"

                '-- And now what follows the comment...
                If sWord.length = scCOMMENT_FINISH.length Then
                    sWord = ""
                Else
                    ' Whatever follows the marker in the same word is emitted outside the comment.
                    sWord = sWord.Substring(CType((sWord.IndexOf(scCOMMENT_FINISH) + scCOMMENT_FINISH.length), Integer)) & gcHTML_SPACE
                End If
                bStartComment = False
            End If

            ' While either kind of comment is open, the word is emitted with no keyword
            ' highlighting.
            If bStartComment Or bStartCommentInLine Then
                sReturnVariable = (sComment & sWord) & gcHTML_SPACE
            Else
                sReturnVariable = (sComment & ReturnHTMLKeyword(sWord)) & gcHTML_SPACE
            End If
        End If

        Return sReturnVariable
    End Function

#End Region

End Module
