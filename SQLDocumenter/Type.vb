''' <summary>
''' One user-defined data type, read from its comma-separated script text by FillFromString.
''' </summary>
Public Class [Type]

#Region " Local Variables "
    Private sName As String 'Name of the user-defined data types
    Private sType As String 'Base data type
    Private sOwner As String 'Owner for the user-defined data types
    Private bNullable As Boolean 'IF the data type allows nulls
#End Region

#Region " Constants Variables "
    'Const used to parse pubs.dbo.user_datatype.Columns("type_info").Value information
    Private Const mcsNAME_POS As Integer = 0
    Private Const mcsTYPE_POS As Integer = 1
    Private Const mcsNULL_POS As Integer = 2
    Private Const mcsOWNER_POS As Integer = 3
#End Region

#Region " Properties "
    'Type Name
    Public Property Name() As String
        Set(ByVal Value As String)
            sName = Value
        End Set
        Get
            Return sName
        End Get
    End Property

    'Owner
    Public Property Owner() As String
        Set(ByVal Value As String)
            sOwner = Value
        End Set
        Get
            Return sOwner
        End Get
    End Property

    'Type
    Public Property Type() As String
        Set(ByVal Value As String)
            sType = Value
        End Set
        Get
            Return sType
        End Get
    End Property

    'Nullable
    Public Property Nullable() As Boolean
        Set(ByVal Value As Boolean)
            bNullable = Value
        End Set
        Get
            Return bNullable
        End Get
    End Property
#End Region

#Region " Public Functions "
    ''' <summary>
    ''' sProcessString is ByRef, so the caller ends up with the cleaned text. At least two comma
    ''' parts are needed, or reading the base type throws an index-out-of-range error.
    ''' </summary>
    Public Sub FillFromString(ByRef sProcessString As String)
        Dim sTypeInfoElements() As String

        sProcessString = CleanSQLCommentsAndDuplicateBlank(sProcessString)
        ' Example: "t, int, NOT NULL, dbo" gives four parts: name t, type int, NOT NULL, owner
        ' dbo. A comma inside parentheses, as in "decimal(10,2)", does not split.
        sTypeInfoElements = System.Text.RegularExpressions.Regex.Split(sProcessString.Trim, ",(?![^(]*\))")

        sName = sTypeInfoElements(mcsNAME_POS).Trim.Replace("[", "").Replace("]", "")
        If sName.IndexOf("N'") > -1 Then sName = GetStringBetweenDelimiters(sName, "N'", "'", -1) 'In some DBMS the name starts with N'<table_name>'
        sType = sTypeInfoElements(mcsTYPE_POS).Trim.Replace("[", "").Replace("]", "")
        If sType.IndexOf("N'") > -1 Then sType = GetStringBetweenDelimiters(sType, "N'", "'", -1) 'In some DBMS the type starts with N'<table_type>'

        ' With two parts, Nullable and Owner are not set and keep their earlier values. With
        ' five or more, parts past the owner are ignored.
        Select Case sTypeInfoElements.Length
            Case 4
                ' True unless the uppercased third part contains gcNOT_NULL, so any other
                ' text, even empty, means nullable.
                bNullable = IIf(sTypeInfoElements(mcsNULL_POS).ToUpper.IndexOf(gcNOT_NULL) > -1, False, True)
                sOwner = sTypeInfoElements(mcsOWNER_POS).Trim.Replace("[", "").Replace("]", "")
                If sOwner.IndexOf("N'") > -1 Then sOwner = GetStringBetweenDelimiters(sOwner, "N'", "'", -1) 'In some DBMS the owner starts with N'<table_owner>'

            Case 3
                bNullable = IIf(sTypeInfoElements(mcsNULL_POS).ToUpper.IndexOf(gcNOT_NULL) > -1, False, True)
        End Select
    End Sub
#End Region

End Class
