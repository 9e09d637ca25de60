' These functions turn one view, stored procedure, trigger or table column into a block of HTML,
' returned as a string. Each builds its block by appending to a local string: a named anchor, a
' lightblue header table holding the object's name, then tables of label and value rows whose
' label cells are lemonchiffon. They read only their arguments and the shared gcCRLF and
' gcHTML_SPACE values, and change neither, so they can be called in any order. Empty values are
' mostly replaced with gcHTML_SPACE so that a cell is never blank.
Imports System.Environment
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmLoadSQLProject
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a view's block as a string, returned through the Object return type. The Definition
    ''' and Note rows get no view data, and the Columns section lists one row per view field.
    ''' </summary>
    Private Function GenerateHTMLContentFromView(ByRef oView As View) As Object

        ' The anchor name is the view name wrapped in parentheses, so a view named vOrders gets
        ' NAME = '(vOrders)', and any link to it must use that form. The name goes in as stored,
        ' with no entity replacement.
        Dim sHTML As String = "<A NAME = '(" + oView.Name + ")'></A>" + gcCRLF
        Dim vField As ViewField

        sHTML += "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" + oView.Name + "</FONT></B></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF


        '    'View Information
        sHTML += "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        ' Definition and Note hold only the gcHTML_SPACE placeholder and an empty font span.
        ' Nothing from oView fills them.
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Definition</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP>" + gcHTML_SPACE + "<FONT Class='RowValues'></FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Note</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP>" + gcHTML_SPACE + "<FONT Class='RowValues'></FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF

        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP WIDTH=14 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>DDL Code</FONT></B></TD>" + gcCRLF
        ' DDL is already HTML, with the script text escaped by ProcessSQLToHTML, so it is
        ' inserted as stored.
        sHTML += "<TD>" + oView.DDL + "</TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF
        sHTML += "<P>" + gcCRLF

        ' A one-cell header table titles the column list. It is a separate table from the rows
        ' that follow.
        sHTML += "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTitles'>Columns</FONT></B></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF


        '    'Columns Information
        sHTML += "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=180 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Column Name / Expression</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=180 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Alias Name</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=180 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Parent Table Name</FONT></B></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF

        ' Each entry in FieldsView gives one row. An empty collection leaves just the three-column
        ' title row and the closing tag.
        For Each vField In oView.FieldsView

            sHTML += "<TR>" + gcCRLF
            ' When Expresion is empty the plain FieldName is shown. Otherwise the expression is
            ' shown with < and > turned into entities so that comparisons show as text; for
            ' example "Qty > 0" becomes "Qty &gt; 0". IIf evaluates both branches, so the Replace
            ' chain runs even when FieldName is chosen.
            sHTML += "<TD VALIGN=TOP ><FONT Class='RowValues'>" + IIf(vField.Expresion = "", vField.FieldName, vField.Expresion.Replace("<", "&lt;").Replace(">", "&gt;")) + "</FONT></TD>" + gcCRLF
            ' AliasName has no empty check, so a field without an alias produces an empty cell.
            sHTML += "<TD VALIGN=TOP ><FONT Class='RowValues'>" + vField.AliasName + "</FONT></TD>" + gcCRLF
            ' An empty ParentTable becomes the gcHTML_SPACE placeholder.
            sHTML += "<TD VALIGN=TOP ><FONT Class='RowValues'>" + IIf(vField.ParentTable = "", gcHTML_SPACE, vField.ParentTable) + "</FONT></TD>" + gcCRLF
            sHTML += "</TR>" + gcCRLF

        Next

        sHTML += "</TABLE>" + gcCRLF

        Return sHTML

    End Function


    ''' <summary>
    ''' Builds a stored procedure's block with Owner, Parameters, Definition, Note and DDL rows.
    ''' Unlike the view version, no gcCRLF follows the anchor, so the header table starts on the
    ''' same line of output.
    ''' </summary>
    Private Function GenerateHTMLContentFromSP(ByRef oSP As StoreProcedure) As String

        Dim sHTML As String = "<A NAME = '(" + oSP.Name + ")'></A>"

        sHTML += "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" + oSP.Name + "</FONT></B></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF


        '    'SP Information
        sHTML += "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Owner</FONT></B></TD>" + gcCRLF
        ' Owner falls back to gcHTML_SPACE when empty. The same pattern is used for Parameters
        ' below.
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oSP.Owner = "", gcHTML_SPACE, oSP.Owner) + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Parameters</FONT></B></TD>" + gcCRLF
        ' Parameters is a single string put into the cell as it stands, with no splitting into one
        ' row per parameter.
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oSP.Parameters = "", gcHTML_SPACE, oSP.Parameters) + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        ' Definition and Note are fixed placeholders that no procedure data fills.
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Definition</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + gcHTML_SPACE + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Note</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + gcHTML_SPACE + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF

        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP WIDTH=14 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>DDL Code</FONT></B></TD>" + gcCRLF
        ' DDL is inserted as stored, like the view's DDL, so it must already be HTML.
        sHTML += "<TD>" + oSP.DDL + "</TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF
        sHTML += "<P>" + gcCRLF

        Return sHTML

    End Function

    ''' <summary>
    ''' Builds a trigger's block: the table it belongs to, its owner, an empty Note row and its DDL.
    ''' </summary>
    Private Function GenerateHTMLContentFromTrigger(ByRef oTrigger As Trigger) As String

        Dim sHTML As String = "<A NAME = '(" + oTrigger.Name + ")'></A>"

        sHTML += "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" + oTrigger.Name + "</FONT></B></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF

        '    'Trigger Information
        sHTML += "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Table</FONT></B></TD>" + gcCRLF
        ' Table and Owner have no empty check here, unlike the procedure's Owner, so an empty
        ' value gives an empty cell.
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + oTrigger.Table + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF

        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Owner</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + oTrigger.Owner + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=14% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Note</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + gcHTML_SPACE + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP WIDTH=14 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>DDL Code</FONT></B></TD>" + gcCRLF
        ' DDL is inserted unchanged, so the markup it already holds renders as is.
        sHTML += "<TD>" + oTrigger.DDL + "</TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF
        sHTML += "<P>" + gcCRLF


        Return sHTML

    End Function

    ''' <summary>
    ''' Builds the block for one column of a table. It covers the base table, datatype, nullability,
    ''' domain, and six restriction rows, and ends with a horizontal rule instead of a paragraph
    ''' tag.
    ''' </summary>
    Private Function GenerateHTMLContentFromField(ByRef otable As Table, ByRef oField As Field) As String

        ' The anchor joins the table and column names, so a column Id in the table Customers gets
        ' '(Customers.Id)'. This keeps columns of the same name in different tables apart.
        Dim sHTML As String = "<A NAME = '(" + otable.Name + "." + oField.FieldName + ")'></A>"



        sHTML += "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" + oField.FieldName + "</FONT></B></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF

        '    'Field Information
        sHTML += "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Base Table</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + otable.Name + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF

        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Datatype</FONT></B></TD>" + gcCRLF

        ' FieldType and FieldLength are joined with no separator. If the type is "varchar" and the
        ' length is "(50)", the cell reads "varchar(50)", so any brackets must already be part of
        ' FieldLength.
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + oField.FieldType + oField.FieldLength + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF

        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Nullable</FONT></B></TD>" + gcCRLF
        ' True shows YES. Any other value, False included, shows NO.
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oField.Nullable = True, "YES", "NO") + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Domain</FONT></B></TD>" + gcCRLF
        ' Domain repeats FieldType alone, without the length.
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + oField.FieldType + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Definition</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + gcHTML_SPACE + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF
        sHTML += "<P>" + gcCRLF

        ' A header table opens the restriction section, in the same way as the Columns header in
        ' the view block.
        sHTML += "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTitles'>Domain Restrictions</FONT></B></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "</TABLE>" + gcCRLF

        'Restrictions
        sHTML += "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" + gcCRLF

        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Check Name</FONT></B></TD>" + gcCRLF
        ' This row and the five after it follow one rule: an empty value becomes gcHTML_SPACE, and
        ' any other value goes in as stored, with no replacement of < or >.
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oField.CheckName = "", gcHTML_SPACE, oField.CheckName) + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Check Expresion</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oField.Check = "", gcHTML_SPACE, oField.Check) + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Bound Rule</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oField.RuleUsed = "", gcHTML_SPACE, oField.RuleUsed) + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Rule Value</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oField.RuleValue = "", gcHTML_SPACE, oField.RuleValue) + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Bound Default</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oField.DefaultUsed = "", gcHTML_SPACE, oField.DefaultUsed) + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF
        sHTML += "<TR>" + gcCRLF
        sHTML += "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Default Value</FONT></B></TD>" + gcCRLF
        sHTML += "<TD VALIGN = TOP><FONT Class='RowValues'>" + IIf(oField.DefaultValue = "", gcHTML_SPACE, oField.DefaultValue) + "</FONT></TD>" + gcCRLF
        sHTML += "</TR>" + gcCRLF


        ' No gcCRLF follows the closing tag. The <HR> ends the column's block, where the other
        ' three functions end theirs with <P>.
        sHTML += "</TABLE>"
        sHTML += "<HR>"

        Return sHTML

    End Function

End Class
