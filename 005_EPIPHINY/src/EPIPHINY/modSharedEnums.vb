Option Strict Off
Option Explicit On

Namespace EPIPHINY

#Region "Database type index (0 Access, 1 SQL Server, 2 MySQL, 3 Oracle)"

''' <summary>
''' The database type index kept in clsEpiphinyProject.ProjectCurrentSelectedDBTypeIndex and
''' clsConnectionSQL (0 Access, 1 SQL Server, 2 MySQL, 3 Oracle). The code names it in several ways.
''' </summary>
Public Enum meDatabaseType
    AccessDB = 0
    SqlServerDB = 1
    MySqlDB = 2
    OracleDB = 3
End Enum

Public Enum ENUM_META_DATASET_TYPE
    Access_0 = 0
    MicrosoftSQL_1 = 1
    MySQL_2 = 2
    Oracle_3 = 3
End Enum

''' <summary>
''' GetDefaultAllGroupPath and the connection handlers take 0 for Access; every server type
''' (1 and above) is passed as Sql.
''' </summary>
Public Enum DatabaseType
    Access = 0
    Sql = 1
End Enum

Public Class SchemaDestinationEnumeration
    Public Enum DatabaseType
        TableSchema_Access = 0
        TableSchema_SqlServer = 1
        TableSchema_MySql = 2
        TableSchema_Oracle = 3
    End Enum
End Class

Public Enum enumDatabaseType
    dtMsJet4Database = 0
    dtSqlServer = 1
    dtMySql = 2
    dtOracle = 3
End Enum

Public Enum enumDataType
    Access = 0
    SqlServer = 1
    MySql = 2
    Oracle = 3
End Enum

Public Enum enumDatasetSourceType
    ACCESS = 0
    SQLSERVER = 1
    MYSQL = 2
    ORACLE = 3
End Enum

#End Region

#Region "Indexes into the reserved field arrays of modTableStructure"

''' <summary>
''' Indexes into astrReservedField_tData / astrReservedFieldTranslated_tData
''' (see modTableStructure.InitializeReservedFields_tData).
''' </summary>
Public Enum tData
    eiID = 0
    eiSAMPLE_DATE = 1
    eiSITE_ID = 2
    eiPARAMETER_NAME = 3
    eiQUALIFIER = 8
    eiMODIFIER = 14
    eiSOURCE = 15
    eiCUSTOM_FLAG = 16

    TIME = 1
    LocationName = 2
    ParameterName = 3
    Parameter = 3
    GraphicResult = 9
    DetectionLimit = 11

    fld_Sample_DateTime = 1
    fld_Location = 2
    fld_Text_Result = 4
    fld_Trip_Or_Magic_Number = 16
End Enum

Public Enum TDATA_fields
    ID = 0
    Location = 2
    SubstanceName = 3
    CAS = 7
End Enum

Public Enum eReserved_Field_tData
    Medium = 5
End Enum

Public Enum eumTDataSchemaDef
    LocationID = 2
End Enum

Public Enum DATA_ENUM
    DATA_MEDIUMNAME = 5
    DATA_UNIT = 6
End Enum

''' <summary>Indexes into astrReservedField_tblLocation / astrReservedFieldTranslated_tblLocation.</summary>
Public Enum EnumLocationField
    SiteName = 1
End Enum

Public Enum eumTableLocationSchemaDef
    LocationID = 1
    East = 2
    North = 3
End Enum

''' <summary>Indexes into astrReservedField_tblLayer / astrReservedFieldTranslated_tblLayer.</summary>
Public Enum EnumLayerField
    SiteName = 1
End Enum

#End Region

#Region "Other indexes"

''' <summary>
''' The position of each GEMS geology category in the template list of frmGemsGeologyResetTemplates.
''' </summary>
Public Enum enumValidValueFieldCategoryIndex
    MajorFieldCategoryIndex = 0
    ColorFieldCategoryIndex = 1
    MinorFieldCategoryIndex = 2
    AccessoriesFieldCategoryIndex = 3
    MoistureFieldCategoryIndex = 4
End Enum

''' <summary>The group editors' selection actions (0 all, 1 none, 2 inverse).</summary>
Public Enum LocationOptionSelec
    All = 0
    None = 1
    Inverse = 2
End Enum

Public Enum enuPreferredFolder
    GEMS_Database = 0
End Enum

''' <summary>
''' The caller index of frmDataMain.CleanClipboardWindow: 0 parameter panel, 1 location panel,
''' 2 the simple valid value list window, any other value the value-mapping (N columns) window.
''' </summary>
Public Enum intClipBoardFormType
    FromParameter = 0
    FromLocation = 1
    FromValueList = 2
    FromValueMapping = 3
End Enum

''' <summary>
''' The OLE DB type codes in the DATA_TYPE column of GetOleDbSchemaTable(Columns).
''' </summary>
Public Enum meOleDbDataType
    adSmallInt = 2
    adInteger = 3
    adSingle = 4
    adDouble = 5
    adCurrency = 6
    adDate = 7
    adBSTR = 8
    adBoolean = 11
    adUnsignedTinyInt = 17
    adFileTime = 64
    adGUID = 72
    adChar = 129
    adWChar = 130
    adNumeric = 131
    adDBDate = 133
    adDBTime = 134
    adDBTimeStamp = 135
    adVarChar = 200
    adLongVarChar = 201
    adVarWChar = 202
    adLongVarWChar = 203
End Enum

#End Region

End Namespace
