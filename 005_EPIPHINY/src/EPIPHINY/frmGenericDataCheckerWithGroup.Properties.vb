' Lets callers hand the form its working settings (database path, input table, key field, memo,
' dataset, query and group selection) and read them back, each property passing values straight to
' and from a form field with no validation or conversion; only the change flag is read-only.
Imports EltaTix.UtilityFx
Imports EltaTix.clsDataConn
Imports EltaTix.clsUniqueVarValueLogic

Imports System.Windows.Forms

Imports System.Data.OleDb
Imports RapidReport

Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

    Public Property CurrentWorkingOnDatabasePath() As String
        Get
            Return m_strCurrentWorkingOnDatabasePath
        End Get
        Set(ByVal value As String)
            m_strCurrentWorkingOnDatabasePath = value
        End Set
    End Property
    Public Property InputDataTableName() As String
        Get
            Return m_strInputTableName
        End Get
        Set(ByVal value As String)
            m_strInputTableName = value
        End Set
    End Property

    Public Property FieldAsPrimaryKey() As String
        Get
            Return m_strFieldAsPK
        End Get
        Set(ByVal value As String)
            m_strFieldAsPK = value
        End Set
    End Property

    Public Property MemoToSave() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal value As String)
            m_strMemoToSave = value
        End Set
    End Property
    ''' <summary>
    ''' Has no setter, so outside code can only read the blnUserMadeChanges flag and cannot reset
    ''' it.
    ''' </summary>
    Public ReadOnly Property UserMadeChanges() As Boolean
        Get
            UserMadeChanges = blnUserMadeChanges
        End Get
    End Property

    ''' <summary>
    ''' The setter keeps whatever reference it is given, Nothing included, with no check.
    ''' </summary>
    Public Property SelectedDataset() As EltaTix.clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal value As EltaTix.clsEpiphinyDataset)
            m_objCurrentEpiDB = value
        End Set
    End Property

    ''' <summary>
    ''' Any query object, or Nothing, is stored and returned exactly as given.
    ''' </summary>
    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            Return m_CurrentQuery
        End Get
        Set(ByVal value As clsQuerySqlStatement)
            m_CurrentQuery = value
        End Set
    End Property


    ''' <summary>
    ''' The caller's ArrayList is stored by reference, so changes to that list by the caller or the
    ''' form are seen by both.
    ''' </summary>
    Public Property UserGroupSelectionAsVVL() As ArrayList
        Get
            Return aUserGroupSelectionAsVVL
        End Get
        Set(ByVal value As ArrayList)
            aUserGroupSelectionAsVVL = value
        End Set
    End Property


End Class

End Namespace
