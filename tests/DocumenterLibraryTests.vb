''' <summary>
''' Tests the Documenter library's pieces. The configuration form reads a shipped settings file on
''' Load and writes it back on Close; the written XML is then read as a DataSet to check the saved
''' values. Path, file-name and owner-name helpers are checked with small worked inputs, and the SQL
''' text helpers are checked for cutting and cleaning. The line scanner keeps its results in shared
''' collections, so that test resets them before feeding lines. InstalledSettings deletes the
''' installed settings files when each test ends.
''' </summary>
Public Class DocumenterLibraryTests
    Inherits InstalledSettings

    <Fact>
    Public Sub ConfigurationLoadsTheStylesAndCloseSavesThemChanged()
        ' Copies the shipped Documenter.xml to the place Settings reads from, so Load below finds
        ' it.
        InstallSettings("Documenter")
        Using oConfiguration As New Documenter.frmConfiguration
            ' The Load handler is Private, so it is reached by reflection with a null sender.
            CallStep(oConfiguration, "frmConfiguration_Load", Nothing, EventArgs.Empty)
            ' Teal (0, 128, 128) and italic comments are the values the installed file gives, so
            ' these assertions show that Load applied it.
            Assert.Equal(Color.FromArgb(0, 128, 128).ToArgb, oConfiguration.txtClass.ForeColor.ToArgb)
            Assert.Equal(FontStyle.Italic, oConfiguration.txtComments.Font.Style)

            oConfiguration.txtClass.ForeColor = Color.FromArgb(255, 0, 0)
            oConfiguration.txtTOC.Font = New Font(oConfiguration.txtTOC.Font.FontFamily, 12, FontStyle.Underline)
            ' Closing writes the styles back to the settings file, which is read below as plain
            ' XML.
            CallStep(oConfiguration, "cmdClose_Click", Nothing, EventArgs.Empty)
        End Using

        Dim oSaved As New DataSet
        oSaved.ReadXml(SettingsFile("Documenter"))
        Assert.Equal(CStr(Color.FromArgb(255, 0, 0).ToArgb), oSaved.Tables("Class").Rows(0)("Color"))
        ' Underline is FontStyle value 4, and the size 12 set above is kept; both are stored as
        ' text.
        Assert.Equal({"4", "12"}, {oSaved.Tables("TOC").Rows(0)("FontStyle"), oSaved.Tables("TOC").Rows(0)("FontSize")})
        ' Comments were not changed but are still written back, as Italic, which is 2.
        Assert.Equal("2", oSaved.Tables("Comments").Rows(0)("FontStyle"))
        ' The count guards that saving neither drops nor adds tables to the file.
        Assert.Equal(19, oSaved.Tables.Count)
    End Sub

    <Fact>
    Public Sub RelativePathsResolveAgainstTheReferencePath()
        ' From C:\proj\src\, the ".." climbs to C:\proj, and lib\a.vb is appended there.
        Assert.Equal("C:\proj\lib\a.vb", Documenter.GlobalVariablesFunctions.GetRealPathFromReferencePath("C:\proj\src\", "..\lib\a.vb"))
        ' A reference path without a trailing backslash still resolves ".\a.vb" inside that
        ' folder.
        Assert.Equal("C:\proj\src\a.vb", Documenter.GlobalVariablesFunctions.GetRealPathFromReferencePath("C:\proj\src", ".\a.vb"))
        ' A path that is already rooted comes back unchanged.
        Assert.Equal("D:\other\b.vb", Documenter.GlobalVariablesFunctions.GetRealPathFromReferencePath("C:\proj\src", "D:\other\b.vb"))
        ' The folder part keeps its trailing backslash.
        Assert.Equal("C:\proj\src\", Documenter.GlobalVariablesFunctions.GetPathWithoutFile("C:\proj\src\a.vb"))
    End Sub

    <Fact>
    Public Sub FileNameSplitsAtItsOneDotOnly()
        Dim oParts As Documenter.GlobalVariablesFunctions.FileNameParts = Documenter.GlobalVariablesFunctions.GetNameAndExtension("C:\proj\Form1.vb")
        Assert.Equal({"Form1", "vb"}, {oParts.sName, oParts.sExtension})
        ' Two dots throw, and so does no dot at all, so only a name with exactly one dot splits.
        Assert.Throws(Of Exception)(Function() Documenter.GlobalVariablesFunctions.GetNameAndExtension("Form1.Designer.vb"))
        Assert.Throws(Of Exception)(Function() Documenter.GlobalVariablesFunctions.GetNameAndExtension("Makefile"))
    End Sub

    <Fact>
    Public Sub OwnerAndNameComeFromOneTwoOrThreeParts()
        Dim oOne = Documenter.GlobalVariablesFunctionsSQL.FindOwnerTable("[Orders]")
        Dim oTwo = Documenter.GlobalVariablesFunctionsSQL.FindOwnerTable("dbo.[Orders]")
        Dim oThree = Documenter.GlobalVariablesFunctionsSQL.FindOwnerTable("[shop].[dbo].[Orders]")
        ' One part gives no owner; with three parts the first is dropped and the middle one
        ' becomes the owner, with brackets stripped in every case.
        Assert.Equal({Nothing, "Orders"}, {oOne.sOwner, oOne.sTable})
        Assert.Equal({"dbo", "Orders"}, {oTwo.sOwner, oTwo.sTable})
        Assert.Equal({"dbo", "Orders"}, {oThree.sOwner, oThree.sTable})
    End Sub

    <Fact>
    Public Sub SQLTextIsCutAtASeparatorOutsideBracketsAndCleaned()
        Dim sText As String = "dbo.[Sales View] WITH ENCRYPTION"
        ' The space inside [Sales View] does not count as a separator; sText is passed by
        ' reference and left holding what follows the separator, without it.
        Assert.Equal("dbo.[Sales View]", Documenter.GlobalVariablesFunctionsSQL.GetSQLStringBeforeSeparator(sText, " ", True))
        Assert.Equal("WITH ENCRYPTION", sText)
        ' The block comment and the line break each become blanks, and the run of blanks they
        ' leave collapses to one.
        Assert.Equal("a b c", Documenter.GlobalVariablesFunctionsSQL.CleanSQLCommentsAndDuplicateBlank("a /* note */  b" & vbCrLf & "c"))
    End Sub

    <Fact>
    Public Sub ScannerCollectsTheTablesViewsAndProceduresThatAScriptCreates()
        ' Setting the shared collections to Nothing gives this test a fresh start.
        Documenter.GlobalVariablesFunctionsSQL.ocTablesInFile = Nothing
        Documenter.GlobalVariablesFunctionsSQL.ocQueriesInFile = Nothing

        For Each sLine As String In File.ReadAllLines(DataFile("data/shop.sql")).Concat({"CREATE TABLE dbo.Cargo (", "[Id] int NOT NULL", ")", "GO"})
            Documenter.GlobalVariablesFunctionsSQL.ParseSQLLine(sLine)
        Next

        ' A name that ends in "go" is no GO.
        Assert.Equal({"Customers", "Orders", "Cargo"}, Documenter.GlobalVariablesFunctionsSQL.ocTablesInFile.Cast(Of String))
        ' Views and procedures go into one collection, in the order the script creates them.
        Assert.Equal({"vOrders", "GetOrders"}, Documenter.GlobalVariablesFunctionsSQL.ocQueriesInFile.Cast(Of String))
    End Sub

End Class
