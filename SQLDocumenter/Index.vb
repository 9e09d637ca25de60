Imports System
''' <summary>
''' Holds the options of one CREATE INDEX statement as sketched below. The properties only store
''' values; nothing here checks them against each other or against the syntax.
''' </summary>
Public Class Index

    'CREATE [ UNIQUE ] [ CLUSTERED | NONCLUSTERED ] INDEX index_name
    'ON { table | view } (column [ ASC | DESC ] [ ,...n ] )
    '    [ WITH < index_option > [ ,...n] ]
    '[ ON filegroup ]

    '< index_option > :: =
    '{ PAD_INDEX | 
    '    FILLFACTOR = fillfactor | 
    '    IGNORE_DUP_KEY | 
    '    DROP_EXISTING | 
    '    STATISTICS_NORECOMPUTE |  
    '    SORT_IN_TEMPDB }
#Region "Variables"
    ''' <summary>
    ''' String fields start as Nothing until set, not as empty strings.
    ''' </summary>
    Private sTableNAme As String 'Table name where the Index is
    Private bUnique As Boolean = False 'Yes if the index is unique, no if the index is not unique
    Private sIndexName As String   'Index name
    Private sIndexType As String   'Index Type
    Private bPadIndex As Boolean = False   'Indiates if we have to change the PAD index value
    Private nFillFactor As Integer   'FillFactor value
    Private sKeyType As String   'Values: Primary Key or Foreign Key. Empty for other cases
    Private sSort As String   'Values: Ascending or Descending
    Private bClustered As Boolean = False   'Indicates if the index is clustered or not
    Private bIgnoreDuplicateKey As Boolean = False   'Indiates if the options is available
    Private sColumnsIndex As String   'Indexed Column Name
    Private bCheckReplication As Boolean = False   'Indicates if the index is not going to be replicated
    Private sFileGroup As String   'Indiates if we have to change the FileGroup
    ''' <summary>
    ''' This list is created per instance, so each index starts with an empty column list.
    ''' </summary>
    Private oFields As New ArrayList 'Columns used to create the index
#End Region

    ''' <summary>
    ''' The getter hands out the live list, so adding to it changes this index.
    ''' </summary>
    Public Property Fields() As ArrayList
        Get
            Return Me.oFields
        End Get
        Set(ByVal Value As ArrayList)
            ' The caller's list itself is kept, so later changes on either side show in both.
            ' Nothing is accepted.
            oFields = Value
        End Set
    End Property

    Public Property Clustered() As Boolean
        Get
            Return Me.bClustered
        End Get
        Set(ByVal Value As Boolean)
            bClustered = Value
        End Set
    End Property

    Public Property CheckReplication() As Boolean
        Get
            Return Me.bCheckReplication
        End Get
        Set(ByVal Value As Boolean)
            bCheckReplication = Value
        End Set
    End Property

    Public Property PadIndex() As Boolean
        Get
            Return Me.bPadIndex
        End Get
        Set(ByVal Value As Boolean)
            bPadIndex = Value
        End Set
    End Property

    Public Property IgnoreDuplicateKey() As Boolean
        Get
            Return Me.bIgnoreDuplicateKey
        End Get
        Set(ByVal Value As Boolean)
            bIgnoreDuplicateKey = Value
        End Set
    End Property

    Public Property FileGroup() As String
        Get
            Return Me.sFileGroup
        End Get
        Set(ByVal Value As String)
            sFileGroup = Value
        End Set
    End Property

    Public Property ColumnsIndex() As String
        Get
            Return Me.sColumnsIndex
        End Get
        Set(ByVal Value As String)
            sColumnsIndex = Value
        End Set
    End Property

    Public Property Sort() As String
        Get
            Return Me.sSort
        End Get
        Set(ByVal Value As String)
            sSort = Value
        End Set
    End Property

    Public Property KeyType() As String
        Get
            Return Me.sKeyType
        End Get
        Set(ByVal Value As String)
            sKeyType = Value
        End Set
    End Property

    Public Property FillFactor() As Integer
        Get
            Return Me.nFillFactor
        End Get
        Set(ByVal Value As Integer)
            ' There is no range check here, although T-SQL accepts FILLFACTOR only from 0 to 100.
            nFillFactor = Value
        End Set
    End Property

    Public Property IndexType() As String
        Get
            Return Me.sIndexType
        End Get
        Set(ByVal Value As String)
            sIndexType = Value
        End Set
    End Property

    Public Property IndexName() As String
        Get
            Return Me.sIndexName
        End Get
        Set(ByVal Value As String)
            sIndexName = Value
        End Set
    End Property

    Public Property Unique() As Boolean
        Get
            Return Me.bUnique
        End Get
        Set(ByVal Value As Boolean)
            bUnique = Value
        End Set
    End Property

    Public Property TableName() As String
        Get
            Return Me.sTableNAme
        End Get
        Set(ByVal Value As String)
            sTableNAme = Value
        End Set
    End Property
End Class
