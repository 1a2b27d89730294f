' Reads and rewrites an XML file holding a DatasetMeta table of dataset entries through
' DataSet.ReadXml and WriteXml, and copies Access database templates into place. SaveDatasetMeta
' replaces every row with a caller's list. InsertAndSaveDatasetMeta appends one entry unless its
' path is already stored. ReadMetaDataSetInfoAndPopulateArrayList turns rows back into clsDataset
' objects. The two save functions first call MakeCopyFromLatestTemplate_DatasetMeta when they need
' a fresh file, and each read takes its columns from whatever the file contains. Failures are
' reported by a message box and a False return, never by an exception reaching the caller.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml
Imports System.Data.OleDb
Imports EltaTix.clsUtility

Namespace EPIPHINY
Partial Module modGroup
    ' Pulic Dataset
    Public Function SaveDatasetMeta(ByVal aGivenArrayListSavedGroupInfo As System.Collections.ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean

        ' The template copy is made when the caller asks for an empty template or the file is
        ' absent, so the read below finds a DatasetMeta table whose columns the new rows can fill;
        ' otherwise the existing file supplies those columns.
        If (blnUsingEmptyTemplate = True) Or File.Exists(strGivenDestinationPath) = False Then
            If MakeCopyFromLatestTemplate_DatasetMeta(strGivenDestinationPath) = False Then
                Return False
            End If
        End If

        Dim MyReadDatasetSet As New DataSet
        Dim DatasetMetaReader As XmlTextReader
        Dim DatasetMetaTable As New DataTable
        Dim DatasetMeta As clsDataset
        Dim DatasetMetaDataRow As DataRow

        Try
            DatasetMetaReader = New XmlTextReader(strGivenDestinationPath)

            Try
                ' Reads XML into Dataset
                MyReadDatasetSet.Clear()
                MyReadDatasetSet.ReadXml(DatasetMetaReader)
                DatasetMetaTable = MyReadDatasetSet.Tables("DatasetMeta")
            Finally
                ' Closing in Finally releases the file handle even when ReadXml throws, which
                ' WriteXml needs before it can overwrite the same path later.
                DatasetMetaReader.Close()
            End Try

            ' Tables returns Nothing when the file held neither DatasetMeta elements nor a schema
            ' describing them, and every row built below would then fail.
            If DatasetMetaTable Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Remove All Records
            DatasetMetaTable.Rows.Clear()
            ' An empty list still writes one row with every field blank, so the output keeps a
            ' DatasetMeta element and the table is inferred on the next read. Both readers in this
            ' module drop such a row because its name and path are empty.
            If aGivenArrayListSavedGroupInfo.Count = 0 Then
                DatasetMetaDataRow = DatasetMetaTable.NewRow
                DatasetMetaDataRow("DatasetName") = ""
                DatasetMetaDataRow("DatasetPath") = ""
                DatasetMetaDataRow("DatasetFormat") = ""
                DatasetMetaDataRow("DatasetPhase") = ""
                DatasetMetaDataRow("DatasetDescription") = ""
                DatasetMetaDataRow("DataConfigurationTemplate") = ""
                DatasetMetaDataRow("LocationConfigurationTemplate") = ""
                DatasetMetaDataRow("LayerConfigurationTemplate") = ""
                DatasetMetaDataRow("LimitsConfigurationTemplate") = ""
                DatasetMetaDataRow("VVLConfigurationTemplate") = ""
                DatasetMetaDataRow("DatasetAccountTemplatePath") = ""
                DatasetMetaDataRow("DatasetPermission") = ""
                DatasetMetaDataRow("DatasetAvailable") = ""
                DatasetMetaDataRow("DatasetAsDefault") = ""

                DatasetMetaDataRow("CreatedOn") = ""
                DatasetMetaDataRow("CreatedBy") = ""
                DatasetMetaDataRow("LastTimeModifiedOn") = ""
                DatasetMetaDataRow("LastTimeModifiedBy") = ""
                DatasetMetaDataRow("DatasetFlag") = ""

                DatasetMetaTable.Rows.Add(DatasetMetaDataRow)
            Else
                ' Each list item becomes one row, in list order.
                For index As Integer = 0 To (aGivenArrayListSavedGroupInfo.Count - 1)
                    DatasetMetaDataRow = DatasetMetaTable.NewRow
                    ' Items come out of the ArrayList as Object, so these property reads are
                    ' late-bound under Option Strict Off; an item lacking one of them throws at
                    ' run time and lands in the handler below.
                    DatasetMetaDataRow("DatasetName") = aGivenArrayListSavedGroupInfo(index).DatasetName.ToString
                    DatasetMetaDataRow("DatasetPath") = aGivenArrayListSavedGroupInfo(index).DatasetPath.ToString
                    DatasetMetaDataRow("DatasetFormat") = aGivenArrayListSavedGroupInfo(index).DatasetFormat.ToString
                    DatasetMetaDataRow("DatasetPhase") = aGivenArrayListSavedGroupInfo(index).DatasetPhase.ToString
                    DatasetMetaDataRow("DatasetDescription") = aGivenArrayListSavedGroupInfo(index).DatasetDescription.ToString
                    DatasetMetaDataRow("DataConfigurationTemplate") = aGivenArrayListSavedGroupInfo(index).DataConfigurationTemplate.ToString
                    DatasetMetaDataRow("LocationConfigurationTemplate") = aGivenArrayListSavedGroupInfo(index).LocationConfigurationTemplate.ToString
                    DatasetMetaDataRow("LayerConfigurationTemplate") = aGivenArrayListSavedGroupInfo(index).LayerConfigurationTemplate.ToString
                    DatasetMetaDataRow("LimitsConfigurationTemplate") = aGivenArrayListSavedGroupInfo(index).LimitsConfigurationTemplate.ToString
                    DatasetMetaDataRow("VVLConfigurationTemplate") = aGivenArrayListSavedGroupInfo(index).VVLConfigurationTemplate.ToString
                    DatasetMetaDataRow("DatasetAccountTemplatePath") = aGivenArrayListSavedGroupInfo(index).DatasetAccountTemplatePath.ToString
                    DatasetMetaDataRow("DatasetPermission") = aGivenArrayListSavedGroupInfo(index).DatasetPermission.ToString
                    ' These two values are assigned without ToString, and DataRow converts them to
                    ' the column's type, which is text when the columns were inferred from XML.
                    DatasetMetaDataRow("DatasetAvailable") = aGivenArrayListSavedGroupInfo(index).DatasetAvailable
                    DatasetMetaDataRow("DatasetAsDefault") = aGivenArrayListSavedGroupInfo(index).DatasetAsDefault

                    ' Dates are stored as text in gC_GLOBALDATETIMEFORMAT. The reader converts
                    ' them back, falling back to a fixed-culture parse when the direct conversion
                    ' fails.
                    DatasetMetaDataRow("CreatedOn") = Format(aGivenArrayListSavedGroupInfo(index).CreatedOn, gC_GLOBALDATETIMEFORMAT)
                    DatasetMetaDataRow("CreatedBy") = aGivenArrayListSavedGroupInfo(index).CreatedBy.ToString
                    DatasetMetaDataRow("LastTimeModifiedOn") = Format(aGivenArrayListSavedGroupInfo(index).LastTimeModifiedOn, gC_GLOBALDATETIMEFORMAT)
                    DatasetMetaDataRow("LastTimeModifiedBy") = aGivenArrayListSavedGroupInfo(index).LastTimeModifiedBy.ToString
                    DatasetMetaDataRow("DatasetFlag") = aGivenArrayListSavedGroupInfo(index).DatasetFlag.ToString

                    DatasetMetaTable.Rows.Add(DatasetMetaDataRow)
                Next index
            End If

            ' This write carries data only, with no schema, so the next read infers the columns
            ' again from the row elements present.
            MyReadDatasetSet.WriteXml(strGivenDestinationPath)
            DatasetMetaTable.Dispose()
            MyReadDatasetSet.Dispose()
            Return True
        Catch ex As Exception
            ' Err.Description and Err.Number describe the exception just caught, so the box shows
            ' it without rethrowing.
            MessageBox.Show("Error @ [Function_SaveDatasetMeta]" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Adds one entry to the file only when no stored non-blank row has the same DatasetPath,
    ''' compared without regard to case. When a match exists, nothing is written and True is still
    ''' returned.
    ''' </summary>
    Public Function InsertAndSaveDatasetMeta(ByVal objGivenDatsetMeta As clsDataset, ByVal strGivenDestinationPath As String) As Boolean

        ' Unlike SaveDatasetMeta, there is no empty-template option; an existing file is always
        ' read and kept.
        If (File.Exists(strGivenDestinationPath) = False) Then
            If MakeCopyFromLatestTemplate_DatasetMeta(strGivenDestinationPath) = False Then
                Return False
            End If
        End If

        Dim MyReadDatasetSet As New DataSet
        Dim DatasetMetaReader As XmlTextReader
        Dim DatasetMetaTable As New DataTable
        Dim DatasetMeta As clsDataset
        Dim DatasetMetaDataRow As DataRow
        Dim AllDatasetMeta As ArrayList
        Try
            DatasetMetaReader = New XmlTextReader(strGivenDestinationPath)
            Try
                ' Reads XML into Dataset
                MyReadDatasetSet.Clear()
                MyReadDatasetSet.ReadXml(DatasetMetaReader)
                DatasetMetaTable = MyReadDatasetSet.Tables("DatasetMeta")
            Finally
                DatasetMetaReader.Close()
            End Try
            If DatasetMetaTable Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            AllDatasetMeta = New ArrayList
            Dim blnCountinuedNewSave As Boolean = True
            Dim strName As String = ""
            Dim strPath As String = ""
            ' Blank rows, with both name and path empty, are deleted here, but that reaches the
            ' file only through the write in the insert branch. When a duplicate stops the insert,
            ' the file keeps them.
            If (DatasetMetaTable.Rows.Count <> 0) Then
                For index As Integer = 0 To DatasetMetaTable.Rows.Count - 1
                    DatasetMetaDataRow = DatasetMetaTable.Rows(index)
                    strName = DatasetMetaDataRow("DatasetName").ToString
                    strPath = DatasetMetaDataRow("DatasetPath").ToString
                    If (Len(strName) = 0) And (Len(strPath) = 0) Then
                        DatasetMetaTable.Rows(index).Delete()
                    Else
                        ' Only name and path are copied into these objects because the duplicate
                        ' test needs nothing else.
                        DatasetMeta = New clsDataset(strName, strPath)
                        AllDatasetMeta.Add(DatasetMeta)
                    End If
                Next index
                ' Here, is to ensure this changes will be saved at RO_DatasetMeta.xml file
                For i As Integer = 0 To AllDatasetMeta.Count - 1
                    ' Example: a stored path "C:\Data\Set1" and a given "c:\data\SET1" both
                    ' upper-case to "C:\DATA\SET1", so the insert is skipped.
                    If objGivenDatsetMeta.DatasetPath.ToUpper = AllDatasetMeta(i).DatasetPath.ToUpper Then
                        blnCountinuedNewSave = False
                        Exit For
                    End If
                Next
            End If
            ' Insert current group info to the top of metadata
            If (blnCountinuedNewSave = True) Then
                DatasetMetaDataRow = DatasetMetaTable.NewRow
                DatasetMetaDataRow("DatasetName") = objGivenDatsetMeta.DatasetName.ToString
                DatasetMetaDataRow("DatasetPath") = objGivenDatsetMeta.DatasetPath.ToString
                DatasetMetaDataRow("DatasetFormat") = objGivenDatsetMeta.DatasetFormat.ToString
                DatasetMetaDataRow("DatasetPhase") = objGivenDatsetMeta.DatasetPhase.ToString
                DatasetMetaDataRow("DatasetDescription") = objGivenDatsetMeta.DatasetDescription.ToString
                DatasetMetaDataRow("DataConfigurationTemplate") = objGivenDatsetMeta.DataConfigurationTemplate.ToString
                DatasetMetaDataRow("LocationConfigurationTemplate") = objGivenDatsetMeta.LocationConfigurationTemplate.ToString
                DatasetMetaDataRow("LayerConfigurationTemplate") = objGivenDatsetMeta.LayerConfigurationTemplate.ToString
                DatasetMetaDataRow("LimitsConfigurationTemplate") = objGivenDatsetMeta.LimitsConfigurationTemplate.ToString
                DatasetMetaDataRow("VVLConfigurationTemplate") = objGivenDatsetMeta.VVLConfigurationTemplate.ToString
                DatasetMetaDataRow("DatasetAccountTemplatePath") = objGivenDatsetMeta.DatasetAccountTemplatePath.ToString
                DatasetMetaDataRow("DatasetPermission") = objGivenDatsetMeta.DatasetPermission.ToString
                DatasetMetaDataRow("DatasetAvailable") = objGivenDatsetMeta.DatasetAvailable.ToString
                DatasetMetaDataRow("DatasetAsDefault") = objGivenDatsetMeta.DatasetAsDefault.ToString

                DatasetMetaDataRow("CreatedOn") = Format(objGivenDatsetMeta.CreatedOn, gC_GLOBALDATETIMEFORMAT)
                DatasetMetaDataRow("CreatedBy") = objGivenDatsetMeta.CreatedBy.ToString
                DatasetMetaDataRow("LastTimeModifiedOn") = Format(objGivenDatsetMeta.LastTimeModifiedOn, gC_GLOBALDATETIMEFORMAT)
                DatasetMetaDataRow("LastTimeModifiedBy") = objGivenDatsetMeta.LastTimeModifiedBy.ToString
                DatasetMetaDataRow("DatasetFlag") = objGivenDatsetMeta.DatasetFlag.ToString
                ' A new default entry clears DatasetAsDefault on every remaining row, so afterward
                ' the new row is the only one marked default.
                If (objGivenDatsetMeta.DatasetAsDefault = True) Then
                    For index As Integer = 0 To (DatasetMetaTable.Rows.Count - 1)
                        ' Reading or writing a column of a row in the Deleted state throws, so
                        ' blank rows deleted above are skipped.
                        If DatasetMetaTable.Rows(index).RowState <> DataRowState.Deleted Then
                            DatasetMetaTable.Rows(index).Item("DatasetAsDefault") = False
                        End If
                    Next
                End If
                ' Rows.Add places the new row after all existing rows, so it is written last.
                DatasetMetaTable.Rows.Add(DatasetMetaDataRow)
                ' WriteXml leaves out the deleted blank rows, so this write also removes them from
                ' the file.
                MyReadDatasetSet.WriteXml(strGivenDestinationPath)
            End If
            DatasetMetaTable.Dispose()
            MyReadDatasetSet.Dispose()
            ' True means either that the entry was written or that it was already present.
            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_InsertAndSaveDatasetMeta]" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills aReturnArrayList with every non-blank entry in file order and rewrites
    ''' the given file without the blank rows. It shows a message and returns False
    ''' on an empty or missing given path, on a file without DatasetMeta rows, or on any read error.
    ''' </summary>
    Public Function ReadMetaDataSetInfoAndPopulateArrayList(ByVal strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        Try
            If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 Then
                MessageBox.Show("Invalid template file path", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If File.Exists(strGivenTemplatePath) = False Then
                MessageBox.Show("File does not exist: " & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim MyReadDatasetSet As New DataSet
            Dim DatasetMetaReader As XmlTextReader
            Dim DatasetMetaTable As New DataTable
            Dim DatasetMeta As clsDataset
            Dim DatasetMetaDataRow As DataRow
            Dim AllDatasetMeta As ArrayList
            ' XML file given by the caller
            DatasetMetaReader = New XmlTextReader(strGivenTemplatePath)
            Try
                ' Reads XML into Dataset
                MyReadDatasetSet.Clear()
                MyReadDatasetSet.ReadXml(DatasetMetaReader)
                DatasetMetaTable = MyReadDatasetSet.Tables("DatasetMeta")
            Finally
                ' The reader must be closed before the same path is overwritten at the end of this
                ' function.
                DatasetMetaReader.Close()
            End Try
            If DatasetMetaTable Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            AllDatasetMeta = New ArrayList
            AllDatasetMeta.Clear()
            Dim strActualName As String = ""
            If (DatasetMetaTable.Rows.Count <> 0) Then
                ' Walking backward lets a row be deleted without shifting the indexes still to be
                ' visited. Entries are therefore gathered last-first and reversed again below.
                For index As Integer = (DatasetMetaTable.Rows.Count - 1) To 0 Step -1
                    DatasetMetaDataRow = DatasetMetaTable.Rows(index)
                    Dim strName As String = DatasetMetaDataRow("DatasetName").ToString
                    Dim strPath As String = DatasetMetaDataRow("DatasetPath").ToString
                    If (Len(strName) = 0) And (Len(strPath) = 0) Then
                        DatasetMetaTable.Rows(index).Delete()
                    Else
                        DatasetMeta = New clsDataset(strName, strPath)
                        DatasetMeta.DatasetFormat = DatasetMetaDataRow("DatasetFormat").ToString
                        DatasetMeta.DatasetPhase = DatasetMetaDataRow("DatasetPhase").ToString
                        DatasetMeta.DatasetDescription = DatasetMetaDataRow("DatasetDescription").ToString

                        ' Columns inferred from XML exist only for elements present in the file,
                        ' so each optional column is tested first. A row lacking the element
                        ' yields DBNull. A template path is kept only when that file exists on
                        ' disk; otherwise the property keeps the value the clsDataset constructor
                        ' gave it.
                        If DatasetMetaTable.Columns.Contains("DataConfigurationTemplate") Then
                            If (Not DatasetMetaDataRow("DataConfigurationTemplate") Is DBNull.Value) Then
                                strActualName = DatasetMetaDataRow("DataConfigurationTemplate").ToString
                                If File.Exists(strActualName) = True Then
                                    DatasetMeta.DataConfigurationTemplate = strActualName
                                End If
                            End If
                        End If
                        If DatasetMetaTable.Columns.Contains("LocationConfigurationTemplate") Then
                            If (Not DatasetMetaDataRow("LocationConfigurationTemplate") Is DBNull.Value) Then
                                strActualName = DatasetMetaDataRow("LocationConfigurationTemplate").ToString
                                If File.Exists(strActualName) = True Then
                                    DatasetMeta.LocationConfigurationTemplate = strActualName
                                End If
                            End If
                        End If
                        If DatasetMetaTable.Columns.Contains("LayerConfigurationTemplate") Then
                            If (Not DatasetMetaDataRow("LayerConfigurationTemplate") Is DBNull.Value) Then
                                strActualName = DatasetMetaDataRow("LayerConfigurationTemplate").ToString
                                If File.Exists(strActualName) = True Then
                                    DatasetMeta.LayerConfigurationTemplate = strActualName
                                End If
                            End If
                        End If
                        If DatasetMetaTable.Columns.Contains("LimitsConfigurationTemplate") Then
                            If (Not DatasetMetaDataRow("LimitsConfigurationTemplate") Is DBNull.Value) Then
                                strActualName = DatasetMetaDataRow("LimitsConfigurationTemplate").ToString
                                If File.Exists(strActualName) = True Then
                                    DatasetMeta.LimitsConfigurationTemplate = strActualName
                                End If
                            End If
                        End If
                        If DatasetMetaTable.Columns.Contains("VVLConfigurationTemplate") Then
                            If (Not DatasetMetaDataRow("VVLConfigurationTemplate") Is DBNull.Value) Then
                                strActualName = DatasetMetaDataRow("VVLConfigurationTemplate").ToString
                                If File.Exists(strActualName) = True Then
                                    DatasetMeta.VVLConfigurationTemplate = strActualName
                                End If
                            End If
                        End If
                        ' Account template path and permission are copied as stored, with no check
                        ' that a file exists.
                        If DatasetMetaTable.Columns.Contains("DatasetAccountTemplatePath") Then
                            If (Not DatasetMetaDataRow("DatasetAccountTemplatePath") Is DBNull.Value) Then
                                DatasetMeta.DatasetAccountTemplatePath = DatasetMetaDataRow("DatasetAccountTemplatePath").ToString
                            End If
                        End If
                        If DatasetMetaTable.Columns.Contains("DatasetPermission") Then
                            If (Not DatasetMetaDataRow("DatasetPermission") Is DBNull.Value) Then
                                DatasetMeta.DatasetPermission = DatasetMetaDataRow("DatasetPermission").ToString
                            End If
                        End If
                        ' These columns are read without a Contains or DBNull check, and Option
                        ' Strict Off converts the stored text to each property's type at run time.
                        ' A value that cannot convert throws and is reported by the outer handler.
                        DatasetMeta.DatasetAvailable = DatasetMetaDataRow("DatasetAvailable")
                        DatasetMeta.DatasetAsDefault = DatasetMetaDataRow("DatasetAsDefault")
                        ' IMPORTANT *****************************************************************************************
                        ' DON'T WORRY, AT THIS POINT, WE HAVE NOT TRANSFERED OUR DATE FORMAT FROM OLD REPETITIVE yy/MM/dd,
                        '              TO UNIFIED yyyy/MM/dd
                        ' THE FOLLOWING CODE JUST TAKE CARE THOSE WHO ARE IN OLD FORMAT
                        '               AND WE DON'T HAVE A SOLID WAY TO CHECK DATE FORMAT, SO WE USE ERROR HANDLER ^_^
                        ' IMPORTANT *****************************************************************************************
                        Try
                            ' When both the direct conversion and the fixed-culture parse fail,
                            ' the second exception escapes to the outer handler and the whole read
                            ' returns False.
                            DatasetMeta.CreatedOn = DatasetMetaDataRow("CreatedOn")
                        Catch ex As Exception
                            DatasetMeta.CreatedOn = DateTime.Parse(DatasetMetaDataRow("CreatedOn").ToString, g_myFixedCultureAsENUS)
                        End Try
                        DatasetMeta.CreatedBy = DatasetMetaDataRow("CreatedBy").ToString

                        Try
                            DatasetMeta.LastTimeModifiedOn = DatasetMetaDataRow("LastTimeModifiedOn")
                        Catch ex As Exception
                            DatasetMeta.LastTimeModifiedOn = DateTime.Parse(DatasetMetaDataRow("LastTimeModifiedOn").ToString, g_myFixedCultureAsENUS)
                        End Try
                        DatasetMeta.LastTimeModifiedBy = DatasetMetaDataRow("LastTimeModifiedBy").ToString
                        ' DatasetFlag is converted the same way as the two fields above, and any
                        ' failure is handled the same way.
                        DatasetMeta.DatasetFlag = DatasetMetaDataRow("DatasetFlag")
                        AllDatasetMeta.Add(DatasetMeta)
                    End If
                Next index
            End If
            ' The caller's list is cleared only after every row converted, so a failure earlier
            ' leaves it as it was.
            aReturnArrayList.Clear()
            ' Copy it back from the last to the first one
            For index As Integer = (AllDatasetMeta.Count - 1) To 0 Step -1
                ' Example: file rows A, blank, B are visited as B, blank (deleted), A, giving [B,
                ' A], and this loop returns [A, B].
                aReturnArrayList.Add(AllDatasetMeta(index))
            Next index

            ' Write into file, with its schema, so a list left with no rows still reads back
            ' as the DatasetMeta table.
            MyReadDatasetSet.WriteXml(strGivenTemplatePath, System.Data.XmlWriteMode.WriteSchema)
            ' Disposal happens only on the success path; the handler below returns without it.
            DatasetMetaTable.Dispose()
            MyReadDatasetSet.Dispose()
            Return True
        Catch ex As Exception
            ' The handler returns False after any failure inside the Try, including those from the
            ' reads, the date fallbacks and the write.
            MessageBox.Show("Error @ [ReadMetaDataSetInfo]" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Currently, we're using same template for single and triple 
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_DemoMDB(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' The source template sits in the Templates folder under the application path held in
            ' g_strApplPath.
            Dim myInternalTemplate As String = g_strApplPath & "\Templates\" & "Demo.mdb"
            If Not IO.File.Exists(myInternalTemplate) Then
                MessageBox.Show("Internal Access template is missing, " & vbNewLine & _
                                myInternalTemplate & vbNewLine & _
                                "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                ' The download form is preset with the missing template's local path and the
                ' configured web site address, then shown modally.
                Dim myDownLoad As New EltaTix.frmDownload
                Dim myDownLoadItem As New EltaTix.clsDownloadItem
                myDownLoadItem.SetValuesByLocalPath(myInternalTemplate, "")
                myDownLoad.UserSelectedDownloadItem = myDownLoadItem
                myDownLoad.StatusMessage = "Internal Access template is missing, please download it from our web site."
                myDownLoad.UserURL = gObviroConst.WebUrl_ObviroWebSite
                myDownLoad.ShowDialog()
                ' Only a completed download lets the copy proceed; otherwise the user is told a
                ' critical component is missing.
                If myDownLoad.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            ' Overwrite is True, so an existing file at the destination is replaced. If the
            ' template is still absent after the download, Copy throws and the handler returns
            ' False.
            IO.File.Copy(myInternalTemplate, strGivenDestinationPath, True)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Currently, we're using same template for single and triple 
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_DummyMDB(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' Follows the same check, download and copy steps as
            ' MakeCopyFromLatestTemplate_DemoMDB, using DummyTable.mdb as the source.
            Dim myInternalTemplate As String = g_strApplPath & "\Templates\" & "DummyTable.mdb"
            If Not IO.File.Exists(myInternalTemplate) Then
                MessageBox.Show("Internal Empty DB template is missing, " & vbNewLine & _
                                myInternalTemplate & vbNewLine & _
                                "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Dim myDownLoad As New EltaTix.frmDownload
                Dim myDownLoadItem As New EltaTix.clsDownloadItem
                myDownLoadItem.SetValuesByLocalPath(myInternalTemplate, "")
                myDownLoad.UserSelectedDownloadItem = myDownLoadItem
                myDownLoad.StatusMessage = "Internal Empty DB template is missing, please download it from our web site."
                myDownLoad.UserURL = gObviroConst.WebUrl_ObviroWebSite
                myDownLoad.ShowDialog()
                If myDownLoad.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' An existing destination file is overwritten, and a failed copy is reported by the
            ' handler below, which returns False.
            IO.File.Copy(myInternalTemplate, strGivenDestinationPath, True)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Module
End Namespace
