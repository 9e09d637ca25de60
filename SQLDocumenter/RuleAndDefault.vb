' Holds one rule or default parsed from SQL text. FillFromCreateString fills Name and Expresion
' from a create statement, and FillFromBindString fills Name and then either Table and Field or
' DataType from a bind statement. Both parsers first pass the text through
' CleanSQLCommentsAndDuplicateBlank and hand the cleaned form back through ByRef. The properties
' only read and write the fields that the parsers overwrite.
Option Strict Off
Option Explicit On 
Imports System.Windows.Forms

Public Class RuleAndDefault

	Private sName As String
	Private sExpresion As String
	Private sTable As String
	Private sField As String
	Private sDataType As String

	Private Const mcsNAME_POS As Integer = 0
	Private Const mcsTABLEFIELD_POS As Integer = 1
	Private Const mcsEXPRESION_POS As Integer = 2


	Public Sub New()
		MyBase.New()
	End Sub

	Public Property Name() As String
		Get
			Return sName
		End Get
		Set(ByVal Value As String)
			sName = Value
		End Set
	End Property

	Public Property DataType() As String
		Get
			Return sDataType
		End Get
		Set(ByVal Value As String)
			sDataType = Value
		End Set
	End Property

	Public Property Expresion() As String

		Get
			Return sExpresion
		End Get
		Set(ByVal Value As String)
			sExpresion = Value
		End Set
	End Property

	Public Property Table() As String
		Get
			Return sTable
		End Get
		Set(ByVal Value As String)
			sTable = Value
		End Set
	End Property

	Public Property Field() As String
		Get
			Return sField
		End Get
		Set(ByVal Value As String)
			sField = Value
		End Set
	End Property


	''' <summary>
	''' Name is the text before the first gcAS, matched regardless of case, without its owner, as
	''' FillFromBindString names it, and Expresion is the text after it, both without square
	''' brackets. gcAS must occur in the text. The caller's string is replaced by its cleaned form.
	''' </summary>
	Public Sub FillFromCreateString(ByRef sProcessString As String)
		sProcessString = CleanSQLCommentsAndDuplicateBlank(sProcessString)

		Dim iPoss As Integer

		iPoss = sProcessString.ToUpper.IndexOf(gcAS)
		sName = FindOwnerTable(sProcessString.Substring(0, iPoss)).sTable
		sExpresion = sProcessString.Substring(iPoss + gcAS.length).Trim.Replace("[", "").Replace("]", "")
	End Sub

	Public Sub FillFromBindString(ByRef sProcessString As String)
		Dim asParts() As String
		Dim iPos As Integer
		Dim sTableField As String

		sProcessString = CleanSQLCommentsAndDuplicateBlank(sProcessString)
		asParts = sProcessString.Trim.Split(","c)
		sName = asParts(mcsNAME_POS).Trim.Replace("[", "").Replace("]", "")
		' A Unicode literal is passed to GetStringBetweenDelimiters with N' and ' as its
		' delimiters.
		If sName.IndexOf("N'") > -1 Then
			sName = GetStringBetweenDelimiters(sName, "N'", "'", -1)
		End If
		' Only the text after the first dot is kept, so "dbo.MyRule" becomes "MyRule".
		If sName.IndexOf(".") > -1 Then
			sName = sName.Substring(sName.IndexOf(".") + 1).Trim
		End If

		sTableField = asParts(mcsTABLEFIELD_POS).Trim.Replace("[", "").Replace("]", "")
		If sTableField.IndexOf("N'") > -1 Then
			sTableField = GetStringBetweenDelimiters(sTableField, "N'", "'", -1)
		End If
		' A target with a dot binds to a column and is split at its first dot, so "Orders.Qty"
		' gives Table "Orders" and Field "Qty". A target without a dot is taken as a data type, so
		' "PhoneType" sets DataType and clears Table and Field.
		iPos = sTableField.IndexOf(".")
		If iPos > -1 Then
			sTable = sTableField.Substring(0, iPos)
			sField = sTableField.Substring(iPos + 1)
			sDataType = ""
		Else
			sTable = ""
			sField = ""
			sDataType = sTableField
		End If
	End Sub

End Class
