''' <summary>
''' Checks that a CHECK constraint added by an ALTER TABLE string is stored under its bare name on
''' an already-filled table and linked to its column, and that the page built for a user type shows
''' the base type given in its definition.
''' </summary>
Public Class CheckAndTypePageTests

    <Fact>
    Public Sub AlterTableCheckIsStoredAndReachesItsField()
        ' The reserved-word dictionary is shared static state, so it is replaced with an empty one
        ' to keep words loaded by other tests out of this one.
        SQLDocumenter.GlobalVariablesFunctions.ocReservedWords = New SQLDocumenter.ItemDictionary
        Dim oTable As New SQLDocumenter.Table
        oTable.FillTableFromCreateString("[Orders] ([Id] int NOT NULL, [Qty] int NULL)")

        oTable.FillConstraint("[Orders] ADD CONSTRAINT [CK_Qty] CHECK ([Qty] > 0)")

        Dim oConstraint As SQLDocumenter.Constraint = oTable.Constraints("CK_Qty")
        Assert.True(oConstraint.Check)
        Assert.Equal("([Qty] > 0)", oConstraint.CheckObject.Value)
        ' The column's CheckName carries the same bare name as the constraint's key, so a lookup
        ' from either side finds the other.
        Assert.Equal("CK_Qty", oTable.FieldsColumn("Qty").CheckName)
    End Sub

    <Fact>
    Public Sub UserTypePageShowsTheBaseDataType()
        Dim oType As New SQLDocumenter.Type
        oType.FillFromString("N'Quantity', N'smallint', N'NOT NULL'")

        Using oForm As New SQLDocumenter.frmLoadSQLProject
            Dim sPage As String = CallStep(oForm, "GenerateHTMLContentFromType", oType)
            Assert.Contains("<FONT Class='RowValues'>smallint</FONT>", sPage)
        End Using
    End Sub

End Class
