Imports System.IO

Partial Public Class frmLoadSQLProject
    Inherits System.Windows.Forms.Form

#Region "Class variables"

    'Containers

#End Region


#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.fdOpenFile = New System.Windows.Forms.OpenFileDialog
        Me.cmdClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdConfiguration = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lstTables = New System.Windows.Forms.ListBox
        Me.cmdAbout = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtOutputPath = New System.Windows.Forms.TextBox
        Me.cmdOutputFile = New System.Windows.Forms.Button
        Me.cmdGetFiles = New System.Windows.Forms.Button
        Me.cmdGenerate = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdNoneTypes = New System.Windows.Forms.Button
        Me.cmdAllTypes = New System.Windows.Forms.Button
        Me.chkUserDataTypes = New System.Windows.Forms.CheckBox
        Me.chkTriggers = New System.Windows.Forms.CheckBox
        Me.chkRules = New System.Windows.Forms.CheckBox
        Me.chkDefaults = New System.Windows.Forms.CheckBox
        Me.chkStoresProcedures = New System.Windows.Forms.CheckBox
        Me.chkViews = New System.Windows.Forms.CheckBox
        Me.chkTables = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(14, 384)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(324, 20)
        Me.lblStatus.TabIndex = 19
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(342, 384)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 17
        Me.cmdClose.Text = "Close"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdConfiguration, Me.GroupBox3, Me.cmdAbout, Me.Label1, Me.txtOutputPath, Me.cmdOutputFile, Me.cmdGetFiles, Me.cmdGenerate, Me.GroupBox2})
        Me.GroupBox1.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(412, 368)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        '
        'cmdConfiguration
        '
        Me.cmdConfiguration.Location = New System.Drawing.Point(244, 16)
        Me.cmdConfiguration.Name = "cmdConfiguration"
        Me.cmdConfiguration.Size = New System.Drawing.Size(80, 23)
        Me.cmdConfiguration.TabIndex = 19
        Me.cmdConfiguration.Text = "Configuration"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstTables})
        Me.GroupBox3.Location = New System.Drawing.Point(176, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(228, 260)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Tables: "
        '
        'lstTables
        '
        Me.lstTables.Location = New System.Drawing.Point(12, 20)
        Me.lstTables.Name = "lstTables"
        Me.lstTables.Size = New System.Drawing.Size(208, 225)
        Me.lstTables.TabIndex = 20
        '
        'cmdAbout
        '
        Me.cmdAbout.Location = New System.Drawing.Point(324, 16)
        Me.cmdAbout.Name = "cmdAbout"
        Me.cmdAbout.Size = New System.Drawing.Size(80, 23)
        Me.cmdAbout.TabIndex = 16
        Me.cmdAbout.Text = "About..."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 324)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Output Path"
        '
        'txtOutputPath
        '
        Me.txtOutputPath.Enabled = False
        Me.txtOutputPath.Location = New System.Drawing.Point(8, 340)
        Me.txtOutputPath.Name = "txtOutputPath"
        Me.txtOutputPath.Size = New System.Drawing.Size(372, 20)
        Me.txtOutputPath.TabIndex = 10
        Me.txtOutputPath.Text = ""
        '
        'cmdOutputFile
        '
        Me.cmdOutputFile.Location = New System.Drawing.Point(384, 340)
        Me.cmdOutputFile.Name = "cmdOutputFile"
        Me.cmdOutputFile.Size = New System.Drawing.Size(20, 20)
        Me.cmdOutputFile.TabIndex = 13
        Me.cmdOutputFile.Text = "..."
        '
        'cmdGetFiles
        '
        Me.cmdGetFiles.Location = New System.Drawing.Point(8, 16)
        Me.cmdGetFiles.Name = "cmdGetFiles"
        Me.cmdGetFiles.Size = New System.Drawing.Size(80, 23)
        Me.cmdGetFiles.TabIndex = 2
        Me.cmdGetFiles.Text = "Get Files"
        '
        'cmdGenerate
        '
        Me.cmdGenerate.Location = New System.Drawing.Point(88, 16)
        Me.cmdGenerate.Name = "cmdGenerate"
        Me.cmdGenerate.Size = New System.Drawing.Size(80, 23)
        Me.cmdGenerate.TabIndex = 7
        Me.cmdGenerate.Text = "Generate"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdNoneTypes, Me.cmdAllTypes, Me.chkUserDataTypes, Me.chkTriggers, Me.chkRules, Me.chkDefaults, Me.chkStoresProcedures, Me.chkViews, Me.chkTables})
        Me.GroupBox2.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 260)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Choose: "
        '
        'cmdNoneTypes
        '
        Me.cmdNoneTypes.Location = New System.Drawing.Point(48, 20)
        Me.cmdNoneTypes.Name = "cmdNoneTypes"
        Me.cmdNoneTypes.Size = New System.Drawing.Size(40, 20)
        Me.cmdNoneTypes.TabIndex = 35
        Me.cmdNoneTypes.Text = "None"
        '
        'cmdAllTypes
        '
        Me.cmdAllTypes.Location = New System.Drawing.Point(8, 20)
        Me.cmdAllTypes.Name = "cmdAllTypes"
        Me.cmdAllTypes.Size = New System.Drawing.Size(40, 20)
        Me.cmdAllTypes.TabIndex = 34
        Me.cmdAllTypes.Text = "All"
        '
        'chkUserDataTypes
        '
        Me.chkUserDataTypes.Checked = True
        Me.chkUserDataTypes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUserDataTypes.Location = New System.Drawing.Point(8, 220)
        Me.chkUserDataTypes.Name = "chkUserDataTypes"
        Me.chkUserDataTypes.Size = New System.Drawing.Size(132, 16)
        Me.chkUserDataTypes.TabIndex = 33
        Me.chkUserDataTypes.Text = "User Data Types"
        '
        'chkTriggers
        '
        Me.chkTriggers.Checked = True
        Me.chkTriggers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTriggers.Location = New System.Drawing.Point(8, 192)
        Me.chkTriggers.Name = "chkTriggers"
        Me.chkTriggers.Size = New System.Drawing.Size(132, 16)
        Me.chkTriggers.TabIndex = 32
        Me.chkTriggers.Text = "Triggers"
        '
        'chkRules
        '
        Me.chkRules.Checked = True
        Me.chkRules.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRules.Location = New System.Drawing.Point(8, 164)
        Me.chkRules.Name = "chkRules"
        Me.chkRules.Size = New System.Drawing.Size(132, 16)
        Me.chkRules.TabIndex = 31
        Me.chkRules.Text = "Rules"
        '
        'chkDefaults
        '
        Me.chkDefaults.Checked = True
        Me.chkDefaults.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefaults.Location = New System.Drawing.Point(8, 136)
        Me.chkDefaults.Name = "chkDefaults"
        Me.chkDefaults.Size = New System.Drawing.Size(132, 16)
        Me.chkDefaults.TabIndex = 30
        Me.chkDefaults.Text = "Defaults"
        '
        'chkStoresProcedures
        '
        Me.chkStoresProcedures.Checked = True
        Me.chkStoresProcedures.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStoresProcedures.Location = New System.Drawing.Point(8, 108)
        Me.chkStoresProcedures.Name = "chkStoresProcedures"
        Me.chkStoresProcedures.Size = New System.Drawing.Size(132, 16)
        Me.chkStoresProcedures.TabIndex = 29
        Me.chkStoresProcedures.Text = "Stores Procedures"
        '
        'chkViews
        '
        Me.chkViews.Checked = True
        Me.chkViews.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViews.Location = New System.Drawing.Point(8, 80)
        Me.chkViews.Name = "chkViews"
        Me.chkViews.Size = New System.Drawing.Size(132, 16)
        Me.chkViews.TabIndex = 28
        Me.chkViews.Text = "Views"
        '
        'chkTables
        '
        Me.chkTables.Checked = True
        Me.chkTables.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTables.Location = New System.Drawing.Point(8, 52)
        Me.chkTables.Name = "chkTables"
        Me.chkTables.Size = New System.Drawing.Size(132, 16)
        Me.chkTables.TabIndex = 27
        Me.chkTables.Text = "Tables"
        '
        'frmLoadSQLProject
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(426, 412)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdClose, Me.GroupBox1, Me.lblStatus})
        Me.Name = "frmLoadSQLProject"
        Me.Text = "LoadSQLProject"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    ''' <summary>
    ''' Resetting happens only after the dialog returns OK, so Cancel keeps the current list and
    ''' collections. Lines are read one at a time and each goes to ParseSQLLine, which passes words
    ''' on to ProcessBeforeFindReservedWords; that method sends each complete sentence to
    ''' AnalizaSQLLine. After the read, ocListTables is bound to lstTables.
    ''' </summary>
    Private Sub cmdGetFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetFiles.Click
        fdOpenFile.Filter = "SQL Files (*.sql)|*.sql|All files (*.*)|*.*"
        fdOpenFile.FilterIndex = 1
        If fdOpenFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub


        ' The list box is unbound before ocListTables is replaced, so it stops showing the
        ' previous file's entries.
        lstTables.DataSource = Nothing

        lstTables.Refresh()
        Me.Refresh()
        ' DoEvents lets the form repaint the cleared list and the status text before the read
        ' blocks the UI thread.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        lblStatus.Text = "Loading ..."
        lblStatus.Refresh()

        ' The per-type collections from a previous file are dropped, and ocListTables starts as a
        ' new empty list that parsing fills.
        ocTables = Nothing
        ocViews = Nothing
        ocStoreProcedures = Nothing
        ocTriggers = Nothing
        ocDefaults = Nothing
        ocRules = Nothing
        ocTypes = Nothing
        ocListTables = New ArrayList

        ' sSQLComplete gathers the whole file text with a space on each side of every line, so the
        ' lines "A" and "B" give " A  B ".
        sSQLComplete = ""

        Dim oDBFile As StreamReader
        Dim sLine As String

        sFileProcessed = fdOpenFile.FileName

        oDBFile = File.OpenText(sFileProcessed)
        ' sFileProcessed holds the full path only long enough to open the file; after this it
        ' holds just the file name.
        sFileProcessed = GetFileWithoutPath(sFileProcessed)

        ' The name is cut at the first dot, so "db.v2.sql" gives "db".
        If sFileProcessed.IndexOf(".") > -1 Then
            sSQLFile = sFileProcessed.Substring(0, sFileProcessed.IndexOf("."))
        Else
            sSQLFile = sFileProcessed
        End If
        sLine = ""
        ' sLine starts as "", so the first pass only reads. The loop ends when ReadLine returns
        ' Nothing.
        Do While Not sLine Is Nothing
            'Check if viene del programa de exportacion
            If sLine.IndexOf(gcEXEDLL_IDENTIFIER) > -1 Then
                MessageBox.Show("We can't process this file, get the appropiate please !", "Atention", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Cursor.Current = Cursors.Default
                lblStatus.Text = ""
                oDBFile.Close()
                Exit Sub
            End If
            ' The empty first value of sLine is passed here too, and ParseSQLLine returns at once
            ' for it.
            ParseSQLLine(sLine)
            sSQLComplete += " " & sLine & " "
            sLine = oDBFile.ReadLine
        Loop
        ' The end of the file ends its last statement as GO does, so no text is left over for
        ' the next file.
        ParseSQLLine(gcGO)
        oDBFile.Close()

        ' With no entries the DataSource stays Nothing; otherwise each item is shown through its
        ' Description property.
        If ocListTables.Count > 0 Then

            lstTables.DataSource = ocListTables
            lstTables.DisplayMember = "Description"

            lstTables.Refresh()
        End If
        ocListTables = Nothing

        Cursor.Current = Cursors.Default
        lblStatus.Text = ""
    End Sub

    ''' <summary>
    ''' Splits one line into words at spaces that are outside quotes, brackets and parentheses.
    ''' iParentesis and bBetweenDelimiters are local, so they reset on every line and an unclosed
    ''' parenthesis never carries over to the next line. For example, "CREATE TABLE [My T] (a int, b
    ''' int)" gives the words "CREATE ", "TABLE " and "[My T] ", and then "(a int, b int)" is
    ''' flushed at the end with a line break.
    ''' </summary>
    Private Sub ParseSQLLine(ByVal sLine As String)
        Dim sChar As String
        Dim sWord As String = ""
        Dim i, iParentesis As Integer
        Dim bBetweenDelimiters As Boolean = False

        i = 0
        iParentesis = 0

        ' Substring(0, 1) throws on an empty line, so empty lines must exit here.
        If sLine = "" Then Exit Sub

        Do
            sChar = sLine.Substring(i, 1)
            ' The space that ends a word stays in sWord, so each word reaches the sentence buffer
            ' with its trailing space.
            sWord += sChar
            Select Case sChar
                Case "("
                    iParentesis += 1
                Case ")"
                    iParentesis -= 1
                Case "'", """", "["
                    ' A quote or opening bracket toggles the state, and "]" always ends it. Spaces
                    ' inside quotes, brackets or parentheses never split a word.
                    bBetweenDelimiters = Not bBetweenDelimiters
                Case "]"
                    bBetweenDelimiters = False
                Case " "
                    If Not bBetweenDelimiters And iParentesis = 0 Then
                        ProcessBeforeFindReservedWords(sWord, sLine)
                    End If
            End Select
            i += 1
        Loop While i <> sLine.Length()

        ' Flushes whatever follows the last space, adding a line break.
        ProcessBeforeFindReservedWords(sWord & vbCrLf, sLine)
        sLine = ""
    End Sub


    ''' <summary>
    ''' Static state persists across calls and lines: text gathers in sSentence until GO, and
    ''' ePreviousModeStatus keeps the type of the last sentence seen. Clearing ByRef sWord also
    ''' empties the caller's buffer, so each call receives only the next word.
    ''' </summary>
    Private Sub ProcessBeforeFindReservedWords(ByRef sWord As String, ByVal sLine As String)
        Static ePreviousModeStatus As genumSentenceType
        Static eVerificateModeStatus As genumSentenceType
        Static sSentence As String = ""

        ' A WORD_INCOMPLETE sentence is trimmed and rejoined with one space, so a statement split
        ' across lines keeps its words apart.
        If ePreviousModeStatus = genumSentenceType.WORD_INCOMPLETE Then
            sSentence = sSentence.Trim & " " & sWord
        Else
            sSentence += sWord
        End If

        ' The whole gathered sentence is checked, not just the new word, so a keyword split over
        ' several words can still be found.
        eVerificateModeStatus = FindReservedWords(sSentence)

        ' NO_WORD discards the gathered text. GO never overwrites ePreviousModeStatus, so it still
        ' holds the type found before GO.
        If eVerificateModeStatus = genumSentenceType.NO_WORD Then
            sSentence = ""
        ElseIf eVerificateModeStatus <> genumSentenceType.GO Then
            ePreviousModeStatus = eVerificateModeStatus
        End If


        ' At GO the gathered sentence is analysed with type ePreviousModeStatus, except GRANT
        ' sentences, which are dropped. The buffer is cleared either way.
        If eVerificateModeStatus = genumSentenceType.GO Then
            If ePreviousModeStatus <> genumSentenceType.GRANT Then
                ' The repaint calls keep the form responsive between sentences, since a file can
                ' hold many of them.
                Cursor.Current = Cursors.WaitCursor
                lblStatus.Refresh()
                Me.Refresh()
                Application.DoEvents()
                Try
                    ' A failing sentence is shown and skipped, and parsing goes on with the next
                    ' one.
                    AnalizaSQLLine(sSentence, ePreviousModeStatus)
                Catch e As Exception
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("There is a problem with this sentence, please verify the sintax:" & vbCrLf & vbCrLf & sSentence)
                End Try
                ' The type is reset after analysis, so the next sentence has to find its own type
                ' and does not inherit this one.
                ePreviousModeStatus = genumSentenceType.NO_WORD
            End If
            sSentence = ""
        End If
        sWord = ""
    End Sub

End Class
