Public Class SQLDocumenterRuleTests

    Public Sub New()
        GlobalVariablesFunctions.ocReservedWords = New ItemDictionary
        GlobalVariablesFunctions.ocReservedWords.Add("SELECT", "<font class='ReservedWords'>SELECT</font>")
    End Sub

    <Fact>
    Public Sub FieldDefinitionsKeepTypesLengthsNullsDefaultsAndColumnConstraints()
        Dim oTable As New Table
        oTable.FillTableFromCreateString("[dbo].[Orders] ([OrderId] [int] IDENTITY (1, 1) NOT NULL , [Note] [varchar] (200) NULL , " &
            "[Qty] [int] NOT NULL DEFAULT (0) CONSTRAINT [CK_Qty] CHECK ([Qty] > 0), [Code] [char] (4) NOT NULL CONSTRAINT [UQ_Code] UNIQUE CLUSTERED WITH FILLFACTOR = 80)")

        Assert.Equal("Orders", oTable.Name)
        Assert.Equal("dbo", oTable.Owner)
        Assert.Equal({"OrderId", "Note", "Qty", "Code"}, oTable.FieldsColumn.Cast(Of Field).Select(Function(o) o.FieldName))
        Dim oOrderId As Field = oTable.FieldsColumn("OrderId")
        Assert.Equal("[int]", oOrderId.FieldType)
        Assert.False(oOrderId.Nullable)
        Dim oNote As Field = oTable.FieldsColumn("Note")
        Assert.Equal("(200)", oNote.FieldLength)
        Assert.True(oNote.Nullable)
        Dim oQty As Field = oTable.FieldsColumn("Qty")
        Assert.Equal("(0)", oQty.DefaultValue)
        Assert.Equal("[CK_Qty]", oQty.CheckName)
        Assert.Equal("([Qty] > 0)", oQty.Check.Trim)
        Dim oCode As Field = oTable.FieldsColumn("Code")
        Assert.True(oCode.KeyDefined)
        Assert.Equal("[UQ_Code]", oCode.KeyObject.IndexName)
        Assert.True(oCode.KeyObject.Clustered)
        Assert.Equal(80, oCode.KeyObject.FillFactor)
    End Sub

    <Fact>
    Public Sub AlterTableAddsKeysAndForeignKeys()
        Dim oTable As New Table
        oTable.FillTableFromCreateString("[Orders] ([OrderId] [int] NOT NULL , [CustomerId] [int] NOT NULL)")

        oTable.FillConstraint("[dbo].[Orders] WITH NOCHECK ADD CONSTRAINT [PK_Orders] PRIMARY KEY CLUSTERED ( [OrderId] ) ON [PRIMARY] , " &
            "CONSTRAINT [UQ_Customer] UNIQUE NONCLUSTERED ( [CustomerId] ) WITH FILLFACTOR = 90 ON [PRIMARY] , CONSTRAINT [FK_Orders_Customers] FOREIGN KEY ( [CustomerId] ) REFERENCES [dbo].[Customers] ( [CustomerId] ) ON DELETE CASCADE")

        Dim oKey As SQLDocumenter.Constraint = oTable.Constraints("PK_Orders")
        Assert.True(oKey.KeyDefined)
        Assert.Equal("PRIMARY", oKey.KeyObject.IndexType)
        Assert.True(oKey.KeyObject.Clustered)
        Assert.Equal({"[OrderId]"}, oKey.KeyObject.Fields.Cast(Of String))
        Assert.Equal("[PRIMARY]", oKey.KeyObject.FileGroup)
        Dim oUnique As SQLDocumenter.Constraint = oTable.Constraints("UQ_Customer")
        Assert.Equal(90, oUnique.KeyObject.FillFactor)
        Assert.Equal({"[CustomerId]"}, oUnique.KeyObject.Fields.Cast(Of String))
        Dim oForeignKey As SQLDocumenter.Constraint = oTable.Constraints("FK_Orders_Customers")
        Assert.True(oForeignKey.ForeignKey)
        Assert.Equal({"[CustomerId]"}, oForeignKey.ForeignKeyObject.Fields.Cast(Of String))
        Assert.Equal("[dbo].[Customers]", oForeignKey.ForeignKeyObject.ParentTable)
        Assert.Equal({"[CustomerId]"}, oForeignKey.ForeignKeyObject.ParentFields.Cast(Of String))
        Assert.Equal("DELETE", oForeignKey.ForeignKeyObject.OnAction)
        Assert.True(oForeignKey.ForeignKeyObject.Cascade)
        Assert.Equal(3, oTable.Constraints.Count)
    End Sub

    <Fact>
    Public Sub CreateIndexIsAddedToItsTable()
        Dim oTable As New Table
        oTable.FillTableFromCreateString("[Orders] ([OrderId] [int] NOT NULL , [Qty] [int] NOT NULL)")
        Dim sIndex As String = "[IX_Qty] ON [dbo].[Orders]([Qty], [OrderId]) ON [PRIMARY]"

        Assert.Equal("Orders", New Table().FillIndexFromString(sIndex))
        oTable.CompleteIndex(sIndex, GlobalVariablesFunctions.gcCREATE_UNIQUE_CLUSTERED_INDEX)

        Dim oIndex As Index = oTable.Constraints("[IX_Qty]").KeyObject
        Assert.Equal("Orders", oIndex.TableName)
        Assert.Equal({"[Qty]", "[OrderId]"}, oIndex.Fields.Cast(Of String).Select(Function(s) s.Trim))
        Assert.True(oIndex.Unique)
        Assert.True(oIndex.Clustered)
    End Sub

    <Fact>
    Public Sub ViewFieldsKeepTheirTablesAndAliases()
        Dim oView As New SQLDocumenter.View
        oView.FillFromString("dbo.vOrders" & vbCrLf & "AS" & vbCrLf & "SELECT o.OrderId, o.Qty, c.Name AS CustomerName FROM dbo.Orders o INNER JOIN dbo.Customers c ON o.CustomerId = c.CustomerId ")

        Assert.Equal("vOrders", oView.Name)
        Assert.Equal("dbo", oView.Owner)
        Dim aFields = oView.FieldsView.Cast(Of ViewField).Select(Function(o) o.ParentTable & "." & o.FieldName & "=" & o.AliasName)
        Assert.Equal({"o.OrderId=OrderId", "o.Qty=Qty", ".=CustomerName"}, aFields)
        Assert.Equal("c.Name", oView.FieldsView("CustomerName").Expresion.Trim)
    End Sub

    <Fact>
    Public Sub ProcedureAndTriggerHeadersGiveNameOwnerAndWhatFollows()
        Dim oProcedure As New StoreProcedure
        oProcedure.FillFromString("dbo.GetOrders @CustomerId int, @From datetime" & vbCrLf & "AS" & vbCrLf & "SELECT 1 ")
        Dim oTrigger As New Trigger
        oTrigger.FillFromString("[dbo].[trOrdersInsert] ON [dbo].[Orders] FOR INSERT AS SELECT 1 ")

        Assert.Equal({"GetOrders", "dbo", "@CustomerId int, @From datetime"}, {oProcedure.Name, oProcedure.Owner, oProcedure.Parameters.Trim})
        Assert.Equal({"trOrdersInsert", "dbo", "[dbo].[Orders]"}, {oTrigger.Name, oTrigger.Owner, oTrigger.Table})
        Assert.StartsWith("<PRE>CREATE&nbsp;PROC&nbsp;dbo&nbsp;<font class='Delimiters'>.</font>GetOrders", oProcedure.DDL)
    End Sub

    <Fact>
    Public Sub DefaultsAndRulesAreCreatedAndBoundUnderOneName()
        Dim oCreated As New RuleAndDefault
        oCreated.FillFromCreateString("[dbo].[dfZero] AS 0 ")
        Dim oBoundToColumn As New RuleAndDefault
        oBoundToColumn.FillFromBindString("N'[dbo].[dfZero]', N'[Orders].[Qty]' ")
        Dim oBoundToType As New RuleAndDefault
        oBoundToType.FillFromBindString("N'rPositive', N'Quantity' ")

        Assert.Equal("dfZero", oCreated.Name)
        Assert.Equal("0", oCreated.Expresion)
        Assert.Equal(oCreated.Name, oBoundToColumn.Name)
        Assert.Equal("Orders", oBoundToColumn.Table)
        Assert.Equal("Qty", oBoundToColumn.Field)
        Assert.Equal("", oBoundToType.Table)
        Assert.Equal("Quantity", oBoundToType.DataType)
    End Sub

    <Fact>
    Public Sub AddTypeReadsNameBaseTypeNullabilityAndOwner()
        Dim oNotNull As New SQLDocumenter.Type
        oNotNull.FillFromString("N'Quantity', N'smallint', N'NOT NULL', N'dbo' ")
        Dim oNullable As New SQLDocumenter.Type
        oNullable.FillFromString("N'Note', N'varchar(200)', N'NULL' ")

        Assert.Equal({"Quantity", "smallint", "dbo"}, {oNotNull.Name, oNotNull.Type, oNotNull.Owner})
        Assert.False(oNotNull.Nullable)
        Assert.Equal("varchar(200)", oNullable.Type)
        Assert.True(oNullable.Nullable)
    End Sub

    <Fact>
    Public Sub HighlightingMarksKeywordsLiteralsDelimitersAndComments()
        Dim sHTML As String = HTMLFunctions.ProcessSQLToHTML("select 'a b' FROM [T] /* note */")

        Assert.Contains("<font class='ReservedWords'>SELECT</font>", sHTML)
        Assert.Matches("<font class='Literals'>'.*a.*&nbsp;b'</font>", sHTML)
        Assert.Contains("<font class='Delimiters'>[</font>T<font class='Delimiters'>]</font>", sHTML)
        Assert.Matches("<font class='Comments'>/\*(&nbsp;)+note&nbsp;\*/</font>", sHTML)
    End Sub

    <Fact>
    Public Sub FileNameIsCutAtTheLastBackslashOrSlash()
        Assert.Equal("shop.sql", GlobalVariablesFunctions.GetFileWithoutPath("/tmp/x/shop.sql"))
        Assert.Equal("shop.sql", GlobalVariablesFunctions.GetFileWithoutPath("C:\x\shop.sql"))
        Assert.Equal("shop.sql", GlobalVariablesFunctions.GetFileWithoutPath("shop.sql"))
    End Sub

End Class
