' Keeps three XML files in step with in-memory ArrayLists: a contact list, a table-field selector,
' and a fuller table-field definition collection. Each save first makes sure the destination file
' exists, copying it from the application's Templates folder and offering a download if that
' template is missing. It then reads the file into a DataSet so the file itself supplies the table
' schema, clears the rows, adds one row per list item and writes the DataSet back over the file.
' The load and read routines do the reverse. InitializeFieldsSelector builds a selector list from
' the column headers of the current project database and saves it through SaveFieldsSelector, and
' LoadFieldsSelectorTemplate falls back to it when asked. Failures are shown in a MessageBox and
' returned as False rather than thrown.
Option Strict Off
Option Explicit On

Imports EltaTix
Imports ValiTest
Imports System.Diagnostics.FileVersionInfo
Imports System.IO
Imports System.Xml
Imports System.Math
Imports System.Collections
Imports System.ComponentModel
Imports ADOX
Imports ADODB
Imports SensorDataFastLane
Imports System.Data
Imports System.Data.OleDb
Imports ValiTest.GFun_Conv

Namespace EPIPHINY
Partial Module modGroup

    '# 2011-02-04, 0.6.3646; copied from old source newly revised
    Public Function SaveContacts(ByVal aGivenArrayListSavedContacts As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        ' The VB `Or` evaluates both sides. Either an explicit request for a fresh file or a
        ' missing destination overwrites the destination with the contacts template.
        If blnUsingEmptyTemplate Or Not System.IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromTemplate_Contacts(strGivenDestinationPath) Then
                Return False
            End If
        End If

        ' The list is checked only after the template copy. So an empty list with
        ' blnUsingEmptyTemplate set still leaves a fresh template on disk and returns False.
        If aGivenArrayListSavedContacts.Count = 0 Then
            MessageBox.Show("Contacts list is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim cXmlTextReader As New XmlTextReader(strGivenDestinationPath)
        ' With no resolver, the reader does not fetch external DTDs or entities referenced by the
        ' file while reading.
        cXmlTextReader.XmlResolver = Nothing
        Dim mDS As New DataSet
        Dim mDT As New DataTable
        Dim mDR As DataRow
        Dim iCnt As Integer

        Try

            mDS.Clear()
            ' ReadXml infers the tables and columns from the file's own content. The column names
            ' used below must therefore already exist in the destination file, or the Item
            ' assignment throws into the Catch.
            mDS.ReadXml(cXmlTextReader)
            ' The table is looked up by element name. If the file holds no ContactPerson element,
            ' this returns Nothing.
            mDT = mDS.Tables("ContactPerson")

            cXmlTextReader.Close()
            ' Clearing the existing rows makes the written file hold exactly the passed list, not
            ' the old rows plus the new ones.
            mDT.Rows.Clear()

            For iCnt = 0 To aGivenArrayListSavedContacts.Count - 1
                mDR = mDT.NewRow

                ' The items are late-bound, which Option Strict Off allows. A contact with an
                ' empty PersonName is skipped, and its unattached new row is simply discarded.
                If Len(aGivenArrayListSavedContacts.Item(iCnt).PersonName.ToString) = 0 Then
                    Continue For
                End If


                'NOTICE: key pair, ClsAccount.xsd must be updated accordingley.
                mDR.Item("PersonName") = aGivenArrayListSavedContacts.Item(iCnt).PersonName
                mDR.Item("PersonTitle") = aGivenArrayListSavedContacts.Item(iCnt).PersonTitle
                mDR.Item("CompanyName") = aGivenArrayListSavedContacts.Item(iCnt).CompanyName
                ' CompanyType is stored as its ToString text, so a non-string value becomes its
                ' text form in the file.
                mDR.Item("CompanyType") = aGivenArrayListSavedContacts.Item(iCnt).CompanyType.ToString
                mDR.Item("CompanyWebSite") = aGivenArrayListSavedContacts.Item(iCnt).CompanyWebSite
                mDR.Item("CompanyAddress") = aGivenArrayListSavedContacts.Item(iCnt).CompanyAddress
                mDR.Item("PersonPicture") = aGivenArrayListSavedContacts.Item(iCnt).PersonPicture

                ' CInt rounds a fractional PersonID and throws on non-numeric text. A throw lands
                ' in the Catch and the whole save returns False with the file unchanged.
                mDR.Item("PersonID") = CInt(aGivenArrayListSavedContacts.Item(iCnt).PersonID)
                mDR.Item("PersonPhoneNum") = aGivenArrayListSavedContacts.Item(iCnt).PersonPhoneNum
                mDR.Item("PersonCellNum") = aGivenArrayListSavedContacts.Item(iCnt).PersonCellNum
                mDR.Item("PersonFax") = aGivenArrayListSavedContacts.Item(iCnt).PersonFax
                mDR.Item("PersonEmail") = aGivenArrayListSavedContacts.Item(iCnt).PersonEmail

                mDR.Item("SimpleAddr") = aGivenArrayListSavedContacts.Item(iCnt).SimpleAddr
                mDR.Item("ZipCode") = aGivenArrayListSavedContacts.Item(iCnt).ZipCode
                mDR.Item("AddrLine2") = aGivenArrayListSavedContacts.Item(iCnt).AddrLine2
                mDR.Item("AddrCity") = aGivenArrayListSavedContacts.Item(iCnt).AddrCity
                mDR.Item("AddrState") = aGivenArrayListSavedContacts.Item(iCnt).AddrState

                mDT.Rows.Add(mDR)
            Next

            ' WriteXml rewrites the whole file from the DataSet, so any other tables read from the
            ' file are written back along with the new rows.
            mDS.WriteXml(strGivenDestinationPath)
            mDT.Dispose()
            mDS.Dispose()
            Return True

        Catch ex As Exception
            cXmlTextReader.Close()
            MessageBox.Show("Error @ [Function_SaveContacts]" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    '# 2011-02-13, 0.6.3655; ByPass version checking, give user a choice
    '                                                     for a installer may have network issue, internet access issue
    Public Function MakeCopyFromTemplate_FieldsSelector(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' The template is always taken from the Templates folder under g_strApplPath, whatever
            ' the destination path is.
            Dim strTemplateSourcePath As String = g_strApplPath & "\Templates\FieldsSelector.xml"

            If Not System.IO.File.Exists(strTemplateSourcePath) Then
                MessageBox.Show("XML template for FieldsSelector is missing, " & vbNewLine & strTemplateSourcePath & vbNewLine & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                'P1 Prepare the Download track for Download Form...
                Dim cDownloadFrm As New EltaTix.frmDownload
                ' The download item is keyed to the same local template path, so a successful
                ' download is expected to place the file where the copy below reads it.
                Dim cDlItem As New EltaTix.clsDownloadItem
                cDlItem.SetValuesByLocalPath(strTemplateSourcePath, "")
                cDownloadFrm.UserSelectedDownloadItem = cDlItem
                cDownloadFrm.StatusMessage = "XML template for FieldsSelector is missing, please download it from our web site."
                cDownloadFrm.UserURL = gObviroConst.WebUrl_ObviroWebSite
                'P2 Open Download UI Form ... 
                cDownloadFrm.ShowDialog()

                'P3 Wait a while for user's responses...
                If cDownloadFrm.SuccessfullyDone Then
                    'nothing, just keep going...
                Else
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' The overwrite flag is True, so an existing destination file is replaced by the
            ' template.
            System.IO.File.Copy(strTemplateSourcePath, strGivenDestinationPath, True)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    '# 2011-02-04, 0.6.3646; copied from old source newly revised
    Public Function SaveFieldsSelector(ByVal aGivenAllTableFields As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        ' This follows the same template-or-reuse rule as SaveContacts. InitializeFieldsSelector
        ' passes True here so the destination always starts from the FieldsSelector template.
        If blnUsingEmptyTemplate Or Not System.IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromTemplate_FieldsSelector(strGivenDestinationPath) Then
                Return False
            End If
        End If

        If aGivenAllTableFields.Count = 0 Then
            MessageBox.Show("TableFields Selection is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim cXmlTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)
        cXmlTextReader.XmlResolver = Nothing
        Dim mDS As DataSet = New DataSet
        Dim mDR As DataRow
        Dim mDT As DataTable = New DataTable
        Dim iCnt As Integer

        ' This instance is replaced by each list item in the loop. Every item must be a
        ' clsTableField, or CType throws into the Catch.
        Dim cTField As clsTableField = New clsTableField

        mDS.Clear()
        ' These reads have no Catch, so a malformed file throws to the caller instead of
        ' showing a message.
        Try
            mDS.ReadXml(cXmlTextReader)
            mDT = mDS.Tables("TableFieldsSelector")
        Finally
            cXmlTextReader.Close()
        End Try

        ' This covers a file that parses but has no TableFieldsSelector element, for example a
        ' destination that was not made from the FieldsSelector template.
        If mDT Is Nothing Then
            MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If


        Try
            mDT.Rows.Clear()

            For iCnt = 0 To aGivenAllTableFields.Count - 1
                mDR = mDT.NewRow
                cTField = CType(aGivenAllTableFields.Item(iCnt), clsTableField)

                mDR.Item("TableName") = cTField.TableName
                mDR.Item("FieldName") = cTField.FieldName
                ' CStr of a Boolean writes "True" or "False". LoadFieldsSelectorTemplate converts
                ' exactly this text back to a Boolean.
                mDR.Item("FieldSelected") = CStr(cTField.FieldSelected)

                mDT.Rows.Add(mDR)
            Next


            mDS.WriteXml(strGivenDestinationPath)

            mDS.Dispose()
            mDT.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_SaveFieldsSelector]" & vbNewLine & Err.Description, _
              "Error: " & Err.Number.ToString, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        End Try
    End Function


    '# 2011-02-04, 0.6.3646; copied from old source newly revised
    Public Function InitializeFieldsSelector(ByVal strDesterniationXMLPath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        ' No project database means no message, only False, and the destination XML is not
        ' touched.
        If Not File.Exists(MyProject.ProjectCurrentSelectedDB) Then
            Return False
        End If

        ' The shared connection-string object is repointed at the current database before its
        ' ConnectionString is read. Other users of g_objConnString see this path afterwards.
        g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
        Dim strConnection As String = g_objConnString.ConnectionString

        Dim objOleDbConnDB As OleDbConnection = New OleDbConnection(strConnection)

        Dim objOleDbDAStatistics As OleDbDataAdapter = New OleDbDataAdapter

        Dim objDS As DataSet = New DataSet

        ' The table name in gTDATA is wrapped in brackets so that names with spaces or reserved
        ' words still form a valid query.
        Dim strTableQuery As String = "SELECT * FROM [" & gTDATA & "]"


        Try
            objOleDbDAStatistics.SelectCommand = New OleDbCommand(strTableQuery, objOleDbConnDB)
            objDS.Clear()
            ' Only the column headers are needed. The fill therefore starts at record 0 and takes
            ' at most 1 record into a table named TableHeadersOnly.
            objOleDbDAStatistics.Fill(objDS, 0, 1, "TableHeadersOnly")

            ' aReturnArrayList is ByRef and is cleared first, so the caller's list ends up holding
            ' only these header fields.
            aReturnArrayList.Clear()
            For i = 0 To objDS.Tables("TableHeadersOnly").Columns.Count - 1
                Dim strColumnName As String = objDS.Tables("TableHeadersOnly").Columns.Item(i).ColumnName.ToString
                ' DataType.ToString gives the .NET type name of the column, for example
                ' System.Int32 for an integer column. That name is kept as FieldDataFormat.
                Dim strDataType As String = objDS.Tables("TableHeadersOnly").Columns.Item(i).DataType.ToString

                ' Each column becomes one field of table gTDATA. The list is created with True as
                ' its third argument, the value SaveFieldsSelector writes to FieldSelected, and
                ' the loop index i is also passed. A table with 5 columns therefore yields 5
                ' fields, indexes 0 to 4, in query column order.
                Dim cTField As New clsTableField(gTDATA, strColumnName, True, i)
                cTField.FieldDataFormat = strDataType
                cTField.OptionalSepertor = "."
                aReturnArrayList.Add(cTField)
            Next

            objOleDbConnDB.Close()

            ' Passing True forces a fresh copy of the FieldsSelector template before the rows are
            ' replaced. The result of this method is exactly the save's result.
            If SaveFieldsSelector(aReturnArrayList, True, strDesterniationXMLPath) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    '# 2011-02-04, 0.6.3646; copied from old source newly revised
    Public Function LoadFieldsSelectorTemplate(ByVal strGivenTemplatePath As String, ByRef aReturnFieldListAsTFDs As ArrayList, ByVal blnGivenUserRequestInitialize As Boolean, Optional ByVal blnGivenUseSepertor As Boolean = True) As Boolean
        Dim blnFieldSelected As Boolean
        Dim mDR As DataRow

        'Before we load the XML template file, 
        '     make sure the correct file location,
        '     make sure the refreshed file...
        If Not System.IO.File.Exists(strGivenTemplatePath) Then
            ' Only a missing file triggers the template copy. An existing file is read as it is,
            ' even if it is empty or out of date.
            If Not MakeCopyFromTemplate_FieldsSelector(strGivenTemplatePath) Then
                Return False
            End If
        End If

        Dim XMLTextReader As New XmlTextReader(strGivenTemplatePath)
        ' External DTDs and entities are again not resolved while the file is parsed.
        XMLTextReader.XmlResolver = Nothing

        Dim mDS As New DataSet
        Dim mDT As New DataTable

        Try
            mDS.Clear()
            ' The caller's list is cleared before parsing. On any failure it is returned empty, or
            ' partly filled if the failure happened inside the row loop.
            aReturnFieldListAsTFDs.Clear()
            mDS.ReadXml(XMLTextReader)
            mDT = mDS.Tables("TableFieldsSelector")
            XMLTextReader.Close()
            ' A file with a TableFieldsSelector table but zero rows is rejected here. The
            ' empty-result branch further down is therefore reached only when every row was
            ' skipped for a blank name.
            If mDT Is Nothing OrElse mDT.Rows.Count = 0 Then
                MessageBox.Show("Invalid File Format of FieldsSelector template: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim idxRow As Integer
            For idxRow = 0 To mDT.Rows.Count - 1
                mDR = mDT.Rows(idxRow)
                Dim strFieldName As String = mDR.Item("FieldName").ToString
                Dim strTableName As String = mDR.Item("TableName").ToString

                ' A row needs both a field name and a table name. With either blank, the row is
                ' dropped without notice.
                If Len(strFieldName) = 0 Or Len(strTableName) = 0 Then
                    Continue For
                End If

                ' A blank FieldSelected reads as False.
                If Len(mDR.Item("FieldSelected").ToString) = 0 Then
                    blnFieldSelected = False
                Else
                    ' Under Option Strict Off the string converts implicitly, so "True" or "False"
                    ' written by SaveFieldsSelector becomes the Boolean. Other text that cannot
                    ' convert throws into the Catch.
                    blnFieldSelected = mDR.Item("FieldSelected").ToString
                End If

                Dim cTField As New clsTableField(strTableName, strFieldName, blnFieldSelected)

                ' The separator is cleared only when the caller opts out. Otherwise it keeps
                ' whatever the clsTableField constructor set.
                If blnGivenUseSepertor = False Then cTField.OptionalSepertor = ""

                aReturnFieldListAsTFDs.Add(cTField)
            Next

            'This meas we CAN NOT find the right template file at the right place based on "database + sheet infor"
            If aReturnFieldListAsTFDs.Count = 0 Then
                '  a. create template file based on DB + sheet names info...
                If blnGivenUserRequestInitialize Then
                    ' InitializeFieldsSelector rebuilds the list from the database into the same
                    ' ByRef list and overwrites strGivenTemplatePath with the new selection. Its
                    ' failure makes this load fail as well.
                    If InitializeFieldsSelector(strGivenTemplatePath, aReturnFieldListAsTFDs) Then

                    Else
                        Return False
                    End If
                Else
                    '  b. if not request, then simply pass back and wait...
                End If
            End If

            ' If initialization was not requested, True is still returned with an empty list, and
            ' the caller has to check the count.
            Return True
        Catch ex As Exception
            XMLTextReader.Close()
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    '# 2011-02-04, 0.6.3646; copied from old source newly revised
    Public Function MakeCopyFromLatestTemplate_TableField(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' This template is always taken from the Templates folder under g_strApplPath.
            ' Download handling matches MakeCopyFromTemplate_FieldsSelector.
            Dim strPath As String = g_strApplPath & "\Templates\TableField.xml"

            If File.Exists(strPath) = False Then
                MessageBox.Show("XML template for Table Field is missing, " & vbNewLine & strPath & vbNewLine & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                'P1 Prepare the Download track for Download Form...
                Dim cDownloadFrm As New EltaTix.frmDownload
                Dim cDlItem As New EltaTix.clsDownloadItem
                cDlItem.SetValuesByLocalPath(strPath, "")
                cDownloadFrm.UserSelectedDownloadItem = cDlItem
                cDownloadFrm.StatusMessage = "XML template for Table Field (xml file) is missing, please download it from our web site."
                cDownloadFrm.UserURL = gObviroConst.WebUrl_ObviroWebSite
                'P2 Open Download UI Form ... 
                cDownloadFrm.ShowDialog()

                'P3 Wait a while for user's responses...
                If cDownloadFrm.SuccessfullyDone Then
                    'nothing, just keep going...
                Else
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' The destination is overwritten unconditionally. When the caller wants a reset, this
            ' is the whole reset.
            System.IO.File.Copy(strPath, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    '# 2011-02-04, 0.6.3646; copied from old source newly revised
    Public Function SaveTableFieldsCollection(ByVal aGivenTableFieldsCollection As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        ' When blnUsingEmptyTemplate is True and the collection is empty, the template is copied
        ' here and then again below. Both copies produce the same file.
        If blnUsingEmptyTemplate Or Not System.IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromLatestTemplate_TableField(strGivenDestinationPath) Then
                Return False
            End If
        End If

        '2011-02-06, Case A.1, Basic Case, 
        '          Program has just been launched. 
        '          The program is looking for the TableField.xml file for last session.
        'So the template file was copied from Template\TableFields.xml which should have many tables that are available
        '          for accesing. But the "aGivenTableFieldsCollection ArrayList" should be blank.
        '  ==>> In this particular case, the XML file should be override by the template file.
        If aGivenTableFieldsCollection.Count = 0 Then
            ' The result of the template copy is returned directly, so an empty collection never
            ' writes rows and the file equals the template.
            Return MakeCopyFromLatestTemplate_TableField(strGivenDestinationPath)
        End If

        Dim cXmlTextReader As XmlTextReader '  a. read file 
        Dim mDS As DataSet = New DataSet    ' E(mds table intput) to V( mDT)
        Dim mDR As DataRow
        Dim mDT As DataTable = New DataTable  ' E(input arrayTFDs) to V() to R(XML)
        Dim ctField As clsTableField
        Dim idx As Integer

        Try

            cXmlTextReader = New XmlTextReader(strGivenDestinationPath)
            cXmlTextReader.XmlResolver = Nothing

            'clear everything before reteive a new one
            mDS.Clear()
            mDS.ReadXml(cXmlTextReader)
            ' The element name must match exactly as spelled here. ReadTableFieldsCollection looks
            ' up the same name.
            mDT = mDS.Tables("FieldsDefinationAndSelection")

            cXmlTextReader.Close()

            'YES, it is empty, but Dev/taking it out might cause other unknow cases...
            If mDT Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' A destination with the table but no rows is rejected, so the template must ship with
            ' at least one FieldsDefinationAndSelection row.
            If mDT.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            'clear everything before add a new one
            mDT.Rows.Clear()
            'without remove all, all older revision will be add in together...
            For idx = 0 To aGivenTableFieldsCollection.Count - 1
                ' Each item is assigned from Object without a cast, which Option Strict Off
                ' permits. A non-clsTableField item fails at run time and the Catch returns False.
                ctField = aGivenTableFieldsCollection.Item(idx)
                mDR = mDT.NewRow
                mDR.Item("TableName") = ctField.TableName
                mDR.Item("FieldName") = ctField.FieldName
                mDR.Item("DisplayName") = ctField.DisplayName
                ' Positions and flags are stored as the property values, and
                ' ReadTableFieldsCollection turns them back into numbers and Booleans. The element
                ' names written here must stay the same as the ones read there.
                mDR.Item("FieldPosition") = ctField.FieldPosition
                mDR.Item("DisplayPosition") = ctField.DisplayPosition
                mDR.Item("FieldSelected") = ctField.FieldSelected
                mDR.Item("DisplaySelected") = ctField.DisplaySelected
                mDR.Item("FieldValue") = ctField.FieldValue
                mDR.Item("FieldDataType") = ctField.FieldDataType
                mDR.Item("FieldDataFormat") = ctField.FieldDataFormat
                mDR.Item("TableDescription") = ctField.TableDescription
                mDR.Item("FieldDescription") = ctField.FieldDescription
                mDR.Item("FieldCategory") = ctField.FieldCategory
                mDR.Item("FieldFlag") = ctField.FieldFlag
                mDT.Rows.Add(mDR)
            Next

            ' The file is rewritten in full from the DataSet, so it ends up with exactly one row
            ' per collection item.
            mDS.WriteXml(strGivenDestinationPath)
            mDT.Dispose()
            mDS.Dispose()


            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Sub_SaveTableFieldsCollection]" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        End Try
    End Function


    '# 2011-02-08, 0.6.3650, add a new routine without create template file, for a minor mistake, but freq.
    Public Function ReadTableFieldsCollection(ByVal strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        Dim mDR As DataRow

        Try
            ' An empty path returns False without a message. A non-empty path to a missing file
            ' shows one.
            If Len(strGivenTemplatePath) = 0 Then
                Return False
            Else
                If Not File.Exists(strGivenTemplatePath) Then
                    MessageBox.Show("Invalid file path: " & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If


            Dim mDS As DataSet = New DataSet
            Dim mDT As DataTable = New DataTable
            Dim XMLTextReader As XmlTextReader

            XMLTextReader = New XmlTextReader(strGivenTemplatePath)
            XMLTextReader.XmlResolver = Nothing

            'clear out everything and add a new one
            mDS.Clear()
            mDS.ReadXml(XMLTextReader)
            ' No template is copied here. A missing table is reported and gives False, and the
            ' caller's list is left as it was.
            mDT = mDS.Tables("FieldsDefinationAndSelection")
            XMLTextReader.Close()

            If mDT Is Nothing Then
                MessageBox.Show("Invalid file path: " & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' The list is cleared only once the file has parsed and the table exists. Before that
            ' point the caller's previous contents survive a failure.
            aReturnArrayList.Clear()
            For i = 0 To mDT.Rows.Count - 1
                mDR = mDT.Rows(i)
                ' Rows without a FieldName are skipped. A file with no FieldName column at all
                ' returns True with an empty list.
                If mDT.Columns.Contains("FieldName") AndAlso Not mDR.Item("FieldName") Is DBNull.Value Then

                    Dim cValiAbstractData As New clsTableField
                    cValiAbstractData.FieldName = mDR.Item("FieldName").ToString
                    ' Each optional column is checked for presence and for DBNull separately, so
                    ' files written before a column existed still load. A missing value leaves the
                    ' property at the clsTableField default.
                    If mDT.Columns.Contains("TableName") AndAlso Not mDR.Item("TableName") Is DBNull.Value Then cValiAbstractData.TableName = mDR.Item("TableName").ToString
                    If mDT.Columns.Contains("DisplayName") AndAlso Not mDR.Item("DisplayName") Is DBNull.Value Then cValiAbstractData.DisplayName = mDR.Item("DisplayName").ToString
                    If mDT.Columns.Contains("FieldValue") AndAlso Not mDR.Item("FieldValue") Is DBNull.Value Then cValiAbstractData.FieldValue = mDR.Item("FieldValue").ToString
                    ' The position is set only when the text is numeric. For example, "3" sets
                    ' position 3, while "" or "abc" leaves the default instead of throwing.
                    If mDT.Columns.Contains("FieldPosition") AndAlso Not mDR.Item("FieldPosition") Is DBNull.Value AndAlso
                          IsNumeric(mDR.Item("FieldPosition").ToString) Then
                        cValiAbstractData.FieldPosition = CInt(mDR.Item("FieldPosition").ToString)
                    End If
                    If mDT.Columns.Contains("DisplayPosition") AndAlso Not mDR.Item("DisplayPosition") Is DBNull.Value AndAlso
                        IsNumeric(mDR.Item("DisplayPosition").ToString) Then
                        cValiAbstractData.DisplayPosition = CInt(mDR.Item("DisplayPosition").ToString)
                    End If
                    If mDT.Columns.Contains("FieldSelected") AndAlso Not mDR.Item("FieldSelected") Is DBNull.Value AndAlso
                        Len(mDR.Item("FieldSelected").ToString) > 0 Then
                        ' CBool accepts "True" and "False" and numeric text such as "0" or "1".
                        ' Any other non-empty text throws, and the Catch returns False with the
                        ' rows read so far still in the list.
                        cValiAbstractData.FieldSelected = CBool(mDR.Item("FieldSelected").ToString)
                    End If
                    '# DisplaySelected, added 2012-02-16, 0.9.4070; 
                    If mDT.Columns.Contains("DisplaySelected") AndAlso Not mDR.Item("DisplaySelected") Is DBNull.Value AndAlso
                        Len(mDR.Item("DisplaySelected").ToString) > 0 Then
                        cValiAbstractData.DisplaySelected = CBool(mDR.Item("DisplaySelected").ToString)
                    End If
                    If mDT.Columns.Contains("FieldFlag") AndAlso Not mDR.Item("FieldFlag") Is DBNull.Value AndAlso
                        Len(mDR.Item("FieldFlag").ToString) > 0 Then
                        ' FieldFlag is parsed as a Boolean here, under the same blank-string guard
                        ' as the other flags.
                        cValiAbstractData.FieldFlag = CBool(mDR.Item("FieldFlag").ToString)
                    End If

                    If mDT.Columns.Contains("FieldDataType") AndAlso Not mDR.Item("FieldDataType") Is DBNull.Value Then cValiAbstractData.FieldDataType = mDR.Item("FieldDataType").ToString
                    If mDT.Columns.Contains("FieldDataFormat") AndAlso Not mDR.Item("FieldDataFormat") Is DBNull.Value Then cValiAbstractData.FieldDataFormat = mDR.Item("FieldDataFormat").ToString
                    If mDT.Columns.Contains("TableDescription") AndAlso Not mDR.Item("TableDescription") Is DBNull.Value Then cValiAbstractData.TableDescription = mDR.Item("TableDescription").ToString
                    If mDT.Columns.Contains("FieldDescription") AndAlso Not mDR.Item("FieldDescription") Is DBNull.Value Then cValiAbstractData.FieldDescription = mDR.Item("FieldDescription").ToString
                    If mDT.Columns.Contains("FieldCategory") AndAlso Not mDR.Item("FieldCategory") Is DBNull.Value Then cValiAbstractData.FieldCategory = mDR.Item("FieldCategory").ToString

                    ' Each accepted row gives one new clsTableField, in the row order of the file.
                    aReturnArrayList.Add(cValiAbstractData)
                End If
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Module

End Namespace
