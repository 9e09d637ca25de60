''' <summary>
''' Holds one CHECK constraint: its name, its expression and the field that the expression names.
''' </summary>
Public Class Check
#Region " Member Variables "
	Private sName As String
	Private sValue As String
	Private sField As String
#End Region

#Region " Property Definitions "
	Public Property Name() As String
		Get
			Return sName
		End Get
		Set(Value As String)
			sName = Value
		End Set
	End Property
	Public Property Value() As String
		Get
			Return sValue
		End Get
		Set(Value As String)
			sValue = Value
		End Set
	End Property
	Public Property Field() As String
		Get
			Return sField
		End Get
		Set(Value As String)
			sField = Value
		End Set
	End Property
#End Region
End Class
