''' <summary>
''' Checks how SQLDocumenter's object classes read the text of a statement after its leading
''' keywords: tables with their column and table constraints, indexes, views, procedures, triggers,
''' defaults, rules and user types. It also checks how HTMLFunctions turns SQL into highlighted
''' HTML. Each test feeds a string and inspects the properties that are filled in. xUnit builds a
''' new instance for each test, so the constructor resets the shared reserved-word dictionary before
''' every one. The results therefore do not rest on a settings file or on other tests.
''' </summary>
Public Class SQLDocumenterRuleTests

    Public Sub New()
        GlobalVariablesFunctions.ocReservedWords = New ItemDictionary
        ' SELECT is the only known word, so SELECT is the only one highlighted, and a lower-case
        ' "select" is marked and shown in upper case.
        GlobalVariablesFunctions.ocReservedWords.Add("SELECT", "<font class='ReservedWords'>SELECT</font>")
    End Sub

    <Fact>
    Public Sub FieldDefinitionsKeepTypesLengthsNullsDefaultsAndColumnConstraints()
        Dim oTable As New Table
        ' One string covers IDENTITY, a length, a DEFAULT, an inline CHECK, and a UNIQUE key with
        ' a fill factor.
        oTable.FillTableFromCreateString("[dbo].[Orders] ([OrderId] [int] IDENTITY (1, 1) NOT NULL , [Note] [varchar] (200) NULL , " &
            "[Qty] [int] NOT NULL DEFAULT (0) CONSTRAINT [CK_Qty] CHECK ([Qty] > 0), [Code] [char] (4) NOT NULL CONSTRAINT [UQ_Code] UNIQUE CLUSTERED WITH FILLFACTOR = 80)")

        ' The owner is split off, and both parts lose their brackets.
        Assert.Equal("Orders", oTable.Name)
        Assert.Equal("dbo", oTable.Owner)
        Assert.Equal({"OrderId", "Note", "Qty", "Code"}, oTable.FieldsColumn.Cast(Of Field).Select(Function(o) o.FieldName))
        Dim oOrderId As Field = oTable.FieldsColumn("OrderId")
        ' The type keeps its brackets, and IDENTITY (1, 1) does not end up in it.
        Assert.Equal("[int]", oOrderId.FieldType)
        Assert.False(oOrderId.Nullable)
        Dim oNote As Field = oTable.FieldsColumn("Note")
        ' The length keeps its parentheses and is kept apart from [varchar].
        Assert.Equal("(200)", oNote.FieldLength)
        Assert.True(oNote.Nullable)
        Dim oQty As Field = oTable.FieldsColumn("Qty")
        ' DEFAULT (0) keeps its parentheses. An inline CONSTRAINT name keeps its brackets, unlike
        ' the keys of constraints added through ALTER TABLE.
        Assert.Equal("(0)", oQty.DefaultValue)
        Assert.Equal("[CK_Qty]", oQty.CheckName)
        ' The check text can carry blanks around it, hence Trim.
        Assert.Equal("([Qty] > 0)", oQty.Check.Trim)
        Dim oCode As Field = oTable.FieldsColumn("Code")
        Assert.True(oCode.KeyDefined)
        Assert.Equal("[UQ_Code]", oCode.KeyObject.IndexName)
        Assert.True(oCode.KeyObject.Clustered)
        ' FILLFACTOR = 80 is read as the number 80.
        Assert.Equal(80, oCode.KeyObject.FillFactor)
    End Sub

    <Fact>
    Public Sub ColumnKeysAndReferencesNeedNoConstraintName()
        Dim oTable As New Table
        ' No CONSTRAINT names are given: a bare PRIMARY KEY and a bare REFERENCES still make keys,
        ' and [Note] has an unbracketed type with no null clause.
        oTable.FillTableFromCreateString("[Orders] ([OrderId] int NOT NULL PRIMARY KEY, [Note] text, " &
            "[CustomerId] int REFERENCES [dbo].[Customers] ([CustomerId]) ON DELETE CASCADE NOT FOR REPLICATION)")

        Dim oOrderId As Field = oTable.FieldsColumn("OrderId")
        Assert.True(oOrderId.KeyDefined)
        Assert.Equal("PRIMARY", oOrderId.KeyObject.KeyType)
        Assert.Equal("text", oTable.FieldsColumn("Note").FieldType)
        Dim oCustomerId As Field = oTable.FieldsColumn("CustomerId")
        Assert.True(oCustomerId.ForeignKey)
        ' FieldName is bare, while ParentTable and ParentFields keep their brackets.
        Assert.Equal({"CustomerId", "[dbo].[Customers]"}, {oCustomerId.ForeignKeyObject.FieldName, oCustomerId.ForeignKeyObject.ParentTable})
        Assert.Equal({"[CustomerId]"}, oCustomerId.ForeignKeyObject.ParentFields.Cast(Of String))
        ' ON DELETE CASCADE sets Cascade.
        Assert.True(oCustomerId.ForeignKeyObject.Cascade)
    End Sub

    <Fact>
    Public Sub TablePageGivesEachColumnKeyARowAndEachColumnItsDomain()
        Dim oTable As New Table
        oTable.FillTableFromCreateString("[Orders] ([OrderId] [int] NOT NULL CONSTRAINT [PK_Orders] PRIMARY KEY, [Code] [char] (4) NOT NULL CONSTRAINT [UQ_Code] UNIQUE)")

        Using oForm As New frmLoadSQLProject
            ' The page is built by a Private method reached by reflection, without running Load.
            Dim sPage As String = CallStep(oForm, "GenerateHTMLContentFromTable", oTable)
            ' Domain, then Datatype.
            Assert.Matches(">OrderId</FONT></TD>\s*<TD VALIGN=TOP ><FONT Class='RowValues'>\[int\]</FONT></TD>\s*<TD VALIGN=TOP ><FONT Class='RowValues'>\[int\]</FONT>", sPage)
            ' Each column key gets a row of its name, its kind and its column.
            Assert.Matches(">\[PK_Orders\]</FONT></TD>\s*<TD VALIGN=TOP ><FONT Class='RowValues'>PRIMARY</FONT></TD>\s*<TD VALIGN=TOP ><FONT Class='RowValues'>OrderId</FONT>", sPage)
            Assert.Matches(">\[UQ_Code\]</FONT></TD>\s*<TD VALIGN=TOP ><FONT Class='RowValues'>UNIQUE</FONT></TD>\s*<TD VALIGN=TOP ><FONT Class='RowValues'>Code</FONT>", sPage)
        End Using
    End Sub

    <Fact>
    Public Sub AlterTableAddsKeysAndForeignKeys()
        Dim oTable As New Table
        oTable.FillTableFromCreateString("[Orders] ([OrderId] [int] NOT NULL , [CustomerId] [int] NOT NULL)")

        ' Three constraints are added in one ALTER TABLE and separated by commas. WITH NOCHECK, ON
        ' [PRIMARY] and NOT FOR REPLICATION sit around them.
        oTable.FillConstraint("[dbo].[Orders] WITH NOCHECK ADD CONSTRAINT [PK_Orders] PRIMARY KEY CLUSTERED ( [OrderId] ) ON [PRIMARY] , " &
            "CONSTRAINT [UQ_Customer] UNIQUE NONCLUSTERED ( [CustomerId] ) WITH FILLFACTOR = 90 ON [PRIMARY] , CONSTRAINT [FK_Orders_Customers] FOREIGN KEY ( [CustomerId] ) REFERENCES [dbo].[Customers] ( [CustomerId] ) ON DELETE CASCADE NOT FOR REPLICATION")

        ' Constraints added through ALTER TABLE are keyed by their bare names.
        Dim oKey As SQLDocumenter.Constraint = oTable.Constraints("PK_Orders")
        Assert.True(oKey.KeyDefined)
        ' The kind is read into IndexType here, while column keys above fill KeyType.
        Assert.Equal("PRIMARY", oKey.KeyObject.IndexType)
        Assert.True(oKey.KeyObject.Clustered)
        Assert.Equal({"[OrderId]"}, oKey.KeyObject.Fields.Cast(Of String))
        ' The ON [PRIMARY] after the column list is the file group, kept with its brackets.
        Assert.Equal("[PRIMARY]", oKey.KeyObject.FileGroup)
        Dim oUnique As SQLDocumenter.Constraint = oTable.Constraints("UQ_Customer")
        Assert.Equal(90, oUnique.KeyObject.FillFactor)
        Assert.Equal({"[CustomerId]"}, oUnique.KeyObject.Fields.Cast(Of String))
        Dim oForeignKey As SQLDocumenter.Constraint = oTable.Constraints("FK_Orders_Customers")
        Assert.True(oForeignKey.ForeignKey)
        Assert.Equal({"[CustomerId]"}, oForeignKey.ForeignKeyObject.Fields.Cast(Of String))
        Assert.Equal("[dbo].[Customers]", oForeignKey.ForeignKeyObject.ParentTable)
        Assert.Equal({"[CustomerId]"}, oForeignKey.ForeignKeyObject.ParentFields.Cast(Of String))
        ' OnAction holds the event, DELETE, and Cascade flags the action.
        Assert.Equal("DELETE", oForeignKey.ForeignKeyObject.OnAction)
        Assert.True(oForeignKey.ForeignKeyObject.Cascade)
        ' There are exactly three, so NOT FOR REPLICATION and the file groups add none.
        Assert.Equal(3, oTable.Constraints.Count)
    End Sub

    <Fact>
    Public Sub CreateIndexIsAddedToItsTable()
        Dim oTable As New Table
        oTable.FillTableFromCreateString("[Orders] ([OrderId] [int] NOT NULL , [Qty] [int] NOT NULL)")
        Dim sIndex As String = "[IX_Qty] ON [dbo].[Orders]([Qty], [OrderId]) ON [PRIMARY]"

        ' On a fresh Table, FillIndexFromString returns the bare table name from the ON clause.
        Assert.Equal("Orders", New Table().FillIndexFromString(sIndex))
        ' The statement kind is passed as a constant, and Unique and Clustered below follow from
        ' it.
        oTable.CompleteIndex(sIndex, GlobalVariablesFunctions.gcCREATE_UNIQUE_CLUSTERED_INDEX)

        ' A created index is keyed by its name with the brackets kept.
        Dim oIndex As Index = oTable.Constraints("[IX_Qty]").KeyObject
        Assert.Equal("Orders", oIndex.TableName)
        ' The columns split at the comma; the second keeps a leading blank, hence Trim.
        Assert.Equal({"[Qty]", "[OrderId]"}, oIndex.Fields.Cast(Of String).Select(Function(s) s.Trim))
        Assert.True(oIndex.Unique)
        Assert.True(oIndex.Clustered)
    End Sub

    <Fact>
    Public Sub ViewFieldsKeepTheirTablesAndAliases()
        Dim oView As New SQLDocumenter.View
        ' The view's text is its name, a line break, AS, a line break and the SELECT.
        oView.FillFromString("dbo.vOrders" & vbCrLf & "AS" & vbCrLf & "SELECT o.OrderId, o.Qty, c.Name AS CustomerName FROM dbo.Orders o INNER JOIN dbo.Customers c ON o.CustomerId = c.CustomerId ")

        Assert.Equal("vOrders", oView.Name)
        Assert.Equal("dbo", oView.Owner)
        Dim aFields = oView.FieldsView.Cast(Of ViewField).Select(Function(o) o.ParentTable & "." & o.FieldName & "=" & o.AliasName)
        ' "o.OrderId" gives table o, field OrderId, and its own name as alias. "c.Name AS
        ' CustomerName" has an expression instead, so ParentTable and FieldName stay empty:
        ' ".=CustomerName".
        Assert.Equal({"o.OrderId=OrderId", "o.Qty=Qty", ".=CustomerName"}, aFields)
        Assert.Equal("c.Name", oView.FieldsView("CustomerName").Expresion.Trim)

        ' A lower-case AS, a column named like FROM and a subquery with its own FROM.
        Dim oLower As New SQLDocumenter.View
        oLower.FillFromString("dbo.vOrders" & vbCrLf & "as" & vbCrLf & "SELECT o.OrderId, o.ValidFrom, (SELECT COUNT(*) FROM dbo.Orders x WHERE x.OrderId<o.OrderId) AS Earlier FROM dbo.Orders o ")
        ' The "From" in ValidFrom and the subquery's FROM do not end the column list; only the
        ' outer FROM does.
        Assert.Equal({"OrderId", "ValidFrom", "Earlier"}, oLower.FieldsView.Cast(Of ViewField).Select(Function(o) o.AliasName))
        ' In the DDL, "<" is escaped and the dot becomes a Delimiters span.
        Assert.Contains("x&nbsp;<font class='Delimiters'>.</font>OrderId&lt;o&nbsp;", oLower.DDL)
    End Sub

    <Fact>
    Public Sub ProcedureAndTriggerHeadersGiveNameOwnerAndWhatFollows()
        Dim oProcedure As New StoreProcedure
        ' The parameters are the text between the name and AS.
        oProcedure.FillFromString("dbo.GetOrders @CustomerId int, @From datetime" & vbCrLf & "AS" & vbCrLf & "SELECT 1 ")
        Dim oTrigger As New Trigger
        oTrigger.FillFromString("[dbo].[trOrdersInsert] ON [dbo].[Orders] FOR INSERT AS SELECT 1 ")

        ' Table keeps the trigger's ON target with its brackets.
        Assert.Equal({"GetOrders", "dbo", "@CustomerId int, @From datetime"}, {oProcedure.Name, oProcedure.Owner, oProcedure.Parameters.Trim})
        Assert.Equal({"trOrdersInsert", "dbo", "[dbo].[Orders]"}, {oTrigger.Name, oTrigger.Owner, oTrigger.Table})
        ' The DDL opens with <PRE> and rebuilds CREATE PROC before the name, with spaces written
        ' as &nbsp;.
        Assert.StartsWith("<PRE>CREATE&nbsp;PROC&nbsp;dbo&nbsp;<font class='Delimiters'>.</font>GetOrders", oProcedure.DDL)

        ' A bracketed name with a space, and a trigger with a lower-case ON.
        Dim oBracketed As New StoreProcedure
        oBracketed.FillFromString("[dbo].[Get Orders] @CustomerId int" & vbCrLf & "AS" & vbCrLf & "SELECT 1 ")
        Dim oLowerOn As New Trigger
        oLowerOn.FillFromString("trOrdersInsert on dbo.Orders FOR INSERT AS SELECT 1 ")
        ' The brackets come off, and the space inside the name stays.
        Assert.Equal({"Get Orders", "dbo", "@CustomerId int"}, {oBracketed.Name, oBracketed.Owner, oBracketed.Parameters.Trim})
        Assert.Equal({"trOrdersInsert", "dbo.Orders"}, {oLowerOn.Name, oLowerOn.Table})
    End Sub

    <Fact>
    Public Sub DefaultsAndRulesAreCreatedAndBoundUnderOneName()
        Dim oCreated As New RuleAndDefault
        ' The name is bare, and the expression is what follows AS, trimmed.
        oCreated.FillFromCreateString("[dbo].[dfZero] AS 0 ")
        Dim oBoundToColumn As New RuleAndDefault
        ' The first argument is the object being bound, and the second is the table.column it
        ' binds to.
        oBoundToColumn.FillFromBindString("N'[dbo].[dfZero]', N'[Orders].[Qty]' ")
        Dim oBoundToType As New RuleAndDefault
        oBoundToType.FillFromBindString("N'rPositive', N'Quantity' ")

        Assert.Equal("dfZero", oCreated.Name)
        Assert.Equal("0", oCreated.Expresion)
        ' Create and bind give the same bare name, so a bound default can be matched to its
        ' definition.
        Assert.Equal(oCreated.Name, oBoundToColumn.Name)
        Assert.Equal("Orders", oBoundToColumn.Table)
        Assert.Equal("Qty", oBoundToColumn.Field)
        ' With no dot in the second argument, Table stays empty and the name is read as a data
        ' type.
        Assert.Equal("", oBoundToType.Table)
        Assert.Equal("Quantity", oBoundToType.DataType)
    End Sub

    <Fact>
    Public Sub AddTypeReadsNameBaseTypeNullabilityAndOwner()
        Dim oNotNull As New SQLDocumenter.Type
        ' The arguments are the name, the base type, the nullability and an optional owner.
        oNotNull.FillFromString("N'Quantity', N'smallint', N'NOT NULL', N'dbo' ")
        Dim oNullable As New SQLDocumenter.Type
        oNullable.FillFromString("N'Note', N'varchar(200)', N'NULL' ")

        Assert.Equal({"Quantity", "smallint", "dbo"}, {oNotNull.Name, oNotNull.Type, oNotNull.Owner})
        ' "NOT NULL" gives Nullable False, and "NULL" gives True.
        Assert.False(oNotNull.Nullable)
        Assert.Equal("varchar(200)", oNullable.Type)
        Assert.True(oNullable.Nullable)
        Dim oScaled As New SQLDocumenter.Type
        ' The comma inside decimal(10,2) does not split the arguments.
        oScaled.FillFromString("N'Price', N'decimal(10,2)', N'NULL', N'dbo' ")
        Assert.Equal({"decimal(10,2)", "dbo"}, {oScaled.Type, oScaled.Owner})
        Assert.True(oScaled.Nullable)
    End Sub

    <Fact>
    Public Sub HighlightingMarksKeywordsLiteralsDelimitersAndComments()
        Dim sHTML As String = HTMLFunctions.ProcessSQLToHTML("select 'a b' FROM [T] /* note */")

        Assert.Contains("<font class='ReservedWords'>SELECT</font>", sHTML)
        ' The space in the literal becomes &nbsp;, and the pattern allows markup around the a.
        Assert.Matches("<font class='Literals'>'.*a.*&nbsp;b'</font>", sHTML)
        Assert.Contains("<font class='Delimiters'>[</font>T<font class='Delimiters'>]</font>", sHTML)
        ' Each blank inside the comment becomes &nbsp;.
        Assert.Matches("<font class='Comments'>/\*(&nbsp;)+note&nbsp;\*/</font>", sHTML)

        ' Angle brackets in literals, names and code are escaped.
        sHTML = HTMLFunctions.ProcessSQLToHTML("select '<b>' FROM [a<b] WHERE a<b")
        ' < and > inside a literal become &lt; and &gt;.
        Assert.Contains("<font class='Literals'>'&lt;b&gt;'</font>", sHTML)
        Assert.Contains("a&lt;b<font class='Delimiters'>]</font>", sHTML)
        ' The output closes with a trailing &nbsp; and </PRE>.
        Assert.EndsWith("a&lt;b&nbsp;</PRE>", sHTML)
        ' A line comment ends at a bare line feed, and an apostrophe or a bracket in a comment is
        ' comment text.
        sHTML = HTMLFunctions.ProcessSQLToHTML("x -- it's" & vbLf & "select 'a' /* f(x) */")
        ' The bare line feed is written out as CRLF after the comment span.
        Assert.Contains("<font class='Comments'>--&nbsp;it's&nbsp;</font>" & vbCrLf & "<font class='ReservedWords'>SELECT</font>", sHTML)
        Assert.Contains("<font class='Literals'>'a'</font>", sHTML)
        ' The parentheses inside the comment are not marked as delimiters.
        Assert.Contains("f(x)&nbsp;*/</font>", sHTML)
    End Sub

    <Fact>
    Public Sub FileNameIsCutAtTheLastBackslashOrSlash()
        ' A forward slash counts as a separator, as a backslash does.
        Assert.Equal("shop.sql", GlobalVariablesFunctions.GetFileWithoutPath("/tmp/x/shop.sql"))
        Assert.Equal("shop.sql", GlobalVariablesFunctions.GetFileWithoutPath("C:\x\shop.sql"))
        ' A name with no separator comes back whole.
        Assert.Equal("shop.sql", GlobalVariablesFunctions.GetFileWithoutPath("shop.sql"))
    End Sub

End Class
