' Builds the HTML text for a frame-based documentation set of a database entirely by string
' concatenation inside the form. GenerateMenuHTML produces the menu page, whose links open
' per-category index pages in the frame named 'index'. The form's check boxes decide which of
' those links appear. GenerateBodyInitialForIndex produces the top of such an index page, which on
' load pushes a chosen page into the frame named 'contents'. GenerateHTMLContentFromTable produces
' the complete description block for one table from its Table object, covering columns, keys,
' foreign keys and placeholders.
#Region "-------------- Imports --------------"
Imports SQLDocumenter.GlobalVariablesFunctions
#End Region

Partial Public Class frmLoadSQLProject
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "-------------- HTML Creator --------------"

#Region "  Creates first/title frame and body for documentation "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Generates Menu text for HTML creation
    ''' </summary>
    ''' <param name="sDatabase">name of datbase objects are coming from</param>
    ''' <returns>string containing HTML equivalent of DDL</returns>
    ''' -----------------------------------------------------------------------------
    ''' <Example>
    ''' Dim sHTML as String
    ''' </Example>
    Private Function GenerateMenuHTML(ByVal sDatabase As String) As String

        ' The function name acts as the result variable and starts as Nothing, which &= treats as
        ' an empty string, so no explicit initialisation is needed before the first append.
        GenerateMenuHTML &= "<html>"
        GenerateMenuHTML &= "<head>" & vbNewLine
        GenerateMenuHTML &= "<title>Menu</title>" & vbNewLine

        GenerateMenuHTML &= "<style>"
        GenerateMenuHTML &= "<!--"
        GenerateMenuHTML &= "a:link { color:#000000; font-family:Arial; font-size:8pt; font-style: normal;}"
        ' The anchor rule written here is followed by whatever GenerateStyles returns, all inside
        ' one style element, so classes such as Project and TOC used below depend on that returned
        ' text.
        GenerateMenuHTML &= GenerateStyles()
        GenerateMenuHTML &= "//-->"
        GenerateMenuHTML &= "</style>"

        ' The base target makes every link on the menu open in the frame named 'index' instead of
        ' replacing the menu page itself.
        GenerateMenuHTML &= "<base target='index'>" & vbNewLine
        GenerateMenuHTML &= "</head>" & vbNewLine
        GenerateMenuHTML &= "<BODY LINK='blue' TOPMARGIN='8' LEFTMARGIN='8' LINK=blue VLINK=blue>" & vbNewLine
        GenerateMenuHTML &= "<FONT Class='Project'>SQL Cruizer V1.0</FONT></DIV>"
        GenerateMenuHTML &= "<FONT Class='TOC'>Database: " & sDatabase & "</FONT><BR>"
        GenerateMenuHTML &= "<center>" & vbNewLine
        ' All category links share a single table row, so each checked category adds exactly one
        ' cell; with no box checked the row has no cells at all.
        GenerateMenuHTML &= "<table border='1' cellpadding='0' cellspacing='0' style='border-collapse: collapse' bordercolor='#111111' width='90%' id='AutoNumber1'>" & vbNewLine
        GenerateMenuHTML &= "<tr>" & vbNewLine
        If chkTables.Checked Then
            ' Each href is the constant's value with .htm appended, so these constants must match
            ' the file names under which the index pages are written.
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcTABLES_INDEX & ".htm'>Tables</a></FONT></td>" & vbNewLine
        End If
        If chkViews.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcVIEWS_INDEX & ".htm'>Views</a></FONT></td>" & vbNewLine
        End If
        ' Columns, Foreign Keys and Indexes have no check boxes of their own and follow chkTables,
        ' so unchecking Tables removes all four of these links together.
        If chkTables.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcCOLUMNS_INDEX & ".htm'>Columns</a></FONT></td>" & vbNewLine
        End If
        If chkTables.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcFOREIGNKEYS_INDEX & ".htm'>Foreign Keys</a></FONT></td>" & vbNewLine
        End If
        If chkTables.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcINDEXES_INDEX & ".htm'>Indexes</a></FONT></td>" & vbNewLine
        End If
        If chkTriggers.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcTRIGGERS_INDEX & ".htm'>Triggers</a></FONT></td>" & vbNewLine
        End If
        If chkStoresProcedures.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcPROCEDURES_INDEX & ".htm'>Procedures</a></FONT></td>" & vbNewLine
        End If
        If chkDefaults.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcDEFAULTS_INDEX & ".htm'>Defaults</a></FONT></td>" & vbNewLine
        End If
        If chkRules.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcRULES_INDEX & ".htm'>Rules</a></FONT></td>" & vbNewLine
        End If
        If chkUserDataTypes.Checked Then
            GenerateMenuHTML &= "<td ><FONT Class='TOC'><a href='" & gcDATATYPES_INDEX & ".htm'>Datatypes</a></FONT></td>" & vbNewLine
        End If

        GenerateMenuHTML &= "</tr>" & vbNewLine

        GenerateMenuHTML &= "</table>" & vbNewLine
        GenerateMenuHTML &= "</center>" & vbNewLine

        GenerateMenuHTML &= "</BODY>" & vbNewLine
        GenerateMenuHTML &= "</html>" & vbNewLine

    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Ceates Init body style
    ''' </summary>
    ''' <param name="sFile">Location file</param>
    ''' <param name="sTitle">Title of page</param>
    ''' <returns>string containing HTML equivalent of DDL</returns>
    ''' -----------------------------------------------------------------------------
    ''' <Example>
    ''' Dim sHTML as String
    ''' </Example>
    Private Function GenerateBodyInitialForIndex(ByVal sFile As String, ByVal sTitle As String) As String
        ' The result is only a fragment: it has no html or head element and never closes the body,
        ' so the caller has to wrap it and append the closing tags after the index entries.
        GenerateBodyInitialForIndex &= "<script>" & vbNewLine
        ' CargaPag sets the location of the frame named 'contents' in the top window, so simply
        ' opening an index page also replaces whatever the contents pane showed.
        GenerateBodyInitialForIndex &= "function CargaPag(sPagina){" & vbNewLine
        GenerateBodyInitialForIndex &= vbTab & "top.document.frames['contents'].location.href=sPagina;" & vbNewLine
        GenerateBodyInitialForIndex &= "}" & vbNewLine
        GenerateBodyInitialForIndex &= "</script>" & vbNewLine
        ' sFile is placed inside single quotes within a double-quoted attribute built with
        ' Chr(34), so it must contain neither quote character for the onload call to stay intact.
        GenerateBodyInitialForIndex &= "<body onload=" & Chr(34) & "JavaScript:CargaPag('" & sFile & "');" & Chr(34) & ">" & vbNewLine
        ' Links written after this point in the index page open in the 'contents' frame rather
        ' than in the index frame.
        GenerateBodyInitialForIndex &= "<base target='contents'>" & vbNewLine
        GenerateBodyInitialForIndex &= "<PRE><TABLE WIDTH=90% CELLPADDING=1 BORDER=2>" & vbNewLine
        GenerateBodyInitialForIndex &= "<TR><TD VALIGN=TOP BGCOLOR='lightblue' ><FONT Class='TOC'>" & sTitle & "</FONT></TD></TR>" & vbNewLine
        GenerateBodyInitialForIndex &= "</TABLE><p>" & vbNewLine
    End Function

#End Region

#Region "  Create general docuement by Object specified: Table and views  "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Generates the HTML body content for a given Table
    ''' </summary>
    ''' <param name="oTable">Reference to Table object to generate document for</param>
    ''' -----------------------------------------------------------------------------
    Private Function GenerateHTMLContentFromTable(ByRef oTable As Table)

        Dim oKey As Constraint
        Dim sColumnsIndex As String
        Dim oField As Field
        ' The anchor name wraps the table name in parentheses, e.g. a table named Orders gets
        ' NAME='(Orders)', so any link to it must target #(Orders) exactly.
        Dim sHTML As String = "<A NAME = '(" & oTable.Name & ")'></A>"

        Dim sKeyName As String
        Dim sKeyType As String
        ' sKeyRows starts empty so the first append works and, when no column has a key, nothing
        ' is added to the keys table.
        Dim sKeyRows As String = ""
        Dim i As Integer

        sHTML &= "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" & oTable.Name & "</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Definition</FONT></B></TD>" & vbNewLine
        ' Definition, Note and the Storage rows further down hold only gcHTML_SPACE; no value from
        ' oTable is written into them.
        sHTML &= "<TD VALIGN = TOP><FONT Class='RowValues'>" & gcHTML_SPACE & "</FONT></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine

        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Note</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN = TOP>" & gcHTML_SPACE & "<FONT Class='RowValues'></FONT></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine

        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP WIDTH=14 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>DDL Code</FONT></B></TD>" & vbNewLine
        ' The DDL text is inserted unchanged and without a FONT class, so it is shown as whatever
        ' markup oTable.DDL already contains.
        sHTML &= "<TD>" & oTable.DDL & "</TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<P>" & vbNewLine

        '------------------
        ' Columns
        '------------------
        sHTML &= "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTiTles'>Columns</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=180 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>ColumnName</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=150 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Domain</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=180 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Datatype</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=80 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>NULL</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  + vbNewLine WIDTH=210 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Definition</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>"
        ' Each keyed column gets its own row in sKeyRows, written in the keys table below.
        For Each oField In oTable.FieldsColumn
            If oField.KeyDefined Then
                ' Column-level keys take their type from KeyType and a ready-made column list from
                ' ColumnsIndex, unlike table constraints below, which read IndexType and join
                ' their Fields list here.
                sKeyType = oField.KeyObject.KeyType
                sKeyName = oField.KeyObject.IndexName
                sColumnsIndex = oField.KeyObject.ColumnsIndex
                sKeyRows &= "<TR>" & vbNewLine
                sKeyRows &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & sKeyName & "</FONT></TD>" & vbNewLine
                sKeyRows &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & sKeyType & "</FONT></TD>" & vbNewLine
                sKeyRows &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & sColumnsIndex & "</FONT></TD>" & vbNewLine
                sKeyRows &= "</TR>" & vbNewLine
            End If
            sHTML &= "<TR>" & vbNewLine
            sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oField.FieldName & "</FONT></TD>" & vbNewLine
            ' Domain shows FieldType alone while Datatype shows FieldType immediately followed by
            ' FieldLength, with no separator added by this code.
            sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oField.FieldType & "</FONT></TD>" & vbNewLine
            sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oField.FieldType & oField.FieldLength & "</FONT></TD>" & vbNewLine
            ' IIf evaluates both branches and returns Object, which & turns back into text;
            ' Nullable True gives NULL and False gives NOT NULL.
            sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & IIf(oField.Nullable, "NULL", "NOT NULL") & "</FONT></TD>" & vbNewLine
            sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & gcHTML_SPACE & "</FONT></TD>" & vbNewLine
            sHTML &= "</TR>" & vbNewLine
        Next
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<P>" & vbNewLine

        '------------------
        ' Keys
        '------------------
        sHTML &= "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTiTles'>Primary and Unique Keys</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=180 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Key Name</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=120 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Key Type</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=500 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Keys</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        ' The rows of the keyed columns, if any, come first.
        sHTML &= sKeyRows
        ' Table constraints are listed after the column-derived rows and only when
        ' ConstraintDefined is set.
        If oTable.ConstraintDefined Then
            ' Constraints are written after the column-derived key rows, so a table's keys appear
            ' in column order first and constraint order second.
            For Each oKey In oTable.Constraints
                ' Only constraints with KeyDefined set are listed here.
                If oKey.KeyDefined Then
                    sHTML &= "<TR>" & vbNewLine
                    sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oKey.KeyObject.IndexName & "</FONT></TD>" & vbNewLine
                    sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oKey.KeyObject.IndexType & "</FONT></TD>" & vbNewLine
                    ' sColumnsIndex is cleared for each constraint because it still holds the last
                    ' column's ColumnsIndex or the previous constraint's list.
                    sColumnsIndex = ""
                    For i = 0 To (oKey.KeyObject.Fields.Count() - 1)
                        sColumnsIndex &= oKey.KeyObject.Fields.Item(i) & ", "
                    Next
                    ' Every field is appended with a trailing comma and space, and the last two
                    ' characters are then cut, e.g. Id and Code give 'Id, Code, ' and then 'Id,
                    ' Code'; with zero fields the length passed would be -2 and Substring raises
                    ' an exception, so each listed key needs at least one field.
                    sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & sColumnsIndex.Substring(0, (sColumnsIndex.Length - 2)) & "</FONT></TD>" & vbNewLine
                    sHTML &= "</TR>" & vbNewLine
                End If
            Next
        End If
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<P>" & vbNewLine

        '------------------
        ' Foreign Keys
        '------------------
        sHTML &= "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTiTles'>Foreign Keys</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=180 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Name</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=180 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Field</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=120 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Parent Table</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=320 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>Parent Field</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>"
        ' Foreign keys come from two sources written into one table: first every column flagged
        ' ForeignKey, then every constraint whose ForeignKey flag is set.
        For Each oField In oTable.FieldsColumn
            If oField.ForeignKey Then
                sHTML &= "<TR>" & vbNewLine
                ' An empty ForeignKeyName is shown as gcHTML_SPACE so the cell still renders with
                ' content.
                sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & IIf(oField.ForeignKeyObject.ForeignKeyName = "", gcHTML_SPACE, oField.ForeignKeyObject.ForeignKeyName) & "</FONT></TD>" & vbNewLine
                sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oField.ForeignKeyObject.FieldName & "</FONT></TD>" & vbNewLine
                sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oField.ForeignKeyObject.ParentTable & "</FONT></TD>" & vbNewLine
                Dim sParentFields As String = ""
                For i = 0 To oField.ForeignKeyObject.ParentFields.Count() - 1
                    ' Column-level parent fields are joined by prefixing each with a space, e.g.
                    ' Id and Code give ' Id Code', unlike the comma-separated lists built for
                    ' constraints.
                    sParentFields &= " " & oField.ForeignKeyObject.ParentFields.Item(i)
                Next
                sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & sParentFields & "</FONT></TD>" & vbNewLine
                sHTML &= "</TR>" & vbNewLine
            End If
        Next
        ' Constraint foreign keys are read only when ConstraintDefined is set; their child columns
        ' come from a Fields list rather than a single FieldName.
        If oTable.ConstraintDefined Then
            For Each oKey In oTable.Constraints
                If oKey.ForeignKey = True Then
                    sHTML &= "<TR>" & vbNewLine
                    sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & IIf(oKey.ForeignKeyObject.ForeignKeyName = "", gcHTML_SPACE, oKey.ForeignKeyObject.ForeignKeyName) & "</FONT></TD>" & vbNewLine
                    sColumnsIndex = ""
                    For i = 0 To (oKey.ForeignKeyObject.Fields.Count() - 1)
                        sColumnsIndex &= oKey.ForeignKeyObject.Fields.Item(i) & ", "
                    Next
                    ' The same trailing-comma trim is applied to child columns here and to parent
                    ' columns below, so each constraint foreign key needs at least one entry in
                    ' both lists.
                    sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & sColumnsIndex.Substring(0, (sColumnsIndex.Length - 2)) & "</FONT></TD>" & vbNewLine
                    sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oKey.ForeignKeyObject.ParentTable & "</FONT></TD>" & vbNewLine
                    sColumnsIndex = ""
                    For i = 0 To (oKey.ForeignKeyObject.ParentFields.Count() - 1)
                        sColumnsIndex &= oKey.ForeignKeyObject.ParentFields.Item(i) & ", "
                    Next
                    sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & sColumnsIndex.Substring(0, (sColumnsIndex.Length - 2)) & "</FONT></TD>" & vbNewLine
                    sHTML &= "</TR>" & vbNewLine
                End If
            Next
        End If
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<P>" & vbNewLine

        '------------------
        ' Storage
        '------------------
        sHTML &= "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTiTles'>Storage</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        sHTML &= "</TABLE>" & vbNewLine

        sHTML &= "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=200 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>STORAGE OPTION</FONT></B></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP  WIDTH=600 bgcolor=lemonchiffon><B><FONT Class='RowTiTles'>STORAGE VALUE</FONT></B></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        sHTML &= "<TR>" & vbNewLine
        ' The storage table always has one fixed row of two gcHTML_SPACE cells regardless of the
        ' table passed in.
        sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & gcHTML_SPACE & "</FONT></TD>" & vbNewLine
        sHTML &= "<TD VALIGN=TOP ><FONT Class='RowValues'>" & gcHTML_SPACE & "</FONT></TD>" & vbNewLine
        sHTML &= "</TR>" & vbNewLine
        sHTML &= "</TABLE>" & vbNewLine

        ' The horizontal rule ends this table's block, so blocks for several tables appended one
        ' after another stay visually separated.
        sHTML &= "<HR>" & vbNewLine

        ' The function declares no return type, so the string is returned as Object and callers
        ' get the finished block through that value.
        Return sHTML

    End Function 'GenerateHTMLContentFromTable

#End Region

#End Region

End Class
