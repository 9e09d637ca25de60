Option Strict Off
Option Explicit On 
Public Class StoreProcedure
	Private sName As String
	Private sOwner As String
	Private sDescription As String
	Private sParameters As String
	Private sDDL As String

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

	Public Property DDL() As String

		Get
			Return sDDL
		End Get
		Set(ByVal Value As String)
			sDDL = Value
		End Set
	End Property

	Public Property Description() As String
		Get
			Return sDescription
		End Get
		Set(ByVal Value As String)
			sDescription = Value
		End Set
	End Property

	Public Property Parameters() As String
		Get
			Return sParameters
		End Get
		Set(ByVal Value As String)
			sParameters = Value
		End Set
	End Property

	Public Property Owner() As String
		Get
			Return sOwner

		End Get
		Set(ByVal Value As String)
			sOwner = Value
		End Set
	End Property

	Public Sub FillFromString(ByRef sProcessString As String)

		' This is built from the uncleaned text, so SQL comments stay in the HTML. It must run
		' before the cleaning below replaces the caller's string.
		sDDL = gcSP_START_CREATE + " " + sProcessString
		sDDL = ProcessSQLToHTML(sDDL)

		sProcessString = CleanSQLCommentsAndDuplicateBlank(sProcessString)
		Dim sPart As String = sProcessString.Substring(0, sProcessString.ToUpper.IndexOf(gcAS)).Trim

		sName = FindOwnerTable(sPart).sTable
		sOwner = FindOwnerTable(sPart).sOwner
		' Only a name that starts with gcSP_PART_NAME loses it, since that many characters are cut
		' from the front.
		If sName.ToUpper.IndexOf(gcSP_PART_NAME) = 0 Then
			sName = sName.Substring(gcSP_PART_NAME.length).Trim
		End If

		' A quoted or bracketed name may hold spaces, so it ends at the closing delimiter, and the
		' rest becomes Parameters. For """My Proc"" @a int", Name keeps its quotes and Parameters
		' is " @a int". FindOwnerTable has already removed the brackets, so they are looked for in
		' sPart: for "dbo.[My Proc] @a int", Name is "My Proc" and Parameters is "@a int".
		If (sName.IndexOf("""") > -1) Or (sPart.IndexOf("[") > -1) Then
			Dim iPos As Integer
			If sPart.IndexOf("[") > -1 Then
				sName = FindOwnerTable(GetSQLStringBeforeSeparator(sPart, " ", True)).sTable
				sParameters = sPart
			Else
				iPos = sName.IndexOf("""", 2) + 1
				sParameters = sName.Substring(iPos)
				sName = sName.Substring(0, iPos)
			End If
		Else
			' When there is no space, Parameters keeps its previous value.
			If sName.IndexOf(" ") > -1 Then
				sParameters = sName.Substring(sName.IndexOf(" "))
				sName = sName.Substring(0, sName.IndexOf(" ")).Trim
			End If
		End If
	End Sub


End Class
