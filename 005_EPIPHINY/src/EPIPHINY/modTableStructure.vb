' Keeps module-wide pairs of arrays that map each table's reserved logical field names to the
' column names actually used in a database, and offers lookups over them. The
' InitializeReservedFields_ routines fill each pair with identical defaults. The ...ByReadingCFG_
' routines and the field-matching routine first reset to those defaults, then read an XML template
' into a DataSet and overwrite each translated entry whose category matches a logical name. Other
' routines find per-dataset template paths in a dataset metadata XML file, load one dataset's
' settings into a clsDataset, pick the location or parameter column for a table name, and test
' names against reserved lists. The translated arrays must be filled before the
' Find...FieldByTableName functions run, since those index them directly.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml

Namespace EPIPHINY
Module modTableStructure

    ''' <summary>
    ''' Logical names for the data table. Index i here pairs with index i in
    ''' astrReservedFieldTranslated_tData, which holds the column name actually used; index 0 is ID.
    ''' </summary>
    Public astrReservedField_tData() As String
    ''' <summary>
    ''' Actual column names, one per entry of astrReservedField_tData. They start equal to the
    ''' logical names and change only where a template supplies a mapping.
    ''' </summary>
    Public astrReservedFieldTranslated_tData() As String
    ''' <summary>
    ''' Same pairing scheme for the location table: logical names here, actual names in the
    ''' translated array at the same index.
    ''' </summary>
    Public astrReservedField_tblLocation() As String
    Public astrReservedFieldTranslated_tblLocation() As String
    ''' <summary>
    ''' Same pairing scheme for the layer table.
    ''' </summary>
    Public astrReservedField_tblLayer() As String
    Public astrReservedFieldTranslated_tblLayer() As String
    ''' <summary>
    ''' Same pairing scheme for the limits table.
    ''' </summary>
    Public astrReservedField_tblLimits() As String
    Public astrReservedFieldTranslated_tblLimits() As String
    ''' <summary>
    ''' Same pairing scheme for the VVL table.
    ''' </summary>
    Public astrReservedField_tblVVL() As String
    Public astrReservedFieldTranslated_tblVVL() As String
    ''' <summary>
    ''' Declared with upper bound 4, so it has five slots, indices 0 through 4.
    ''' </summary>
    Public g_strReservedFieldsTemplatePath(4) As String

#Region "Get Reverse Field Names"

#Region "Initialize Reserved Fields"

    ''' <summary>
    ''' Resets both data-table arrays to 20 entries (0 to 19) with identical logical and translated
    ''' names, which discards any earlier template mapping. Every data-table reader calls this
    ''' first, so a failed or partial read leaves these defaults in place.
    ''' </summary>
    Public Sub InitializeReservedFields_tData()
        Try

            ' Add other reserver fields
            ReDim astrReservedField_tData(19)
            ' The order fixes the indices that other code reads, e.g. 2 for SampleLocation and 3
            ' for Parameter.
            astrReservedField_tData(0) = "ID"
            astrReservedField_tData(1) = "SampleDate"
            astrReservedField_tData(2) = "SampleLocation"
            astrReservedField_tData(3) = "Parameter"
            astrReservedField_tData(4) = "TextResult"
            astrReservedField_tData(5) = "Medium"
            astrReservedField_tData(6) = "Units"
            astrReservedField_tData(7) = "CAS"
            astrReservedField_tData(8) = "Qualifier"
            astrReservedField_tData(9) = "GraphicResult"
            astrReservedField_tData(10) = "NumericResult"
            astrReservedField_tData(11) = "DetectionLimit"
            astrReservedField_tData(12) = "RDL"
            astrReservedField_tData(13) = "PQL"
            astrReservedField_tData(14) = "Modifier"
            astrReservedField_tData(15) = "Source"
            astrReservedField_tData(16) = "CustomFlag"
            astrReservedField_tData(17) = "SampBegDepth"
            astrReservedField_tData(18) = "SampEndDepth"
            astrReservedField_tData(19) = "ReportDate"
            ' The translated copy must have the same length and order, because lookups read it by
            ' the index of the logical name.
            ReDim astrReservedFieldTranslated_tData(19)
            astrReservedFieldTranslated_tData(0) = "ID"
            astrReservedFieldTranslated_tData(1) = "SampleDate"
            astrReservedFieldTranslated_tData(2) = "SampleLocation"
            astrReservedFieldTranslated_tData(3) = "Parameter"
            astrReservedFieldTranslated_tData(4) = "TextResult"
            astrReservedFieldTranslated_tData(5) = "Medium"
            astrReservedFieldTranslated_tData(6) = "Units"
            astrReservedFieldTranslated_tData(7) = "CAS"
            astrReservedFieldTranslated_tData(8) = "Qualifier"
            astrReservedFieldTranslated_tData(9) = "GraphicResult"
            astrReservedFieldTranslated_tData(10) = "NumericResult"
            astrReservedFieldTranslated_tData(11) = "DetectionLimit"
            astrReservedFieldTranslated_tData(12) = "RDL"
            astrReservedFieldTranslated_tData(13) = "PQL"
            astrReservedFieldTranslated_tData(14) = "Modifier"
            astrReservedFieldTranslated_tData(15) = "Source"
            astrReservedFieldTranslated_tData(16) = "CustomFlag"
            astrReservedFieldTranslated_tData(17) = "SampBegDepth"
            astrReservedFieldTranslated_tData(18) = "SampEndDepth"
            astrReservedFieldTranslated_tData(19) = "ReportDate"

        Catch ex As Exception
            ' Err.Description and Err.Number here reflect the caught exception, because the VB Err
            ' object is set on entering a Catch block.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the location-table pair to five matching entries; index 1 (SiteID) is the entry
    ''' FindLocationFieldByTableName reads.
    ''' </summary>
    Public Sub InitializeReservedFields_tLocation()
        Try
            ReDim astrReservedField_tblLocation(4)
            astrReservedField_tblLocation(0) = "ID"
            astrReservedField_tblLocation(1) = "SiteID"
            astrReservedField_tblLocation(2) = "EastCoordinate"
            astrReservedField_tblLocation(3) = "NorthCoordinate"
            astrReservedField_tblLocation(4) = "CoordinateSystem"
            ReDim astrReservedFieldTranslated_tblLocation(4)
            astrReservedFieldTranslated_tblLocation(0) = "ID"
            astrReservedFieldTranslated_tblLocation(1) = "SiteID"
            astrReservedFieldTranslated_tblLocation(2) = "EastCoordinate"
            astrReservedFieldTranslated_tblLocation(3) = "NorthCoordinate"
            astrReservedFieldTranslated_tblLocation(4) = "CoordinateSystem"

         Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the layer-table pair to four matching entries; index 1 (SiteID) is read by
    ''' FindLocationFieldByTableName for layer tables.
    ''' </summary>
    Public Sub InitializeReservedFields_tLayer()
        Try
            ReDim astrReservedField_tblLayer(3)
            astrReservedField_tblLayer(0) = "ID"
            astrReservedField_tblLayer(1) = "SiteID"
            astrReservedField_tblLayer(2) = "LayerTop"
            astrReservedField_tblLayer(3) = "LayerBottom"
            ReDim astrReservedFieldTranslated_tblLayer(3)
            astrReservedFieldTranslated_tblLayer(0) = "ID"
            astrReservedFieldTranslated_tblLayer(1) = "SiteID"
            astrReservedFieldTranslated_tblLayer(2) = "LayerTop"
            astrReservedFieldTranslated_tblLayer(3) = "LayerBottom"

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the limits-table pair to seven matching entries; index 2 (Parameter) is read by
    ''' FindParameterFieldByTableName.
    ''' </summary>
    Public Sub InitializeReservedFields_tLimits()
        Try
            ReDim astrReservedField_tblLimits(6)
            astrReservedField_tblLimits(0) = "ID"
            astrReservedField_tblLimits(1) = "Regulation"
            astrReservedField_tblLimits(2) = "Parameter"
            astrReservedField_tblLimits(3) = "Units"
            astrReservedField_tblLimits(4) = "Medium"
            astrReservedField_tblLimits(5) = "Limit"
            astrReservedField_tblLimits(6) = "CAS"
            ReDim astrReservedFieldTranslated_tblLimits(6)
            astrReservedFieldTranslated_tblLimits(0) = "ID"
            astrReservedFieldTranslated_tblLimits(1) = "Regulation"
            astrReservedFieldTranslated_tblLimits(2) = "Parameter"
            astrReservedFieldTranslated_tblLimits(3) = "Units"
            astrReservedFieldTranslated_tblLimits(4) = "Medium"
            astrReservedFieldTranslated_tblLimits(5) = "Limit"
            astrReservedFieldTranslated_tblLimits(6) = "CAS"


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the VVL pair to five matching entries. No reader in this module translates these, so
    ''' they stay at their defaults.
    ''' </summary>
    Public Sub InitializeReservedFields_tVVL()
        Try
            ReDim astrReservedField_tblVVL(4)
            astrReservedField_tblVVL(0) = "ID"
            astrReservedField_tblVVL(1) = "FieldTableName"
            astrReservedField_tblVVL(2) = "FieldName"
            astrReservedField_tblVVL(3) = "FieldValidValue"
            astrReservedField_tblVVL(4) = "FieldDataFormat"
            ReDim astrReservedFieldTranslated_tblVVL(4)
            astrReservedFieldTranslated_tblVVL(0) = "ID"
            astrReservedFieldTranslated_tblVVL(1) = "FieldTableName"
            astrReservedFieldTranslated_tblVVL(2) = "FieldName"
            astrReservedFieldTranslated_tblVVL(3) = "FieldValidValue"
            astrReservedFieldTranslated_tblVVL(4) = "FieldDataFormat"

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Initialize Reserved Fields By Reading configuration template for tData"

    ''' <summary>
    ''' Loads the data-table column mapping from an XML template and returns True when the mapping
    ''' was applied. Defaults are restored before any check, so a missing path, a bad file or any
    ''' exception returns False with the arrays holding plain logical names.
    ''' </summary>
    Public Function InitializeReservedFieldsByReadingCFG_tData(ByVal strGivenTemplatePath As String) As Boolean
        Try

            Dim intCounter As Integer
            Dim aobjTempFieldList As ArrayList
            Dim dsTemp As DataSet
            Dim drTemp As DataRow
            Dim dtTableTemp As DataTable
            Dim iRowCount As Integer
            Dim xrReader As XmlTextReader
            Dim objTempFieldItem As EltaTix.clsValidValueList

            InitializeReservedFields_tData()

            ' OrElse short-circuits, so Len and File.Exists are never reached for a Nothing path.
            If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 OrElse IO.File.Exists(strGivenTemplatePath) = False Then
                Return False
            End If

            dsTemp = New DataSet
            dtTableTemp = New DataTable

            xrReader = New XmlTextReader(strGivenTemplatePath)
            Try
            ' With XmlResolver set to Nothing, the reader does not resolve external resources such
            ' as DTDs while the file is parsed.
            xrReader.XmlResolver = Nothing
            dsTemp.Clear()
            dsTemp.ReadXml(xrReader)
            ' ReadXml infers tables from element names. The mapping rows must sit in elements
            ' named FieldsDefinationAndSelection; otherwise Tables returns Nothing and the check
            ' below rejects the file.
            dtTableTemp = dsTemp.Tables("FieldsDefinationAndSelection")
            Finally
                ' Closing in Finally releases the file even when ReadXml throws; the exception
                ' then reaches the outer Catch.
                xrReader.Close()
            End Try

            If dtTableTemp Is Nothing Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If dtTableTemp.Rows.Count = 0 Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            aobjTempFieldList = New System.Collections.ArrayList
            aobjTempFieldList.Clear()

            For iRowCount = 0 To dtTableTemp.Rows.Count - 1
                drTemp = dtTableTemp.Rows(iRowCount)
                ' Only rows that name a FieldCategory take part. The category is stored in
                ' FieldDataFormat, which TranlateFieldName compares with the logical name. A
                ' template lacking the FieldCategory, TableName or FieldName column throws here,
                ' and the function returns False.
                If Len(drTemp("FieldCategory").ToString) > 0 Then
                    objTempFieldItem = New EltaTix.clsValidValueList
                    ' TableName is stored, but TranlateFieldName does not compare it.
                    objTempFieldItem.FieldTableName = drTemp("TableName").ToString
                    objTempFieldItem.FieldName = drTemp("FieldName").ToString
                    objTempFieldItem.FieldDataFormat = drTemp("FieldCategory").ToString
                    aobjTempFieldList.Add(objTempFieldItem)
                End If
            Next

            ' A table whose rows all have empty categories is treated as an invalid file.
            If aobjTempFieldList.Count = 0 Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Starts at 1, so ID at index 0 is never translated. For example, a row with
            ' FieldCategory SampleDate and FieldName SDATE sets
            ' astrReservedFieldTranslated_tData(1) to SDATE; logical names with no matching row
            ' keep their default.
            For intCounter = 1 To astrReservedField_tData.Length - 1
                TranlateFieldName(aobjTempFieldList, astrReservedField_tData(intCounter), astrReservedFieldTranslated_tData(intCounter))
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Initialize Reserved Fields By Reading configuration template for tLocation"

    ''' <summary>
    ''' Same flow as the data-table reader, applied to the location-table pair: reset, check the
    ''' path, read the FieldsDefinationAndSelection rows that have a FieldCategory, and translate
    ''' indices 1 to 4.
    ''' </summary>
    Public Function InitializeReservedFieldsByReadingCFG_tLocation(ByVal strGivenTemplatePath As String) As Boolean
        Try
            Dim intCounter As Integer
            Dim aobjTempFieldList As ArrayList
            Dim dsTemp As DataSet
            Dim drTemp As DataRow
            Dim dtTableTemp As DataTable
            Dim iRowCount As Integer
            Dim xrReader As XmlTextReader
            Dim objTempFieldItem As EltaTix.clsValidValueList

            InitializeReservedFields_tLocation()

            ' Three separate tests give the same short-circuit effect as the OrElse chain in the
            ' data-table reader.
            If strGivenTemplatePath Is Nothing Then Return False
            If Len(strGivenTemplatePath) = 0 Then Return False
            If Not IO.File.Exists(strGivenTemplatePath) Then Return False

            dsTemp = New DataSet
            dtTableTemp = New DataTable

            xrReader = New XmlTextReader(strGivenTemplatePath)
            Try
            xrReader.XmlResolver = Nothing
            dsTemp.Clear()
            dsTemp.ReadXml(xrReader)
            dtTableTemp = dsTemp.Tables("FieldsDefinationAndSelection")
            Finally
                xrReader.Close()
            End Try

            If dtTableTemp Is Nothing Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If dtTableTemp.Rows.Count = 0 Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            aobjTempFieldList = New System.Collections.ArrayList
            aobjTempFieldList.Clear()

            For iRowCount = 0 To dtTableTemp.Rows.Count - 1
                drTemp = dtTableTemp.Rows(iRowCount)
                If Len(drTemp("FieldCategory").ToString) > 0 Then
                    objTempFieldItem = New EltaTix.clsValidValueList
                    objTempFieldItem.FieldTableName = drTemp("TableName").ToString
                    objTempFieldItem.FieldName = drTemp("FieldName").ToString
                    objTempFieldItem.FieldDataFormat = drTemp("FieldCategory").ToString
                    aobjTempFieldList.Add(objTempFieldItem)
                End If
            Next

            If aobjTempFieldList.Count = 0 Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            'NOTE adding other fields here
            For intCounter = 1 To astrReservedField_tblLocation.Length - 1
                ' A match here changes, for instance, which column FindLocationFieldByTableName
                ' returns for location tables through index 1.
                TranlateFieldName(aobjTempFieldList, astrReservedField_tblLocation(intCounter), astrReservedFieldTranslated_tblLocation(intCounter))
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Initialize Reserved Fields By Reading configuration template for tLayer"

    ''' <summary>
    ''' Only restores the layer defaults and returns True; the path argument is not read, so layer
    ''' names are never translated from a template here.
    ''' </summary>
    Public Function InitializeReservedFieldsByReadingCFG_tLayer(ByVal strGivenTemplatePath As String) As Boolean
        Try
            InitializeReservedFields_tLayer()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Initialize Reserved Fields By Reading configuration template for tLimit"

    ''' <summary>
    ''' Only restores the limits defaults and returns True; the path argument is not read.
    ''' </summary>
    Public Function InitializeReservedFieldsByReadingCFG_tLimits(ByVal strGivenTemplatePath As String) As Boolean
        Try
            InitializeReservedFields_tLimits()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Initialize Reserved Fields By Reading Reserved Field mapping for tData tLocation tLayer tLimits"

    ''' <summary>
    ''' Resets all five pairs to defaults, then reads a field-matching XML file and translates only
    ''' the data-table names from it. Because the reset runs before the path checks, any False
    ''' return still leaves every table at its logical names.
    ''' </summary>
    Public Function InitializeReservedFieldsOfTdataByReadingFieldMatchingFile(ByVal strGivenTemplatePath As String) As Boolean
        Try

            Dim intCounter As Integer
            Dim aobjTempFieldList As ArrayList
            Dim dsTemp As DataSet
            Dim drTemp As DataRow
            Dim dtTableTemp As DataTable
            Dim iRowCount As Integer
            Dim xrReader As XmlTextReader
            Dim objTempFieldItem As EltaTix.clsValidValueList

            InitializeReservedFields_tData()
            InitializeReservedFields_tLocation()
            InitializeReservedFields_tLayer()
            InitializeReservedFields_tLimits()
            InitializeReservedFields_tVVL()

            If strGivenTemplatePath Is Nothing Then Return False
            If Len(strGivenTemplatePath) = 0 Then Return False
            If Not IO.File.Exists(strGivenTemplatePath) Then Return False

            dsTemp = New DataSet
            dtTableTemp = New DataTable

            xrReader = New XmlTextReader(strGivenTemplatePath)
            Try
            xrReader.XmlResolver = Nothing
            dsTemp.Clear()
            dsTemp.ReadXml(xrReader)
            ' Here the rows come from elements named FieldsValidValueList rather than
            ' FieldsDefinationAndSelection.
            dtTableTemp = dsTemp.Tables("FieldsValidValueList")
            Finally
                xrReader.Close()
            End Try

            If dtTableTemp Is Nothing Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If dtTableTemp.Rows.Count = 0 Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            aobjTempFieldList = New System.Collections.ArrayList
            aobjTempFieldList.Clear()

            For iRowCount = 0 To dtTableTemp.Rows.Count - 1
                drTemp = dtTableTemp.Rows(iRowCount)
                ' Only rows whose FieldDescription equals Converted Field, ignoring case, are
                ' kept. In this file the logical name to match is held in FieldDataFormat and the
                ' actual column in FieldName.
                If drTemp("FieldDescription").ToString.ToUpper = "Converted Field".ToUpper Then
                    objTempFieldItem = New EltaTix.clsValidValueList
                    objTempFieldItem.FieldTableName = drTemp("FieldTableName").ToString
                    objTempFieldItem.FieldName = drTemp("FieldName").ToString
                    objTempFieldItem.FieldDataFormat = drTemp("FieldDataFormat").ToString
                    objTempFieldItem.FieldValidValue = drTemp("FieldValidValue").ToString
                    objTempFieldItem.FieldDescription = drTemp("FieldDescription").ToString
                    aobjTempFieldList.Add(objTempFieldItem)
                End If
            Next

            If aobjTempFieldList.Count = 0 Then
                MessageBox.Show("Invalid file format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Same translation loop as the template reader, again skipping ID at index 0.
            For intCounter = 1 To astrReservedField_tData.Length - 1
                TranlateFieldName(aobjTempFieldList, astrReservedField_tData(intCounter), astrReservedFieldTranslated_tData(intCounter))
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets the ByRef output to the FieldName of the first list item whose FieldDataFormat equals
    ''' the logical name, ignoring case. If nothing matches, or the name is Nothing or empty, the
    ''' output keeps the value the caller passed in. Items are reached late-bound, which Option
    ''' Strict Off permits, so an element lacking those members throws and the error is shown.
    ''' </summary>
    Private Sub TranlateFieldName(ByVal aobjGivenFieldNameCollection As ArrayList, ByVal strGivenGEMSFieldName As String, ByRef strReturnTranslatedRealFieldName As String)
        Try
            Dim intCounter As Integer
            If strGivenGEMSFieldName Is Nothing Then Exit Sub
            If Len(strGivenGEMSFieldName) = 0 Then Exit Sub

            ' The first match wins, so when two rows share a category the earlier row decides the
            ' translation. An empty list makes the loop run zero times.
            For intCounter = 0 To aobjGivenFieldNameCollection.Count - 1
                If strGivenGEMSFieldName.ToUpper = aobjGivenFieldNameCollection.Item(intCounter).FieldDataFormat.ToString.ToUpper Then
                    strReturnTranslatedRealFieldName = aobjGivenFieldNameCollection.Item(intCounter).FieldName
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#End Region

#Region "Configuration Template"

    ''' <summary>
    ''' Finds the rows of the dataset metadata file whose DatasetPath equals the database path,
    ''' ignoring case, and copies their five template paths to the ByRef outputs. An output is
    ''' assigned only when its column exists, the cell is not DBNull and the named file exists;
    ''' otherwise it keeps the caller's value. Returns True whenever the file parses into a
    ''' DatasetMeta table, even if no row matched.
    ''' </summary>
    Public Function FindDataConfigurationTemplates(ByVal strGivenMetaDataSetTemplate As String, _
                                                    ByVal strGivenDBPath As String, _
                                                    ByRef strReturnTableFieldConfigTemplate_Data As String, _
                                                    ByRef strReturnTableFieldConfigTemplate_Location As String, _
                                                    ByRef strReturnTableFieldConfigTemplate_Layer As String, _
                                                    ByRef strReturnTableFieldConfigTemplate_Limits As String, _
                                                    ByRef strReturnTableFieldConfigTemplate_VVL As String) As Boolean
        Try
            Dim dsTemp As DataSet
            Dim drTemp As DataRow
            Dim dtTableTemp As DataTable
            Dim iRowCount As Integer
            Dim strTemp As String
            Dim xrReader As XmlTextReader
            Dim strTempDBPath As String

            ' Or evaluates both File.Exists calls; if either file is missing, the function returns
            ' False before anything is read.
            If IO.File.Exists(strGivenMetaDataSetTemplate) = False Or IO.File.Exists(strGivenDBPath) = False Then
                Return False
            End If

            dsTemp = New DataSet
            dtTableTemp = New DataTable

            xrReader = New XmlTextReader(strGivenMetaDataSetTemplate)
            Try
            xrReader.XmlResolver = Nothing
            dsTemp.Clear()
            dsTemp.ReadXml(xrReader)
            dtTableTemp = dsTemp.Tables("DatasetMeta")
            Finally
                xrReader.Close()
            End Try

            If dtTableTemp Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenMetaDataSetTemplate, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            strTemp = ""

            For iRowCount = 0 To dtTableTemp.Rows.Count - 1

                drTemp = dtTableTemp.Rows(iRowCount)

                ' This is checked per row, but all rows share one column set, so without
                ' DatasetPath every row is skipped and the function still returns True.
                If dtTableTemp.Columns.Contains("DatasetPath") = False Then
                    Continue For
                End If

                If drTemp("DatasetPath") Is System.DBNull.Value Then
                    Continue For
                End If

                strTempDBPath = drTemp("DatasetPath").ToString

                ' There is no Exit For after a match. When several rows carry the same path, the
                ' last row with a valid template decides each output.
                If strTempDBPath.ToUpper = strGivenDBPath.ToUpper Then

                    If dtTableTemp.Columns.Contains("DataConfigurationTemplate") = True Then
                        If Not (drTemp("DataConfigurationTemplate") Is System.DBNull.Value) Then
                            strTemp = drTemp("DataConfigurationTemplate").ToString()
                            ' A path that does not exist on disk is ignored rather than returned.
                            If File.Exists(strTemp) = True Then
                                strReturnTableFieldConfigTemplate_Data = strTemp
                            End If
                        End If
                    End If

                    If dtTableTemp.Columns.Contains("LocationConfigurationTemplate") = True Then
                        If Not (drTemp("LocationConfigurationTemplate") Is System.DBNull.Value) Then
                            strTemp = drTemp("LocationConfigurationTemplate").ToString()
                            If File.Exists(strTemp) = True Then
                                strReturnTableFieldConfigTemplate_Location = strTemp
                            End If
                        End If
                    End If

                    If dtTableTemp.Columns.Contains("LayerConfigurationTemplate") = True Then
                        If Not (drTemp("LayerConfigurationTemplate") Is System.DBNull.Value) Then
                            strTemp = drTemp("LayerConfigurationTemplate").ToString()
                            If File.Exists(strTemp) = True Then
                                strReturnTableFieldConfigTemplate_Layer = strTemp
                            End If
                        End If
                    End If

                    If dtTableTemp.Columns.Contains("LimitsConfigurationTemplate") = True Then
                        If Not (drTemp("LimitsConfigurationTemplate") Is System.DBNull.Value) Then
                            strTemp = drTemp("LimitsConfigurationTemplate").ToString()
                            If File.Exists(strTemp) = True Then
                                strReturnTableFieldConfigTemplate_Limits = strTemp
                            End If
                        End If
                    End If

                    If dtTableTemp.Columns.Contains("VVLConfigurationTemplate") = True Then
                        If Not (drTemp("VVLConfigurationTemplate") Is System.DBNull.Value) Then
                            strTemp = drTemp("VVLConfigurationTemplate").ToString()
                            If File.Exists(strTemp) = True Then
                                strReturnTableFieldConfigTemplate_VVL = strTemp
                            End If
                        End If
                    End If
                End If

            Next

            dtTableTemp.Dispose()
            dsTemp.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region


#Region " Common Tables and Fields Names "

    ''' <summary>
    ''' Returns the actual location column for a table. The data table gets translated
    ''' SampleLocation (tData index 2); the location table and tWell get the location-table SiteID;
    ''' the layer table and tBoringlog get the layer-table SiteID; any other name gets the
    ''' location-table SiteID. Names are compared in lower case. There is no Try, so a Nothing table
    ''' name or uninitialised arrays throw to the caller.
    ''' </summary>
    Public Function FindLocationFieldByTableName(ByVal strGivenTableName As String) As String
        FindLocationFieldByTableName = ""

        Select Case strGivenTableName.ToLower
            Case gTDATA.ToLower
                FindLocationFieldByTableName = astrReservedFieldTranslated_tData(2)
            Case gTLOCATION.ToLower, "tWell".ToLower
                FindLocationFieldByTableName = astrReservedFieldTranslated_tblLocation(1)
            Case gTLAYER.ToLower, "tBoringlog".ToLower
                FindLocationFieldByTableName = astrReservedFieldTranslated_tblLayer(1)
            Case Else
                FindLocationFieldByTableName = astrReservedFieldTranslated_tblLocation(1)
        End Select

    End Function

    ''' <summary>
    ''' Returns the limits-table translated Parameter (index 2) for the limits table, and the data
    ''' table's index 3 for every other name. For example, if the data-table template mapped
    ''' Parameter to PARAM_NAME, every table except the limits table gets PARAM_NAME.
    ''' </summary>
    Public Function FindParameterFieldByTableName(ByVal strGivenTableName As String) As String
        FindParameterFieldByTableName = ""
        Select Case strGivenTableName.ToLower
            Case gTDATA.ToLower
                FindParameterFieldByTableName = astrReservedFieldTranslated_tData(3)
            Case gTLIMITS.ToLower
                FindParameterFieldByTableName = astrReservedFieldTranslated_tblLimits(2)
            Case Else
                FindParameterFieldByTableName = astrReservedFieldTranslated_tData(3)

        End Select

    End Function
#End Region


#Region " Read Dataset Config. Template "

    ''' <summary>
    ''' Finds the DatasetMeta row whose DatasetPath matches the given path, ignoring case, copies
    ''' its columns into a new clsDataset, and then copies that into objGivenGroupList via
    ''' CopyDataSetPropertiesFrom. If no row matches, the clsDataset built by the parameterless
    ''' constructor is copied instead. A missing column, or a DBNull in a cell converted to Boolean
    ''' or Date, throws and returns False before the file is rewritten.
    ''' </summary>
    Public Function ReadDatasetConfigTemplate(ByVal strGivenDatasetPath As String, ByVal strGivenCfgTemplatePath As String, ByRef objGivenGroupList As clsDataset) As Boolean
        Try


            Dim dsTemp As DataSet
            Dim drTemp As DataRow
            Dim dtTableTemp As DataTable
            Dim iRowCount As Integer
            Dim objTemp As clsDataset
            Dim strTempDatasetName As String
            Dim strTempDatasetPath As String
            Dim xrReader As XmlTextReader

            dsTemp = New DataSet
            dtTableTemp = New DataTable

            ' Unlike the other readers, this one does not test the path first; a missing file
            ' makes the read throw, and the outer Catch returns False.
            xrReader = New XmlTextReader(strGivenCfgTemplatePath)
            Try
            xrReader.XmlResolver = Nothing
            dsTemp.Clear()
            dsTemp.ReadXml(xrReader)
            dtTableTemp = dsTemp.Tables("DatasetMeta")
            Finally
                xrReader.Close()
            End Try

            If dtTableTemp Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenCfgTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            objTemp = New clsDataset

            If dtTableTemp.Rows.Count <> 0 Then

                For iRowCount = 0 To dtTableTemp.Rows.Count - 1

                    drTemp = dtTableTemp.Rows(iRowCount)

                    strTempDatasetName = drTemp("DatasetName").ToString
                    strTempDatasetPath = drTemp("DatasetPath").ToString

                    ' A row whose name and path are both empty is deleted, so the WriteXml below
                    ' saves the file without it. Rows after the first match are not examined.
                    If Len(strTempDatasetName) = 0 And Len(strTempDatasetPath) = 0 Then
                        dtTableTemp.Rows(iRowCount).Delete()
                        Continue For
                    End If

                    If strTempDatasetPath.ToUpper = strGivenDatasetPath.ToUpper Then

                        objTemp = New clsDataset(strTempDatasetName, strTempDatasetPath)
                        objTemp.DatasetFormat = drTemp("DatasetFormat").ToString
                        objTemp.DatasetPhase = drTemp("DatasetPhase").ToString
                        objTemp.DatasetDescription = drTemp("DatasetDescription").ToString
                        objTemp.DataConfigurationTemplate = drTemp("DataConfigurationTemplate").ToString
                        objTemp.LocationConfigurationTemplate = drTemp("LocationConfigurationTemplate").ToString
                        objTemp.LayerConfigurationTemplate = drTemp("LayerConfigurationTemplate").ToString
                        objTemp.LimitsConfigurationTemplate = drTemp("LimitsConfigurationTemplate").ToString
                        objTemp.VVLConfigurationTemplate = drTemp("VVLConfigurationTemplate").ToString
                        objTemp.DatasetAccountTemplatePath = drTemp("DatasetAccountTemplatePath").ToString
                        objTemp.DatasetPermission = drTemp("DatasetPermission").ToString
                        objTemp.DatasetAvailable = CType(drTemp("DatasetAvailable"), Boolean)
                        objTemp.DatasetAsDefault = CType(drTemp("DatasetAsDefault"), Boolean)
                        objTemp.CreatedOn = CType(drTemp("CreatedOn"), Date)
                        objTemp.CreatedBy = drTemp("CreatedBy").ToString
                        objTemp.LastTimeModifiedOn = CType(drTemp("LastTimeModifiedOn"), Date)
                        objTemp.LastTimeModifiedBy = drTemp("LastTimeModifiedBy").ToString
                        objTemp.DatasetFlag = CType(drTemp("DatasetFlag"), Boolean)
                        ' Only the first matching row is used.
                        Exit For

                    End If

                Next

            End If

            ' Writes the whole DataSet back over the template, so the deletions above become
            ' permanent in the file. This happens even when no row matched.
            dsTemp.WriteXml(strGivenCfgTemplatePath)

            dtTableTemp.Dispose()
            dsTemp.Dispose()


            ' objGivenGroupList must not be Nothing; otherwise this call throws and the function
            ' returns False after the file has already been written.
            objGivenGroupList.CopyDataSetPropertiesFrom(objTemp)

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region


#Region " Using Validation Method."

    ''' <summary>
    ''' Returns True when the name equals some list entry, ignoring case. A Nothing name or list, or
    ''' a Nothing entry reached before a match, throws; the error is shown in a message box and
    ''' False is returned.
    ''' </summary>
    Public Function FieldIsInTheLogicReservedFieldList(ByVal strGivenFieldName As String, ByVal astrGivenList() As String) As Boolean
        Try
            Dim blnReturn As Boolean
            Dim intCounter As Integer
            blnReturn = False

            For intCounter = 0 To astrGivenList.Length - 1
                If strGivenFieldName.ToLower = astrGivenList(intCounter).ToLower Then
                    blnReturn = True
                    Exit For
                End If
            Next

            Return blnReturn

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compares each item's ToString in lower case and returns True at the first match; an empty
    ''' list returns False at once. A Nothing list throws and the error is shown.
    ''' </summary>
    Public Function FoundTextInReservedTextArrayList(ByVal strGivenText As String, ByVal astrGivenArrayList As ArrayList) As Boolean
        Try
            Dim intCounter As Integer

            If astrGivenArrayList.Count = 0 Then
                Return False
            End If

            For intCounter = 0 To astrGivenArrayList.Count - 1
                If strGivenText.ToLower = astrGivenArrayList.Item(intCounter).ToString.ToLower Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Two modes: with blnUsingFieldName True each item is read late-bound through its FieldName
    ''' member, otherwise through ToString. intReturnPosition is set to -1 first and becomes the
    ''' index of the first match; finding sampledate at index 1 of a list sets it to 1 and returns
    ''' True.
    ''' </summary>
    Public Function AdvancedFoundTextInReservedTextArrayList(ByVal strGivenText As String, ByVal astrGivenArrayList As ArrayList, ByVal blnUsingFieldName As Boolean, Optional ByRef intReturnPosition As Integer = -1) As Boolean
        Try
            Dim intCounter As Integer
            intReturnPosition = -1
            If astrGivenArrayList.Count = 0 Then
                Return False
            End If

            If blnUsingFieldName = True Then

                For intCounter = 0 To astrGivenArrayList.Count - 1
                    If strGivenText.ToLower = astrGivenArrayList.Item(intCounter).FieldName.ToString.ToLower Then
                        intReturnPosition = intCounter
                        Return True
                    End If
                Next

            Else

                For intCounter = 0 To astrGivenArrayList.Count - 1
                    If strGivenText.ToLower = astrGivenArrayList.Item(intCounter).ToString.ToLower Then
                        intReturnPosition = intCounter
                        Return True
                    End If
                Next

            End If


            Return False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    'check reserved field names. 
    Public Function InReservedFields(ByVal strGivenName As String, ByVal strGivenReservedNames() As String) As Boolean
        Try
            Dim intCounter As Integer

            ' Or evaluates both Is Nothing tests, and neither can throw. Unlike the helpers above,
            ' every failure here, such as a Nothing entry in the array, returns False without a
            ' message.
            If strGivenName Is Nothing Or strGivenReservedNames Is Nothing Then
                Return False
            End If


            For intCounter = 0 To strGivenReservedNames.Length - 1
                ' Comparison is in upper case, so ID and id both match.
                If strGivenReservedNames(intCounter).ToUpper = strGivenName.ToUpper Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

    'Add column name if not reservied name (Logic Name )
    Public Function FixedFieldNameAsChecking(ByRef strGivenName() As String, _
                                            ByVal intGivenIndex() As Integer, _
                                            ByVal aGivenStandardName() As String) As Boolean
        Try
            Dim i As Integer

            ' Each intGivenIndex(i) gives the position in aGivenStandardName that strGivenName(i)
            ' corresponds to. All three arrays must be non-empty, and the first two must have
            ' equal length.
            If strGivenName.Length = 0 Or intGivenIndex.Length = 0 Or aGivenStandardName.Length = 0 Then
                MessageBox.Show("Array size error.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If strGivenName.Length <> intGivenIndex.Length Then
                MessageBox.Show("Array size does not match.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            'add column name if not reservied name (Logic Name ).
            For i = 0 To strGivenName.Length - 1
                ' A differing name is rewritten in place as an alias: with standard name
                ' SampleLocation and given name LOC_ID, the element becomes SampleLocation AS
                ' LOC_ID, while an equal name is left alone. An index beyond aGivenStandardName
                ' throws and returns False without a message, and elements rewritten before it
                ' stay changed.
                If strGivenName(i) <> aGivenStandardName(intGivenIndex(i)) Then
                    strGivenName(i) = aGivenStandardName(intGivenIndex(i)) & " AS " & strGivenName(i)
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
End Namespace
