' Turns SQL script text into documentation objects and then into HTML pages. FindReservedWords is
' given text in sWord on each call and, using state kept between calls, reports whether a
' recognised statement is starting, still running or ending. AnalizaSQLLine takes a finished
' statement and its type and parses it into Table, View, StoreProcedure, Trigger, RuleAndDefault
' or Type objects, which it keeps in the form's collections keyed by name. cmdGenerate_Click then
' calls one HTML generator per checked object kind and writes a frame page and a menu page.
' Statements must be analysed in script order, because ALTER TABLE, index and bind statements look
' up objects that earlier statements added.
Imports System.IO

Partial Public Class frmLoadSQLProject
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works as a small state machine. Outside a statement, the trimmed, upper-cased text is
    ''' compared with the start constants. Inside one, the opening type is returned until a closing
    ''' word ends it. Through ByRef it also rewrites sWord, clearing the start words or cutting off
    ''' the trailing GO.
    ''' </summary>
    Public Function FindReservedWords(ByRef sWord As String) As genumSentenceType
        ' True between a recognised start and its closing GO or DROP. It is a Static local in an
        ' instance method, so it lasts across calls on the same form instance.
        Static bMoreThanOneWord As Boolean = False
        ' Type of the statement currently open. Inside a statement it is returned for every call
        ' that does not close it.
        Static enumCurrentSentence As genumSentenceType
        Dim nLocation As Integer
        Dim enumFoundSentence As genumSentenceType

        ' Default result inside a statement. The Else branch replaces it with NO_WORD or a newly
        ' found start type.
        enumFoundSentence = enumCurrentSentence

        ' Inside a sentence, the start type is returned for each word until the trimmed,
        ' upper-cased text ends with gcGO as a word of its own, so a name such as Cargo does not
        ' end it. The text comes back in sWord without the GO and trimmed, and the call returns GO.
        If bMoreThanOneWord = True Then
            ' Example, assuming gcGO is GO: a trimmed text "x) GO" gives nLocation 5 - 2 = 3.
            ' Substring(3) is "GO" and the character at 2 is a space, so sWord becomes "x) ". When
            ' nLocation is negative, the text is shorter than gcGO and cannot end the statement.
            nLocation = sWord.Trim.Length - gcGO.length
            If nLocation > -1 Then
                If sWord.Trim.ToUpper.Substring(nLocation) = gcGO AndAlso (nLocation = 0 OrElse Char.IsWhiteSpace(sWord.Trim, nLocation - 1)) Then
                    sWord = sWord.Trim.Substring(0, nLocation)
                    enumFoundSentence = genumSentenceType.GO
                    bMoreThanOneWord = False
                End If
            End If
            ' An ALTER TABLE whose text ends with gcDROP returns NO_WORD and closes the statement.
            ' This check runs after the GO check, so it overrides a GO result from the same call.
            If enumCurrentSentence = genumSentenceType.ALTER_TABLE Then
                nLocation = sWord.Trim.Length - gcDROP.length
                If nLocation > -1 Then
                    If sWord.Trim.ToUpper.Substring(nLocation) = gcDROP Then
                        enumFoundSentence = genumSentenceType.NO_WORD
                        bMoreThanOneWord = False
                    End If
                End If
            End If
        Else
            ' Outside a statement, any text matching none of the start constants returns NO_WORD
            ' and leaves sWord unchanged.
            enumFoundSentence = genumSentenceType.NO_WORD
            Select Case sWord.Trim.ToUpper
                ' A bare CREATE or ALTER returns WORD_INCOMPLETE without setting the flag, so the
                ' next call is compared against the start constants again. sWord is left as it
                ' was.
                Case gcCREATE, gcALTER
                    enumFoundSentence = genumSentenceType.WORD_INCOMPLETE
                ' GRANT opens a statement but, unlike the cases below, keeps its text in sWord.
                Case gcGRANT
                    enumFoundSentence = genumSentenceType.GRANT
                    bMoreThanOneWord = True
                ' Each start from here on clears sWord through ByRef, so the caller gets an empty
                ' string in place of the start words.
                Case gcTABLE_START_CREATE
                    enumFoundSentence = genumSentenceType.CREATE_TABLE
                    sWord = ""
                    bMoreThanOneWord = True
                Case gcTABLE_START_ALTER
                    enumFoundSentence = genumSentenceType.ALTER_TABLE
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcVIEW_START_CREATE
                    enumFoundSentence = genumSentenceType.CREATE_VIEW
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcSP_START_CREATE
                    enumFoundSentence = genumSentenceType.CREATE_SP
                    bMoreThanOneWord = True
                    sWord = ""
                ' Both stored-procedure start constants lead to the same CREATE_SP type.
                Case gcSP_START_CREATE_COMPLETE
                    enumFoundSentence = genumSentenceType.CREATE_SP
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcTRIGGER_START_CREATE
                    enumFoundSentence = genumSentenceType.CREATE_TRIGGER
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcCREATE_DEFAULT
                    enumFoundSentence = genumSentenceType.CREATE_DEFAULT
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcSP_BINDEFAULT
                    enumFoundSentence = genumSentenceType.SP_BINDEFAULT
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcCREATE_RULE
                    enumFoundSentence = genumSentenceType.CREATE_RULE
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcSP_ADDTYPE
                    enumFoundSentence = genumSentenceType.SP_ADDTYPE
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcSP_BINDRULE
                    enumFoundSentence = genumSentenceType.SP_BINDRULE
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcCREATE_INDEX
                    enumFoundSentence = genumSentenceType.CREATE_INDEX
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcCREATE_UNIQUE_INDEX
                    enumFoundSentence = genumSentenceType.CREATE_UNIQUE_INDEX
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcCREATE_CLUSTERED_INDEX
                    enumFoundSentence = genumSentenceType.CREATE_CLUSTERED_INDEX
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcCREATE_NONCLUSTERED_INDEX
                    enumFoundSentence = genumSentenceType.CREATE_NONCLUSTERED_INDEX
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcCREATE_UNIQUE_CLUSTERED_INDEX
                    enumFoundSentence = genumSentenceType.CREATE_UNIQUE_CLUSTERED_INDEX
                    bMoreThanOneWord = True
                    sWord = ""
                Case gcCREATE_UNIQUE_NONCLUSTERED_INDEX
                    enumFoundSentence = genumSentenceType.CREATE_UNIQUE_NONCLUSTERED_INDEX
                    bMoreThanOneWord = True
                    sWord = ""
            End Select
            ' The current type is stored only outside a statement, so once a statement opens its
            ' type stays fixed until GO or DROP closes it.
            enumCurrentSentence = enumFoundSentence
        End If

        Return enumFoundSentence
    End Function
    ''' <summary>
    ''' Dispatches one complete statement by its type. CREATE statements build a new object and add
    ''' it under its Name. ALTER TABLE, index and bind statements parse only the target name and
    ''' then update an object that an earlier statement stored.
    ''' </summary>
    Private Sub AnalizaSQLLine(ByVal sSQLSentence As String, ByVal enumSentenceType As genumSentenceType)
        Dim oTable As Table
        Dim sTableName As String
        Dim oStoreProcedure As StoreProcedure
        Dim oTrigger As Trigger
        Dim oView As View
        Dim oType As Type
        Dim oRuleAndDefault As RuleAndDefault
        Dim oField As Field
        Dim sPrimaryIndex As String

        Select Case enumSentenceType
            Case genumSentenceType.CREATE_TABLE
                ' Each collection is created on first use, so a script without that kind of object
                ' leaves it Nothing.
                If ocTables Is Nothing Then
                    ocTables = New Collection
                End If
                oTable = New Table
                oTable.FillTableFromCreateString(sSQLSentence)
                ' Collection keys must be unique (and are compared case-insensitively), so a
                ' second table with the same name raises an error here.
                ocTables.Add(oTable, oTable.Name)
                ' The table name is used both as the list item's text and as its value.
                ocListTables.Add(New ListItem(oTable.Name, oTable.Name))
                oTable = Nothing

            Case genumSentenceType.ALTER_TABLE
                If ocTables Is Nothing Then
                    ocTables = New Collection
                End If
                oTable = New Table
                ' The temporary Table is used only to read the table name out of the ALTER
                ' statement. The constraint itself is added to the stored table.
                sTableName = oTable.FillTableFromAlterString(sSQLSentence)
                oTable = Nothing
                ' Needs the table's CREATE TABLE to have been analysed first, since
                ' Collection.Item raises an error for a missing key.
                ocTables.Item(sTableName).FillConstraint(sSQLSentence)

            Case genumSentenceType.CREATE_INDEX, genumSentenceType.CREATE_UNIQUE_INDEX, genumSentenceType.CREATE_CLUSTERED_INDEX, genumSentenceType.CREATE_NONCLUSTERED_INDEX, genumSentenceType.CREATE_UNIQUE_CLUSTERED_INDEX, genumSentenceType.CREATE_UNIQUE_NONCLUSTERED_INDEX
                If ocTables Is Nothing Then
                    ocTables = New Collection
                End If
                ' Maps the index type back to its start constant. For example, CREATE_UNIQUE_INDEX
                ' passes gcCREATE_UNIQUE_INDEX to CompleteIndex.
                If enumSentenceType = genumSentenceType.CREATE_INDEX Then
                    sPrimaryIndex = gcCREATE_INDEX
                ElseIf enumSentenceType = genumSentenceType.CREATE_NONCLUSTERED_INDEX Then
                    sPrimaryIndex = gcCREATE_NONCLUSTERED_INDEX
                ElseIf enumSentenceType = genumSentenceType.CREATE_UNIQUE_CLUSTERED_INDEX Then
                    sPrimaryIndex = gcCREATE_UNIQUE_CLUSTERED_INDEX
                ElseIf enumSentenceType = genumSentenceType.CREATE_UNIQUE_INDEX Then
                    sPrimaryIndex = gcCREATE_UNIQUE_INDEX
                ElseIf enumSentenceType = genumSentenceType.CREATE_UNIQUE_NONCLUSTERED_INDEX Then
                    sPrimaryIndex = gcCREATE_UNIQUE_NONCLUSTERED_INDEX
                ElseIf enumSentenceType = genumSentenceType.CREATE_CLUSTERED_INDEX Then
                    sPrimaryIndex = gcCREATE_CLUSTERED_INDEX
                End If
                oTable = New Table
                ' As with ALTER TABLE, a temporary Table yields only the table name, and the
                ' stored table must already exist.
                sTableName = oTable.FillIndexFromString(sSQLSentence)
                oTable = Nothing
                ocTables.Item(sTableName).CompleteIndex(sSQLSentence, sPrimaryIndex)

            Case genumSentenceType.CREATE_TRIGGER
                If ocTriggers Is Nothing Then
                    ocTriggers = New Collection
                End If
                oTrigger = New Trigger
                oTrigger.FillFromString(sSQLSentence)
                ocTriggers.Add(oTrigger, oTrigger.Name)
                oTrigger = Nothing

            Case genumSentenceType.CREATE_VIEW
                If ocViews Is Nothing Then
                    ocViews = New Collection
                End If
                oView = New View
                oView.FillFromString(sSQLSentence)
                ocViews.Add(oView, oView.Name)
                oView = Nothing

            Case genumSentenceType.CREATE_SP
                If ocStoreProcedures Is Nothing Then
                    ocStoreProcedures = New Collection
                End If
                oStoreProcedure = New StoreProcedure
                oStoreProcedure.FillFromString(sSQLSentence)
                ocStoreProcedures.Add(oStoreProcedure, oStoreProcedure.Name)
                oStoreProcedure = Nothing

            Case genumSentenceType.CREATE_DEFAULT
                If ocDefaults Is Nothing Then
                    ocDefaults = New Collection
                End If
                oRuleAndDefault = New RuleAndDefault
                oRuleAndDefault.FillFromCreateString(sSQLSentence)
                ocDefaults.Add(oRuleAndDefault, oRuleAndDefault.Name)
                oRuleAndDefault = Nothing
            Case genumSentenceType.SP_BINDEFAULT
                If ocDefaults Is Nothing Then
                    ocDefaults = New Collection
                End If
                oRuleAndDefault = New RuleAndDefault
                oRuleAndDefault.FillFromBindString(sSQLSentence)
                ' The binding statement has no expression of its own, so the expression is copied
                ' from the default stored by its earlier CREATE DEFAULT. That default must exist
                ' under the same name.
                oRuleAndDefault.Expresion = ocDefaults.Item(oRuleAndDefault.Name).Expresion
                ' A keyed Collection item cannot be replaced in place, so the old entry is removed
                ' and the bound copy is added under the same key.
                ocDefaults.Remove(oRuleAndDefault.Name)
                ocDefaults.Add(oRuleAndDefault, oRuleAndDefault.Name)
                ' An empty Table means the bind names no column. Otherwise that table and its
                ' field in FieldsColumn must both exist, and the field gets the default's name and
                ' expression.
                If oRuleAndDefault.Table <> "" Then
                    oTable = ocTables.Item(oRuleAndDefault.Table)
                    oField = oTable.FieldsColumn.Item(oRuleAndDefault.Field)
                    oField.DefaultUsed = oRuleAndDefault.Name
                    oField.DefaultValue = oRuleAndDefault.Expresion
                    oField = Nothing
                    oTable = Nothing
                End If
                oRuleAndDefault = Nothing

            Case genumSentenceType.CREATE_RULE
                If ocRules Is Nothing Then
                    ocRules = New Collection
                End If
                oRuleAndDefault = New RuleAndDefault
                oRuleAndDefault.FillFromCreateString(sSQLSentence)
                ocRules.Add(oRuleAndDefault, oRuleAndDefault.Name)
                oRuleAndDefault = Nothing
            Case genumSentenceType.SP_BINDRULE
                If ocRules Is Nothing Then
                    ocRules = New Collection
                End If
                oRuleAndDefault = New RuleAndDefault
                oRuleAndDefault.FillFromBindString(sSQLSentence)
                ' Same steps as for defaults: the expression comes from the earlier CREATE RULE,
                ' the entry is replaced, and a named column receives RuleUsed and RuleValue.
                oRuleAndDefault.Expresion = ocRules.Item(oRuleAndDefault.Name).Expresion
                ocRules.Remove(oRuleAndDefault.Name)
                ocRules.Add(oRuleAndDefault, oRuleAndDefault.Name)
                If oRuleAndDefault.Table <> "" Then
                    oTable = ocTables.Item(oRuleAndDefault.Table)
                    oField = oTable.FieldsColumn.Item(oRuleAndDefault.Field)
                    oField.RuleUsed = oRuleAndDefault.Name
                    oField.RuleValue = oRuleAndDefault.Expresion
                    oField = Nothing
                    oTable = Nothing
                End If
                oRuleAndDefault = Nothing

            Case genumSentenceType.SP_ADDTYPE
                If ocTypes Is Nothing Then
                    ocTypes = New Collection
                End If
                ' Because Type is constructed with New, this is the program's own Type class
                ' rather than the abstract System.Type.
                oType = New Type
                oType.FillFromString(sSQLSentence)
                ocTypes.Add(oType, oType.Name)
                oType = Nothing

        End Select

    End Sub

    ''' <summary>
    ''' Writes the documentation into txtOutputPath. Object pages go into a subfolder named after
    ''' sSQLFile plus "_Files", and a frame page goes beside that folder.
    ''' </summary>
    Private Sub cmdGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenerate.Click

        ' Without an output path nothing is created and no progress form is shown.
        If txtOutputPath.Text = "" Then
            MessageBox.Show("Please, choose the output directory first !!", "Atention", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The progress form is owned by this form and centred on it. Refresh makes the status text
        ' appear before the long work blocks the UI thread.
        oFrmProgress = New frmProgressIndicator()
        oFrmProgress.Owner = Me
        oFrmProgress.StartPosition = FormStartPosition.CenterParent
        oFrmProgress.Show()
        oFrmProgress.lblStatus.Text = "Preparing files..."
        oFrmProgress.Refresh()

        Cursor.Current = Cursors.WaitCursor

        ' Every page writer below, and Menu.htm, write into this folder, so it has to exist before
        ' any of them runs.
        If Not (Directory.Exists(txtOutputPath.Text & "\" & sSQLFile & "_Files")) Then
            Directory.CreateDirectory(txtOutputPath.Text & "\" & sSQLFile & "_Files")
        End If

        ' Each page is generated in its own Try, so one failing page is reported and the following
        ' pages are still attempted. The progress form stays open for them until the end.
        Try
            If chkTables.Checked = True Then
                GenerateHTMLTableFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        Try
            If chkViews.Checked = True Then
                GenerateHTMLViewFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        Try
            If chkStoresProcedures.Checked = True Then
                GenerateHTMLSPFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        Try
            If chkTriggers.Checked = True Then
                GenerateHTMLTriggerFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        ' The field, index and foreign-key pages are also controlled by chkTables, since they come
        ' from the same table objects.
        Try
            If chkTables.Checked = True Then
                GenerateHTMLFieldFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        Try
            If chkTables.Checked = True Then
                GenerateHTMLIndexFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        Try
            If chkTables.Checked = True Then
                GenerateHTMLFKFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        Try
            If chkRules.Checked = True Then
                GenerateHTMLRulesFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        Try
            If chkDefaults.Checked = True Then
                GenerateHTMLDefaultsFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        Try
            If chkUserDataTypes.Checked = True Then
                GenerateHTMLTypesFile()
            End If
            Me.lblStatus.Refresh()
            Me.Refresh()
        Catch oEx As Exception
            Cursor.Current = Cursors.Default
            lblStatus.Text = ""
            MessageBox.Show("Error:" & oEx.Message)
        End Try

        oFrmProgress.lblStatus.Text = "Generating Frame..."
        ' The progress bar is set to fixed values only for the last two steps, 95 for the frame
        ' and 100 for the menu.
        oFrmProgress.pbProgram.Value = 95
        oFrmProgress.Refresh()

        ' Example: an output path C:\Docs and sSQLFile "shop" give C:\Docs\frame_shop.htm here and
        ' C:\Docs\shop_Files\Menu.htm below.
        Dim sFilePathAndName As String = txtOutputPath.Text & "\frame_" & sSQLFile & ".htm"
        Dim oStreamContainer As StreamWriter

        ' File.Delete does not raise an error when the file is absent, so an old page is cleared
        ' before the new one is written.
        File.Delete(sFilePathAndName)
        oStreamContainer = File.CreateText(sFilePathAndName)
        ' The frame page's whole content comes from GenerateContainerHTML as one string written in
        ' a single line.
        oStreamContainer.WriteLine(GenerateContainerHTML(sSQLFile))
        oStreamContainer.Close()

        oFrmProgress.lblStatus.Text = "Generating Menu..."
        oFrmProgress.pbProgram.Value = 100
        oFrmProgress.Refresh()

        sFilePathAndName = txtOutputPath.Text & "\" & sSQLFile & "_Files\Menu.htm"
        File.Delete(sFilePathAndName)
        oStreamContainer = File.CreateText(sFilePathAndName)
        oStreamContainer.WriteLine(GenerateMenuHTML(sSQLFile))
        oStreamContainer.Close()

        ' The cursor and status text are reset before the completion message. The progress form
        ' closes only after that message is dismissed.
        Cursor.Current = Cursors.Default
        Me.lblStatus.Text = ""
        MessageBox.Show("Generation Complete...!!!", "Atention", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        oFrmProgress.Close()
        oFrmProgress = Nothing

    End Sub

End Class
