''' <summary>
''' Holds one foreign key. The constructor creates both lists, so Fields and ParentFields are empty,
''' not Nothing, until a setter replaces them.
''' </summary>
Public Class ForeignKey
#Region " Member Variables "
	Private sForeignKeyName As String
	Private sParentTable As String
	Private oParentFields As ArrayList
	Private sFieldName As String
	Private oFields As ArrayList
	Private sOnAction As String
	Private bCascade As Boolean
	Private bReplication As Boolean

#End Region
	Public Sub New()
		oParentFields = New ArrayList()
		oFields = New ArrayList()
	End Sub

#Region " Property Definitions "
	Public Property Fields() As ArrayList
		Get
			Return oFields
		End Get
		Set(Value As ArrayList)
			oFields = Value
		End Set
	End Property

	Public Property ForeignKeyName() As String
		Get
			Return sForeignKeyName
		End Get
		Set(Value As String)
			sForeignKeyName = Value
		End Set
	End Property
Public Property ParentTable() As String
		Get
			Return sParentTable
		End Get
		Set(Value As String)
			sParentTable = Value
		End Set
End Property
Public Property ParentFields() As ArrayList
		Get
			Return oParentFields
		End Get
		Set(Value As ArrayList)
			oParentFields = Value
		End Set
End Property
	Public Property FieldName() As String
		Get
			Return sFieldName
		End Get
		Set(Value As String)
			sFieldname = Value
		End Set
	End Property
	Public Property OnAction() As String
		Get
			Return sOnAction
		End Get
		Set(Value As String)
			sOnAction = Value
		End Set
	End Property
	Public Property Replication() As Boolean
		Get
			Return bReplication
		End Get
		Set(Value As Boolean)
			bReplication = Value
		End Set
	End Property
	Public Property Cascade() As Boolean
		Get
			Return bCascade
		End Get
		Set(Value As Boolean)
			bCascade = Value
		End Set
	End Property

#End Region
End Class
#Region " Field class "
''' <summary>
''' One column definition parsed from a table script.
''' </summary>
Public Class Field

	''' <summary>
	''' Takes one column definition off the front of sFieldsProcessed and fills this Field from it.
	''' Because the argument is ByRef, the caller's string keeps the rest after the comma, or ""
	''' after the last definition, so repeated calls walk the whole list.
	''' </summary>
	Public Sub FillFieldFromString(ByRef sFieldsProcessed As String)
		' Works through the string sFieldsProcessed until the end of the first field is found
		' Each time a comma is found while iChrInBrackets = 0 then a new field begins.
		Dim bInsideQuotes As Boolean = False
		Dim bInsideBrackets As Boolean = False
		Dim iChrInBrackets As Integer = 0
		Dim sFieldString As String
		Dim sCurrentChar As String
		Dim iChr As Integer

		' Target - [Field Name][|][Data Type][|][NULL or NOT NULL] etc. 
		sFieldsProcessed = sFieldsProcessed.Trim()
		' Each word is ended by the separator. "ID int NOT NULL, Name ..." gives "ID|int|NOT|NULL"
		' and leaves "Name ..." for the next call.
		For iChr = 0 To sFieldsProcessed.Length - 1
			sCurrentChar = sFieldsProcessed.Substring(iChr, 1)
			Select Case sCurrentChar
				Case ","		' denotes end of field definition
					If iChrInBrackets = 0 Then ' Check field is NOT an array in the form of a(10,10) etc...
						' End of field definition
						sFieldsProcessed = sFieldsProcessed.Substring(iChr + 1).Trim()
						CompleteFieldValues(sFieldString)
						Exit Sub ' Done!
					Else
						sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)
					End If ' Check field is NOT an array....
				Case " "		' denotes end of a word
					If Not (bInsideBrackets) Then
						' Spaces inside quotes, or inside a length such as "(10, 2)", are kept so
						' the name or length stays one term.
						If iChrInBrackets = 0 And Not (bInsideQuotes) Then
							' End of the first word, 
							If iChr > 0 Then
								If sFieldString.Substring(sFieldString.Length - 1, 1) = GlobalVariablesFunctions.scWORD_SEPARATOR Then
									' Already delimited - ignore the space - carry on
								Else
									' Delimit the word, carry on
									sFieldString = sFieldString & GlobalVariablesFunctions.scWORD_SEPARATOR
								End If ' check to see if already delimited
							End If ' iChr > 0
						Else
							sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)
						End If ' (iChrInBrackets = 0)
					Else
						' Inside brackets
						If sFieldString.Substring(sFieldString.Length - 1, 1) <> " " Then
							sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)
						End If
					End If
				Case "("		' Denotes the start of a complex field name or length
					iChrInBrackets = iChrInBrackets + 1
					If Not bInsideBrackets Then ' if we are inside brackets then add the bracket to the field and proceed.
						' If the last character of sFieldString is a word separator, then we have the format "CHAR (", 
						' if not then it is in the format " ANYTHING(", in which case, we need to add two characters
						If iChr > 1 Then
							' A type is split from its length at the first bracket only, so
							' "varchar(50)" becomes "varchar|(50)" and the length gets its own
							' term. Nested brackets are copied unchanged.
							If Not sFieldString.Substring(sFieldString.Length - 1, 1) = GlobalVariablesFunctions.scWORD_SEPARATOR And iChrInBrackets <= 1 Then
								sFieldString = sFieldString & GlobalVariablesFunctions.scWORD_SEPARATOR & sFieldsProcessed.Substring(iChr, 1)
							Else
								sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)
							End If
						End If
					Else
						sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)
					End If
				Case ")"		' Denotes the end of a complex field name or length
					iChrInBrackets = iChrInBrackets - 1
					If iChrInBrackets = 0 Then
						bInsideBrackets = False
					End If
					sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)
				Case "[", """"	' start of a quoted item
					' "[", """" and "]" all flip the same flag, so a quote character inside a
					' bracketed name flips it back. Quoting does not nest.
					bInsideQuotes = Not (bInsideQuotes)
					sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)
				Case "]"	' End of a quoted item
					bInsideQuotes = Not (bInsideQuotes)
					sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)
				Case Else	' Anything else - just add to the field string
					sFieldString = sFieldString & sFieldsProcessed.Substring(iChr, 1)

					If sFieldString.Length > GlobalVariablesFunctions.gcCHECK.Length + 1 Then
						' This fires as the last letter of CHECK is appended, and only when CHECK
						' stands as its own word after a literal "|", the character
						' CompleteFieldValues splits on. From here bInsideBrackets keeps the whole
						' check expression as one term until its brackets close.
						If sFieldString.Substring(sFieldString.Length - GlobalVariablesFunctions.gcCHECK.Length - 1) = "|" & GlobalVariablesFunctions.gcCHECK Then
							sFieldString = sFieldString & GlobalVariablesFunctions.scWORD_SEPARATOR
							bInsideBrackets = True
						End If
					End If
			End Select
		Next iChr
		' If we are here, then the remaining string has the last field in it.... 
		sFieldsProcessed = ""
		CompleteFieldValues(sFieldString)
	End Sub

	''' <summary>
	''' Splits on "|" and reads the terms in separate passes over the whole array. Keyword order
	''' matters only in the key pass.
	''' </summary>
	Private Sub CompleteFieldValues(ByVal sField As String)
		' Now the field values are in place, complete the field class
		Dim sFieldValues() As String = sField.Split(Convert.ToChar("|"))
		Dim iStartPosForLength As Integer
		Dim sFieldTerm As String
		Dim iAt As Integer
		Dim bProcessingForeignKey As Boolean
		Dim bProcessingKey As Boolean
		Dim bProcessingCheck As Boolean
		Dim bProcessingConstraint As Boolean
		Dim sConstraintName As String

		' Field Details
		FieldName = sFieldValues(mcPOS_NAME).Trim().Replace("[", "").Replace("]", "")
		FieldType = sFieldValues(mcPOS_TYPE)
		' Index 2 is the term after the type. For "Name|varchar|(50)|NULL" it is "(50)", IndexOf
		' gives 0, and FieldLength becomes "(50)", brackets included. A definition of only a name
		' and a type has no length.
		iStartPosForLength = If(sFieldValues.Length > 2, sFieldValues(2).IndexOf("("), -1)
		' Both are reset for each definition. The loop below only ever sets them to True.
		ForeignKey = False
		KeyDefined = False

		' FieldLength, Collate, DefaultValue and the identity are only ever set, never cleared. A
		' term absent from this definition leaves any earlier value in place.
		If iStartPosForLength > -1 Then FieldLength = sFieldValues(2) ' Set field length.!

		' Nullable
		Nullable = False
		For iAt = 0 To sFieldValues.Length() - 1
			' iAt > 0 stops the field name itself counting as NULL. With neither NULL nor NOT NULL
			' the field stays not nullable.
			If (sFieldValues(iAt) = GlobalVariablesFunctions.gcNULL) And (iAt > 0) Then
				If Not sFieldValues(iAt - 1) = GlobalVariablesFunctions.gcNOT Then
					Nullable = True
				End If
			End If
		Next iAt

		' Collate
		For iAt = 0 To sFieldValues.Length() - 1
			If sFieldValues(iAt) = GlobalVariablesFunctions.gcCOLLATE And (iAt > 0) Then
				Collate = sFieldValues(iAt + 1)
			End If
		Next iAt

		' ROWGUIDCOL
		bRowIdCol = False
		For iAt = 0 To sFieldValues.Length() - 1
			If sFieldValues(iAt) = GlobalVariablesFunctions.gcROWGUIDCOL And (iAt > 0) Then
				bRowIdCol = True
			End If
		Next iAt

		' Default and identity values
		For iAt = 0 To sFieldValues.Length() - 1
			If sFieldValues(iAt) = GlobalVariablesFunctions.gcDEFAULT Then
				' Only the single following term is stored, so "DEFAULT (getdate())" gives
				' "(getdate())". DEFAULT or COLLATE as the last term indexes past the array.
				DefaultValue = sFieldValues(iAt + 1)
			ElseIf sFieldValues(iAt) = GlobalVariablesFunctions.gcIDENTITY Then
				' Only the word is recorded. The "(1,1)" of "IDENTITY(1,1)" becomes the following
				' term and is not stored.
				sIdentity = GlobalVariablesFunctions.gcIDENTITY
			End If
		Next iAt

		' Now deal with key definitions 
		iAt = 0
		bProcessingKey = False
		bProcessingForeignKey = False
		bProcessingCheck = False

		' CONSTRAINT names the next PRIMARY, UNIQUE, CHECK or REFERENCES. The flags route later
		' terms (CLUSTERED, FILLFACTOR, ON, DELETE, UPDATE, CASCADE) to the key or foreign key
		' opened last.
		While Not (iAt = sFieldValues.Length())
			sFieldTerm = sFieldValues(iAt)
			Select Case sFieldTerm

				Case GlobalVariablesFunctions.gcREFERENCES 'foreign key defined
					bProcessingKey = False
					bProcessingForeignKey = True
					bProcessingCheck = False
					bForeignKey = True
					oForeignKeyObject = New ForeignKey()
					oForeignKeyObject.FieldName = FieldName
					If bProcessingConstraint Then
						bProcessingConstraint = False
						oForeignKeyObject.ForeignKeyName = sConstraintName.Trim()
					End If
					' The parent table follows REFERENCES, then its optional column group.
					oForeignKeyObject.ParentTable = sFieldValues(iAt + 1)
					If sFieldValues.Length > iAt + 2 AndAlso sFieldValues(iAt + 2).StartsWith("(") Then
						oForeignKeyObject.ParentFields.Add(sFieldValues(iAt + 2).Trim("("c, ")"c))
					End If

				Case GlobalVariablesFunctions.gcCHECK
					bProcessingKey = False
					bProcessingForeignKey = False
					' Notice, a Check constraint does not have to be checking a field value
					bProcessingCheck = True
					' A CHECK keeps the pending constraint name untrimmed, while keys and foreign
					' keys trim it.
					If bProcessingConstraint Then
						sCheckName = sConstraintName
						bProcessingConstraint = False
					End If
					sCheck = sFieldValues(iAt + 1)

				Case GlobalVariablesFunctions.gcPRIMARY, GlobalVariablesFunctions.gcUNIQUE 'primary or unique key defined
					bProcessingKey = True
					bProcessingForeignKey = False
					bProcessingCheck = False
					oKeyObject = New Index()
					' A named or unnamed key sets KeyDefined, KeyType, Clustered and its column.
					' Only a named key sets IndexName.
					bKeyDefined = True
					oKeyObject.KeyType = sFieldValues(iAt)
					oKeyObject.Clustered = False
					oKeyObject.ColumnsIndex = FieldName
					If bProcessingConstraint Then
						bProcessingConstraint = False
						oKeyObject.IndexName = sConstraintName.Trim()
					End If

				Case GlobalVariablesFunctions.gcCONSTRAINT 'table based constraint defined
					bProcessingKey = False
					bProcessingForeignKey = False
					bProcessingCheck = False
					bProcessingConstraint = True
					sConstraintName = sFieldValues(iAt + 1)

				Case Else
					If bProcessingForeignKey Then
						' store constraint type
						If sFieldValues(iAt) = GlobalVariablesFunctions.gcDELETE Then
							oForeignKeyObject.OnAction = GlobalVariablesFunctions.gcDELETE
						End If
						If sFieldValues(iAt) = GlobalVariablesFunctions.gcUPDATE Then
							oForeignKeyObject.OnAction = GlobalVariablesFunctions.gcUPDATE
						End If
						If sFieldValues(iAt) = GlobalVariablesFunctions.gcCASCADE Then
							' Once set, Cascade stays True through later terms such as NOT FOR
							' REPLICATION.
							oForeignKeyObject.Cascade = True
						End If

					ElseIf bProcessingKey Then

						' store constraint type
						If sFieldValues(iAt) = GlobalVariablesFunctions.gcCLUSTERED Then
							oKeyObject.Clustered = True
						End If
						If sFieldValues(iAt) = GlobalVariablesFunctions.gcFILLFACTOR Then
							' Skips the "=" term: "FILLFACTOR|=|90" gives 90.
							oKeyObject.FillFactor = CType(sFieldValues(iAt + 2), Integer)
						End If
						If sFieldValues(iAt) = GlobalVariablesFunctions.gcON Then
							oKeyObject.FileGroup = sFieldValues(iAt + 1)
						End If
					End If
			End Select
			iAt = iAt + 1
		End While

	End Sub

#Region " Member Variables "
	Private sFieldName As String
	Private sFieldType As String
	Private sFieldLength As String
	Private bNullable As Boolean
	Private bRowIdCol As Boolean
	Private sRuleUsed As String
	Private sRuleValue As String
	Private sDefaultUsed As String
	Private sDefaultValue As String
	Private sIdentity As String
	Private sCollate As String
	Private bKeyDefined As Boolean
	Private oKeyObject As Index
	Private bForeignKey As Boolean
	Private oForeignKeyObject As ForeignKey
	Private sCheckName As String
	Private sCheck As String
#End Region

#Region " Property Definitions"

	Public Property FieldName() As String
		Get
			Return sFieldName
		End Get
		Set(Value As String)
			sFieldName = Value
		End Set
	End Property
	Public Property FieldType() As String
		Get
			Return sFieldType
		End Get
		Set(Value As String)
			sFieldType = Value
		End Set
	End Property
	Public Property FieldLength() As String
		Get
			Return sFieldLength
		End Get
		Set(Value As String)
			sFieldLength = Value
		End Set
	End Property
	Public Property Nullable() As Boolean
		Get
			Return bNullable
		End Get
		Set(Value As Boolean)
			bNullable = Value
		End Set
	End Property
Public Property Collate() As String
		Get
			Return sCollate
		End Get
		Set(Value As String)
			sCollate = Value
		End Set
End Property
	Public Property Check() As String
		Get
			Return sCheck
		End Get
		Set(Value As String)
			sCheck = Value
		End Set
	End Property
	Public Property CheckName() As String
		Get
			Return sCheckName
		End Get
		Set(Value As String)
			sCheckName = Value
		End Set
	End Property
	Public Property RuleUsed() As String
		Get
			Return sRuleUsed
		End Get
		Set(Value As String)
			sRuleUsed = Value
		End Set
	End Property
	Public Property RuleValue() As String
		Get
			Return sRuleValue
		End Get
		Set(Value As String)
			sRuleValue = Value
		End Set
	End Property
	Public Property DefaultUsed() As String
		Get
			Return sDefaultUsed
		End Get
		Set(Value As String)
			sDefaultUsed = Value
		End Set
	End Property
	Public Property DefaultValue() As String
		Get
			Return sDefaultValue
		End Get
		Set(Value As String)
			sDefaultValue = Value
		End Set
	End Property
	Public Property ForeignKey() As Boolean
		Get
			Return bForeignKey
		End Get
		Set(Value As Boolean)
			bForeignKey = Value
		End Set
	End Property
	Public Property ForeignKeyObject() As ForeignKey
		Get
			Return oForeignKeyObject
		End Get
		Set(Value As ForeignKey)
			oForeignKeyObject = Value
		End Set
	End Property
	Public Property KeyDefined() As Boolean
		Get
			Return bKeyDefined
		End Get
		Set(Value As Boolean)
			bKeyDefined = Value
		End Set
	End Property

	Public Property RowIdCol() As Boolean
		Get
			Return bRowIdCol
		End Get
		Set(Value As Boolean)
			bRowIdCol = Value
		End Set
	End Property
	Public Property KeyObject() As Index
		Get
			Return oKeyObject
		End Get
		Set(Value As Index)
			oKeyObject = Value
		End Set
	End Property
#End Region

	Private Const mcPOS_NAME As Integer = 0
	Private Const mcPOS_TYPE As Integer = 1
End Class
#End Region

#Region " Constraint "
Public Class Constraint
	''' <summary>
	''' Every sub-object is created up front, so CheckObject, KeyObject and ForeignKeyObject can be
	''' filled without a Nothing check.
	''' </summary>
	Public Sub New()
		oForeignKeyObject = New ForeignKey()
		oKeyObject = New Index()
		oCheck = New Check()
	End Sub

#Region " Member Variables "
	Private sName As String
	Private sRuleUsed As String
	Private sRuleValue As String
	Private bKeyDefined As Boolean
	Private oKeyObject As Index
	Private bForeignKey As Boolean
	Private oForeignKeyObject As ForeignKey
	Private oCheck As Check
	Private bCheck As Boolean
#End Region

#Region " Property Definitions"
	Public Property Name() As String
		Get
			Return sName
		End Get
		Set(Value As String)
			sName = Value
		End Set
	End Property
	Public Property Check() As Boolean
		Get
			Return bCheck
		End Get
		Set(Value As Boolean)
			bCheck = Value
		End Set
	End Property
	Public Property CheckObject() As Check
		Get
			Return oCheck
		End Get
		Set(Value As Check)
			oCheck = Value
		End Set
	End Property
	Public Property RuleUsed() As String
		Get
			Return sRuleUsed
		End Get
		Set(Value As String)
			sRuleUsed = Value
		End Set
	End Property
	Public Property RuleValue() As String
		Get
			Return sRuleValue
		End Get
		Set(Value As String)
			sRuleValue = Value
		End Set
	End Property
	Public Property ForeignKey() As Boolean
		Get
			Return bForeignKey
		End Get
		Set(Value As Boolean)
			bForeignKey = Value
		End Set
	End Property
	Public Property ForeignKeyObject() As ForeignKey
		Get
			Return oForeignKeyObject
		End Get
		Set(Value As ForeignKey)
			oForeignKeyObject = Value
		End Set
	End Property
	Public Property KeyDefined() As Boolean
		Get
			Return bKeyDefined
		End Get
		Set(Value As Boolean)
			bKeyDefined = Value
		End Set
	End Property
	
	Public Property KeyObject() As Index
		Get
			Return oKeyObject
		End Get
		Set(Value As Index)
			oKeyObject = Value
		End Set
	End Property
#End Region

End Class
#End Region
