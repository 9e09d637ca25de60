<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the SQLDocumenter forms through their Private handlers, as a user would, mostly against
''' data/shop.sql. The tests share static state and settings files, which is why the assembly
''' attribute above runs them one at a time.
''' </summary>
Public Class SQLDocumenterJobTests
    Inherits InstalledSettings

    <Fact>
    Public Sub StartLoadsTheReservedWordsFromTheSettingsFile()
        Using oForm As New SQLDocumenter.frmLoadSQLProject
            ' The settings are installed before Load runs, since Load reads them.
            InstallSettings("SQLDocumenter")
            CallStep(oForm, "frmLoadSQLProject_Load", Nothing, EventArgs.Empty)

            Dim ocWords As SQLDocumenter.ItemDictionary = SQLDocumenter.GlobalVariablesFunctions.ocReservedWords
            ' Each reserved word maps to its upper-case HTML span, the form that highlighting
            ' inserts.
            Assert.Equal("<font class='ReservedWords'>SELECT</font>", ocWords("SELECT").Description)
            Assert.True(ocWords.Contains("WRITETEXT"))
        End Using
    End Sub

    <Fact>
    Public Sub GetFilesReadsEveryKindOfStatementAndListsTheTables()
        ' LoadScript runs Load and then feeds each line of shop.sql to the form's parser.
        Using oForm As SQLDocumenter.frmLoadSQLProject = LoadScript("data/shop.sql")
            Dim ocListTables As ArrayList = GetField(oForm, "ocListTables")
            ' Only tables go to this list, in the order the script creates them.
            Assert.Equal({"Customers", "Orders"}, ocListTables.Cast(Of SQLDocumenter.ListItem).Select(Function(o) o.Description))

            Dim oOrders As SQLDocumenter.Table = CType(GetField(oForm, "ocTables"), Collection)("Orders")
            ' The index added by CREATE INDEX keeps its brackets in its name, while the
            ' constraints from ALTER TABLE are bare.
            Assert.Equal({"PK_Orders", "FK_Orders_Customers", "CK_Qty", "[IX_Qty]"}, oOrders.Constraints.Cast(Of Object).Select(Function(o) CStr(o.Name)))
            ' The default and the rule bound elsewhere in the script reach the column by name.
            Assert.Equal("dfZero", oOrders.FieldsColumn("Qty").DefaultUsed)
            Assert.Equal("rPositive", oOrders.FieldsColumn("Qty").RuleUsed)
            ' These are VB Collections, so the first item is at index 1.
            Assert.Equal("vOrders", CType(GetField(oForm, "ocViews"), Collection)(1).Name)
            Assert.Equal("GetOrders", CType(GetField(oForm, "ocStoreProcedures"), Collection)(1).Name)
            Assert.Equal("trOrdersInsert", CType(GetField(oForm, "ocTriggers"), Collection)(1).Name)
            Assert.Equal("Quantity", CType(GetField(oForm, "ocTypes"), Collection)(1).Name)
        End Using

        ' Get Files itself, twice: a name ending in "go" is no GO, and the end of a file ends its
        ' last statement, so nothing of it reaches the next file.
        Using oForm As New SQLDocumenter.frmLoadSQLProject, oAnswerer As New DialogAnswerer
            ' Load must run before Get Files, as it would when the form opens.
            CallStep(oForm, "frmLoadSQLProject_Load", Nothing, EventArgs.Empty)
            ' Mono's file dialog would otherwise open on the last folder it remembers for this user.
            oForm.fdOpenFile.InitialDirectory = DataFile("data")
            ' The answerer types this name into the file dialog that Get Files opens and presses
            ' Open.
            oAnswerer.sFileName = DataFile("data/no_final_go.sql")
            CallStep(oForm, "cmdGetFiles_Click", Nothing, EventArgs.Empty)
            ' Cargo ends in "go" and Leftover has no GO after it; both are still listed.
            Assert.Equal({"Cargo", "Leftover"}, CType(oForm.lstTables.DataSource, ArrayList).Cast(Of SQLDocumenter.ListItem).Select(Function(o) o.Description))
            oAnswerer.sFileName = DataFile("data/shop.sql")
            CallStep(oForm, "cmdGetFiles_Click", Nothing, EventArgs.Empty)
            ' The second load replaces the list; it does not add to the first file's tables.
            Assert.Equal({"Customers", "Orders"}, CType(oForm.lstTables.DataSource, ArrayList).Cast(Of SQLDocumenter.ListItem).Select(Function(o) o.Description))
            ' No message box opened during either load.
            Assert.Empty(oAnswerer.ocSaid)
        End Using
    End Sub

    <Fact>
    Public Sub GenerateWritesTheFrameAndThePagesOfEachKind()
        ' A new folder under the temp path keeps runs apart, and it is deleted at the end.
        Dim sOutput As String = Path.Combine(Path.GetTempPath(), "SQLDocumenterTests_" & Guid.NewGuid().ToString("N"))
        Using oForm As SQLDocumenter.frmLoadSQLProject = LoadScript("data/shop.sql")
            ' The steps of Generate, short of the message that ends it.
            SetField(oForm, "sSQLFile", "shop")
            oForm.txtOutputPath.Text = sOutput
            SetField(oForm, "oFrmProgress", New SQLDocumenter.frmProgressIndicator)
            Directory.CreateDirectory(Path.Combine(sOutput, "shop_Files"))
            CallStep(oForm, "GenerateHTMLTableFile")
            CallStep(oForm, "GenerateHTMLViewFile")
            CallStep(oForm, "GenerateHTMLFieldFile")
            CallStep(oForm, "GenerateHTMLSPFile")
            Dim sFrame As String = CallStep(oForm, "GenerateContainerHTML", "shop")

            ' Every page the frame links to must exist. Menu is left out here, and its file is
            ' checked after Generate below.
            For Each oLink As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(sFrame, "src='shop_Files/(\w+)\.htm'")
                If oLink.Groups(1).Value <> "Menu" Then Assert.True(File.Exists(Path.Combine(sOutput, "shop_Files", oLink.Groups(1).Value & ".htm")), oLink.Value)
            Next
            Dim sTables As String = File.ReadAllText(Path.Combine(sOutput, "shop_Files", "TablesContent.htm"))
            Assert.Contains("<FONT Class='ElementName'>Orders</FONT>", sTables)
            Assert.Contains("<font class='ReservedWords'>CREATE</font>&nbsp;<font class='ReservedWords'>TABLE</font>", sTables)
            ' The rule bound to Qty appears in the Bound Rule row of the columns page.
            Assert.Matches("Bound Rule</FONT></B></TD>\s*<TD VALIGN = TOP><FONT Class='RowValues'>rPositive<", File.ReadAllText(Path.Combine(sOutput, "shop_Files", "ColumnsContent.htm")))
            Dim sViews As String = File.ReadAllText(Path.Combine(sOutput, "shop_Files", "ViewsContent.htm"))
            Assert.Contains("<FONT Class='ElementName'>vOrders</FONT>", sViews)
            Assert.Contains("<font class='ReservedWords'>CREATE</font>&nbsp;<font class='ReservedWords'>VIEW</font>", sViews)
            Dim sProcedures As String = File.ReadAllText(Path.Combine(sOutput, "shop_Files", "ProceduresContent.htm"))
            Assert.Contains("<FONT Class='ElementName'>GetOrders</FONT>", sProcedures)
            ' Comment text keeps its words, with each space turned into &nbsp;.
            Assert.Contains("<font class='Comments'>--&nbsp;orders&nbsp;of&nbsp;one&nbsp;customer", sProcedures)

            ' Generate itself reports a page that can't be written and goes on to the frame and
            ' the menu.
            File.Delete(Path.Combine(sOutput, "shop_Files", "ViewsContent.htm"))
            ' A folder with the page's file name makes writing that page fail.
            Directory.CreateDirectory(Path.Combine(sOutput, "shop_Files", "ViewsContent.htm"))
            Using oAnswerer As New DialogAnswerer
                CallStep(oForm, "cmdGenerate_Click", Nothing, EventArgs.Empty)
                ' ocSaid keeps the boxes in order: one error, then the completion message, and no
                ' others.
                Assert.Equal(2, oAnswerer.ocSaid.Count)
                Assert.StartsWith("Error:", oAnswerer.ocSaid(0))
                Assert.Equal("Generation Complete...!!!", oAnswerer.ocSaid(1))
            End Using
            ' The frame and the menu are written even though the views page failed.
            Assert.True(File.Exists(Path.Combine(sOutput, "frame_shop.htm")))
            Assert.True(File.Exists(Path.Combine(sOutput, "shop_Files", "Menu.htm")))
        End Using
        Directory.Delete(sOutput, True)
    End Sub

    <Fact>
    Public Sub StylesSavedByConfigurationReachTheNextPages()
        ' Installs the shipped settings, which are then edited below before the form saves them.
        InstallSettings("SQLDocumenter")
        ' A style that the settings file lacks is added to it when saved.
        Dim oSettings As New DataSet
        oSettings.ReadXml(SettingsFile("SQLDocumenter"))
        ' OtherText becomes the missing style that the save must add back.
        oSettings.Tables.Remove("OtherText")
        oSettings.WriteXml(SettingsFile("SQLDocumenter"))
        Using oConfiguration As New SQLDocumenter.frmConfiguration, oAnswerer As New DialogAnswerer
            oConfiguration.txtLiterals.ForeColor = Color.FromArgb(255, 0, 0)
            oConfiguration.txtLiterals.Font = New Font(oConfiguration.txtLiterals.Font, FontStyle.Italic)
            ' Close saves the changed literal style, and no message box opens while it does.
            CallStep(oConfiguration, "cmdClose_Click", Nothing, EventArgs.Empty)
            Assert.Empty(oAnswerer.ocSaid)
        End Using

        Using oForm As New SQLDocumenter.frmLoadSQLProject
            ' GenerateHead builds the page's CSS from the saved settings; red (255, 0, 0) is
            ' written as #ff0000.
            Dim sHead As String = CallStep(oForm, "GenerateHead", "shop")
            Assert.Matches("\.Literals \{    color:#ff0000;[^}]*font-style: italic;\}", sHead)
            ' The removed style is back, so the next pages still get an OtherText class.
            Assert.Contains(".OtherText {", sHead)
        End Using
    End Sub

    <Fact>
    Public Sub AllAndNoneTickAndClearEveryKind()
        Using oForm As New SQLDocumenter.frmLoadSQLProject
            ' These are the seven object kinds that the buttons set and clear.
            Dim aKinds() As CheckBox = {oForm.chkTables, oForm.chkViews, oForm.chkStoresProcedures, oForm.chkTriggers, oForm.chkDefaults, oForm.chkRules, oForm.chkUserDataTypes}
            ' None runs first, so the check after All does not depend on how the boxes start.
            CallStep(oForm, "cmdNoneTypes_Click", Nothing, EventArgs.Empty)
            Assert.All(aKinds, Sub(o) Assert.False(o.Checked))
            CallStep(oForm, "cmdAllTypes_Click", Nothing, EventArgs.Empty)
            Assert.All(aKinds, Sub(o) Assert.True(o.Checked))
        End Using
    End Sub

End Class
