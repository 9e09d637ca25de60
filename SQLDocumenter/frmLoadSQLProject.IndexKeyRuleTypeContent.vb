' Builds HTML fragments that document database objects: an index, a foreign key, a rule or
' default, and a user-defined data type, each from the object passed in. Every generator starts
' from an empty string and appends, in order, a named anchor, a light-blue title table, and one or
' more two-column tables of attribute labels and values, then returns the whole fragment. The
' functions share no state with each other; besides their argument they read only the constants
' gcHTML_SPACE, gcUNIQUE, gcCLUSTERED and gcNONCLUSTERED. Option Strict Off lets the Object
' results of IIf be concatenated into strings without explicit casts.
Option Strict Off
Option Explicit On 
Imports System
Partial Public Class frmLoadSQLProject
    Inherits System.Windows.Forms.Form
	'******************************************************
	'Property or Function: GenerateHTMLContentFromIndex
	'Description: Generates the HTML page from a database Index
	'Parameters: sTabla ... the table where the index belongs
	'            oConstraint ... the index to generate the HTML page from
	'Return Value:  Html string with the content for the HTML file
	'******************************************************
Private Function GenerateHTMLContentFromIndex(ByVal sTabla As String, ByRef oConstraint As Constraint) As String
        ' Html is not initialized, but concatenating Nothing with & yields the right-hand string,
        ' so the first append starts the fragment cleanly.
        Dim Html As String
        Dim sColumn As String
        ' Column is typed Object so For Each can walk the Fields collection whatever its element
        ' type; each element is converted to String inside the loop.
        Dim Column As Object

        ' The anchor name wraps "table.index" in parentheses, so table Orders and index IX_Date
        ' give NAME = '(Orders.IX_Date)'; any link to this fragment must use that exact form.
        Html = Html & "<A NAME = '(" & sTabla & "." & oConstraint.Name & ")'></A>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        ' The title cell repeats the table-qualified index name shown in the anchor, but without
        ' the parentheses.
        Html = Html & "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" & sTabla & "." & oConstraint.Name & "</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        ' Attribute tables use a 22% label column on a lemon-chiffon background and a value column
        ' taking the rest of the width.
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>TableName</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & sTabla & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Unique</FONT></B></TD>" & vbCrLf
        ' Unique reads YES only when KeyType equals gcUNIQUE exactly; any other KeyType, including
        ' an empty one, gives NO.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & IIf(oConstraint.KeyObject.KeyType = gcUNIQUE, "YES", "NO") & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>IndexType</FONT></B></TD>" & vbCrLf
        ' The IndexType cell shows gcCLUSTERED or gcNONCLUSTERED depending on the same Clustered
        ' flag that the Clustered row further down reports as YES or NO.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & IIf(oConstraint.KeyObject.Clustered, gcCLUSTERED, gcNONCLUSTERED) & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Key Type</FONT></B></TD>" & vbCrLf
        ' An empty KeyType is replaced by gcHTML_SPACE so the cell still holds content; a
        ' non-empty KeyType is written through unchanged.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & IIf(oConstraint.KeyObject.KeyType = "", gcHTML_SPACE, oConstraint.KeyObject.KeyType) & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Sort Order</FONT></B></TD>" & vbCrLf
        ' Sort follows the same rule as KeyType: empty becomes gcHTML_SPACE, anything else is
        ' written as-is.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & IIf(oConstraint.KeyObject.Sort = "", gcHTML_SPACE, oConstraint.KeyObject.Sort) & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<P>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTitles'>Index Options</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbCrLf
        ' The next three option rows read nothing from the constraint, so they always show
        ' gcHTML_SPACE as their value.
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Ignore Duplicate Key</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & gcHTML_SPACE & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Non-Unique Clustered Option</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & gcHTML_SPACE & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Sorted Data</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & gcHTML_SPACE & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Clustered</FONT></B></TD>" & vbCrLf
        ' Clustered is the only option row filled from the index, as YES when the flag is True and
        ' NO otherwise.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & IIf(oConstraint.KeyObject.Clustered, "YES", "NO") & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf

        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<P>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTitles'>Index Columns</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        ' The column list is a single-column table with a fixed 400-pixel header cell.
        Html = Html & "<TD VALIGN=TOP  WIDTH=400 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>ColumnName</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf

        ' One row is written per entry in Fields, in collection order; an empty Fields leaves only
        ' the ColumnName header row. CType raises InvalidCastException for an element that cannot
        ' be converted to String.
        For Each Column In oConstraint.KeyObject.Fields
            sColumn = CType(Column, String)
            Html = Html & "<TR>" & vbCrLf
            Html = Html & "<TD VALIGN=TOP ><FONT Class='RowValues'>" & sColumn & "</FONT></TD>" & vbCrLf
            Html = Html & "</TR>" & vbCrLf
        Next Column
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<P>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTitles'>Storage</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        ' The storage table has fixed 200 and 600 pixel columns for option name and value.
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=200 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>STORAGE OPTION</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=600 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>STORAGE VALUE</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP ><FONT Class='RowTitles'>FILEGROUP</FONT></TD>" & vbCrLf
        ' An empty FileGroup shows gcHTML_SPACE instead of a blank value.
        Html = Html & "<TD VALIGN=TOP ><FONT Class='RowValues'>" & IIf(oConstraint.KeyObject.FileGroup = "", gcHTML_SPACE, oConstraint.KeyObject.FileGroup) & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP ><FONT Class='RowTitles'>FILLFACTOR</FONT></TD>" & vbCrLf
        ' A FillFactor of 0 is shown as gcHTML_SPACE; any other value is printed with ToString, so
        ' 90 appears as "90".
        Html = Html & "<TD VALIGN=TOP ><FONT Class='RowValues'>" & IIf(oConstraint.KeyObject.FillFactor = 0, gcHTML_SPACE, oConstraint.KeyObject.FillFactor.ToString) & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        ' The horizontal rule closes the fragment and separates it from whatever follows.
        Html = Html & "</TABLE><HR>" & vbCrLf
        ' Assigning to the function name sets the return value to the accumulated markup.
        GenerateHTMLContentFromIndex = Html
    End Function
    '******************************************************
    'Property or Function: GenerateHTMLContentFromFK
    'Description: Generates the HTML page from a Foreign Keys attending the table
    'Parameters: sTable ... the table where the foreign keys belong
    '             oConstraint ... the foreign key constraint info
    'Return Value:  Html string with the content for the HTML file
    '******************************************************
    Private Function GenerateHTMLContentFromFK(ByVal sTable As String, ByRef oConstraint As Constraint) As String
        ' The foreign-key fragment has a title, a relationship table, and a table pairing parent
        ' columns with child columns; the table passed in is always reported as the child.
        Dim Html As String
        Dim i As Integer

        ' Unlike the index, rule and type anchors, this anchor name has no parentheses, so Orders
        ' and FK_Cust give NAME = 'Orders.FK_Cust', and no line break follows the anchor.
        Html = Html & "<A NAME = '" & sTable & "." & oConstraint.Name & "'></A>"
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" & sTable & "." & oConstraint.Name & "</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Relationship Name</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & oConstraint.Name & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Parent Table</FONT></B></TD>" & vbCrLf
        ' The parent table name comes from ForeignKeyObject, while the child table below is the
        ' sTable argument.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & oConstraint.ForeignKeyObject.ParentTable & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Child Table</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & sTable & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<P>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<P>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=3 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='RowTitles'>Foreign Keys</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=400 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Parent Key</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=400 bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Child Key</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        ' Parent and child columns are paired by position, with the row count taken from
        ' ParentFields, so Fields needs at least as many entries or Item(i) fails. ParentFields
        ' {Id} with Fields {CustomerId} gives one row, Id beside CustomerId; an empty ParentFields
        ' gives zero iterations, because the loop runs from 0 to -1.
        For i = 0 To oConstraint.ForeignKeyObject.ParentFields.Count - 1
            Html = Html & "<TR>" & vbCrLf
            Html = Html & "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oConstraint.ForeignKeyObject.ParentFields.Item(i).ToString & "</FONT></TD>" & vbCrLf
            Html = Html & "<TD VALIGN=TOP ><FONT Class='RowValues'>" & oConstraint.ForeignKeyObject.Fields.Item(i).ToString & "</FONT></TD>" & vbCrLf
            Html = Html & "</TR>" & vbCrLf
        Next
        Html = Html & "</TABLE>" & vbCrLf
        ' This fragment ends with a paragraph tag rather than the horizontal rule used by the
        ' other generators.
        Html = Html & "<P>" & vbCrLf
        GenerateHTMLContentFromFK = Html
    End Function
    ''' <summary>
    ''' A rule or default is rendered with an anchor of its parenthesized name, then its base table,
    ''' field, data type and expression; only the name is used for the anchor, without a table
    ''' prefix.
    ''' </summary>
    Private Function GenerateHTMLContentFromRuleDefault(ByRef oRuleDefault As RuleAndDefault) As String
        Dim Html As String
        Html = Html & "<A NAME = '(" & oRuleDefault.Name & ")'></A>"
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" & oRuleDefault.Name & "</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Base Table</FONT></B></TD>" & vbCrLf
        ' Table and Field are written as-is, so an empty value leaves an empty cell, unlike
        ' DataType below.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & oRuleDefault.Table & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Field</FONT></B></TD>" & vbCrLf
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & oRuleDefault.Field & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Datatype</FONT></B></TD>" & vbCrLf
        ' An empty DataType is replaced by gcHTML_SPACE; the other attributes get no such
        ' substitution.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & IIf(oRuleDefault.DataType = "", gcHTML_SPACE, oRuleDefault.DataType) & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Expresion</FONT></B></TD>" & vbCrLf
        ' The expression text is inserted into the markup without change.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & oRuleDefault.Expresion & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        ' The closing rule is written with no trailing vbCrLf, unlike the index fragment.
        Html = Html & "</TABLE><HR>"
        GenerateHTMLContentFromRuleDefault = Html
    End Function
    ''' <summary>
    ''' The type fragment reads Name, Owner, Type and Nullable from oType and uses the same
    ''' parenthesized anchor form as indexes and rules.
    ''' </summary>
    Private Function GenerateHTMLContentFromType(ByRef oType As Type) As String
        Dim Html As String
        Html = Html & "<A NAME = '(" & oType.Name & ")'></A>"
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=1 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP BGCOLOR='lightblue' ><B><FONT Class='ElementName'>" & oType.Name & "</FONT></B></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE>" & vbCrLf
        Html = Html & "<TABLE WIDTH=100% CELLPADDING=2 BORDER=2>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Owner</FONT></B></TD>" & vbCrLf
        ' An empty Owner shows gcHTML_SPACE; any other owner is written as-is.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & IIf(oType.Owner = "", gcHTML_SPACE, oType.Owner) & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Datatype</FONT></B></TD>" & vbCrLf
        ' The underlying data type is written without an empty-value substitution.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & oType.Type & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "<TR>" & vbCrLf
        Html = Html & "<TD VALIGN=TOP  WIDTH=22% bgcolor=lemonchiffon><B><FONT Class='RowTitles'>Nullable</FONT></B></TD>" & vbCrLf
        ' Nullable True prints YES and False prints NO.
        Html = Html & "<TD VALIGN = TOP><FONT Class='RowValues'>" & IIf(oType.Nullable, "YES", "NO") & "</FONT></TD>" & vbCrLf
        Html = Html & "</TR>" & vbCrLf
        Html = Html & "</TABLE><HR>"
        GenerateHTMLContentFromType = Html
    End Function
#Region "VARIABLES"
    ''' <summary>
    ''' Members take values from 0 in declaration order, NO_WORD = 0 through GO = 19, so inserting
    ''' or reordering a member changes the numeric value of every member after it.
    ''' </summary>
    Enum genumSentenceType
        NO_WORD
        WORD_INCOMPLETE
        GRANT
        CREATE_TABLE
        ALTER_TABLE
        CREATE_VIEW
        CREATE_SP
        CREATE_TRIGGER
        CREATE_DEFAULT
        CREATE_RULE
        SP_BINDEFAULT
        SP_ADDTYPE
        SP_BINDRULE
        ''' <summary>
        ''' Each combination of UNIQUE with CLUSTERED or NONCLUSTERED gets its own member,
        ''' CREATE_INDEX = 13 through CREATE_UNIQUE_NONCLUSTERED_INDEX = 18, rather than flags
        ''' combined on one member.
        ''' </summary>
        CREATE_INDEX
        CREATE_UNIQUE_INDEX
        CREATE_CLUSTERED_INDEX
        CREATE_NONCLUSTERED_INDEX
        CREATE_UNIQUE_CLUSTERED_INDEX
        CREATE_UNIQUE_NONCLUSTERED_INDEX
        ''' <summary>
        ''' GO is the last member, value 19.
        ''' </summary>
        GO
    End Enum
#End Region


End Class
