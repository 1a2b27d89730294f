' Keeps three XML files of UI template lists (query, chart and report) in step with in-memory
' template objects, each kind handled by a trio of functions that work the same way. A
' MakeCopyFromLatestTemplate function copies the matching template XML from the application's
' Templates folder over a destination path, first offering a download dialog when that template is
' absent. The Save functions call it when the destination is missing or a fresh start is asked
' for. They then load the file into a DataSet, replace every row of the named table with one row
' per collection item, and write the file back. The Insert functions load the same file, append
' one item unless its template path is already listed, and write only when they appended. Each
' function reports failure by showing a message box and returning False rather than by throwing.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.DataTable
Imports System.Xml
Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup

    ''' <summary>
    ''' Puts a fresh copy of the query UI template XML at strGivenDestinationPath, overwriting
    ''' anything there; the query Save and Insert functions rely on it to give the file the
    ''' UITemplateList table they read. Returns True only once the copy has been made.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_MetaQueryUI(ByVal strGivenDestinationPath As String) As Boolean

        Try
            ' The source is fixed relative to g_strApplPath, so for an application path of C:\App
            ' it is C:\App\Templates\MetaUIQueryTemplate.xml.
            Dim strSourceFullPath As String = g_strApplPath & "\" & "Templates\MetaUIQueryTemplate.xml"

            If System.IO.File.Exists(strSourceFullPath) = False Then
                MessageBox.Show("Meta UI Template is missing, " & vbCrLf & strSourceFullPath & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' When the template is missing, the user is sent through the download form, which
                ' is given the local path the file should land at and the web site address to
                ' fetch it from.
                Dim aFrm As New EltaTix.frmDownload

                Dim aItem As New EltaTix.clsDownloadItem
                aItem.SetValuesByLocalPath(strSourceFullPath, "")

                aFrm.UserSelectedDownloadItem = aItem
                aFrm.StatusMessage = "The Meta UI Template (xml file) is missing, please download it from our web site."
                aFrm.UserURL = gObviroConst.WebUrl_ObviroWebSite

                ' ShowDialog blocks until the form closes, so SuccessfullyDone is read only after
                ' the download attempt has finished.
                aFrm.ShowDialog()

                ' Anything other than a reported success ends the function here without touching
                ' the destination.
                If aFrm.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' The third argument allows overwriting, so an existing destination is replaced
            ' wholesale. If the source still isn't there after a reported success, Copy throws and
            ' the Catch below returns False.
            System.IO.File.Copy(strSourceFullPath, strGivenDestinationPath, True)

            Return True
        Catch ex As Exception
            ' Inside a Catch block Err is filled from the caught exception, so the box shows its
            ' message and numeric error code.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the query UI list file so its UITemplateList table holds exactly the items of
    ''' aGivenMetaUICollection, in collection order. Each item must be a clsMetaQueryUITemplate, or
    ''' the cast throws and the function returns False. Passing blnUsingEmptyTemplate as True
    ''' discards the current file by recopying the template first.
    ''' </summary>
    Public Function SaveMetaQueryUICollection(ByVal aGivenMetaUICollection As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean

        ' Or evaluates both sides, but AndAlso runs the copy only when one of them is true; if the
        ' file exists and no fresh template is wanted, the current file is loaded as is. A failed
        ' copy stops the save, since there would be no file to take the table layout from.
        If (blnUsingEmptyTemplate Or (System.IO.File.Exists(strGivenDestinationPath) = False)) AndAlso _
                                        (MakeCopyFromLatestTemplate_MetaQueryUI(strGivenDestinationPath) = False) Then
            Return False
        End If

        Dim aDataSet As New DataSet
        Dim aNewRow As DataRow
        Dim aDataTable As New DataTable


        Try
            Dim objXMLTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)

            aDataSet.Clear()
            ' Reading the existing file gives the DataTable its columns, so the rows built below
            ' can be filled by column name; a column missing from the file makes that assignment
            ' throw.
            aDataSet.ReadXml(objXMLTextReader)

            aDataTable = aDataSet.Tables("UITemplateList")

            ' The reader is closed here so the file is no longer held open when WriteXml
            ' overwrites it at the end.
            objXMLTextReader.Close()

            ' Tables returns Nothing when the XML has no UITemplateList element, which is treated
            ' as a wrong file.
            If aDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' At least one row must already be present, so a file whose table has no rows is
            ' rejected here even though every row is replaced below.
            If aDataTable.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Existing rows are dropped rather than merged, so the table ends up mirroring the
            ' collection: three items passed in means three rows on disk, and an empty collection
            ' writes no rows.
            aDataTable.Rows.Clear() 'Remove all

            Dim intCounter As Integer
            Dim aMetaUITemplate As clsMetaQueryUITemplate

            For intCounter = 0 To aGivenMetaUICollection.Count - 1
                aMetaUITemplate = CType(aGivenMetaUICollection.Item(intCounter), clsMetaQueryUITemplate)

                aNewRow = aDataTable.NewRow()

                aNewRow("UIType") = aMetaUITemplate.UIType
                aNewRow("UIName") = aMetaUITemplate.UIName
                aNewRow("UITemplatePath") = aMetaUITemplate.UITemplatePath

                aNewRow("UIMetaParameterPath") = aMetaUITemplate.UIMetaParameterPath
                ' Flag-like settings are stored as their ToString text, so True is written as
                ' "True".
                aNewRow("UIUsingCustomerParameter") = aMetaUITemplate.UIUsingCustomerParameter.ToString

                aNewRow("UIMetaLocationPath") = aMetaUITemplate.UIMetaLocationPath
                aNewRow("UIUsingCustomerLocation") = aMetaUITemplate.UIUsingCustomerLocation.ToString

                aNewRow("UIMetaSampleDatePath") = aMetaUITemplate.UIMetaSampleDatePath
                aNewRow("UIUsingCustomerSampleDate") = aMetaUITemplate.UIUsingCustomerSampleDate.ToString

                ' SelfCheckAvailable runs before UITemplateAvailable is read, so the saved
                ' availability is the one refreshed at save time rather than whatever the object
                ' held before.
                aMetaUITemplate.SelfCheckAvailable()
                aNewRow("UITemplateAvailable") = aMetaUITemplate.UITemplateAvailable.ToString

                aNewRow("UITemplateAsDefault") = aMetaUITemplate.UITemplateAsDefault.ToString

                aNewRow("UISystemFlag") = aMetaUITemplate.UISystemFlag.ToString

                aDataTable.Rows.Add(aNewRow)
            Next

            ' WriteXml writes the whole DataSet, so any other tables read from the file are
            ' written back alongside the rebuilt one.
            aDataSet.WriteXml(strGivenDestinationPath)
            aDataTable.Dispose()
            aDataSet.Dispose()
            Return True
        Catch ex As Exception
            ' A bad cast, a missing column or an unwritable path all land here; if the copy step
            ' ran first, the file stays as copied from the template.
            MessageBox.Show("Write XML file failed (SaveMetaQueryUICollection)." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Appends one query UI template to the list file unless an entry with the same template path,
    ''' ignoring case, is already there. Returns True both when the item was added and when it was
    ''' skipped as a duplicate, and False only on a missing template, a wrong file or an exception.
    ''' </summary>
    Public Function InsertAndSaveMetaQueryUICollection(ByVal objGivenUITemplateList As clsMetaQueryUITemplate, _
                                                   ByVal strGivenDestinationPath As String) As Boolean

        ' Unlike the Save function, an existing file is always kept here; the template is copied
        ' only when nothing is at the destination.
        If (System.IO.File.Exists(strGivenDestinationPath) = False) AndAlso (MakeCopyFromLatestTemplate_MetaQueryUI(strGivenDestinationPath) = False) Then
            Return False
        End If

        Dim aDataSet As New DataSet

        Dim aNewRow As DataRow
        Dim aDataTable As New DataTable


        Try
            Dim objXMLTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)

            aDataSet.Clear()
            aDataSet.ReadXml(objXMLTextReader)

            aDataTable = aDataSet.Tables("UITemplateList")

            objXMLTextReader.Close()


            ' No row-count check is made here, so an empty table is accepted and the new item
            ' simply becomes its first row.
            If aDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Collects the valid existing entries so the new item's path can be compared against
            ' them.
            Dim aMetaUITemplateCollection As New ArrayList
            Dim blnAllowInsert As Boolean

            ' NewRow creates a detached row, so it joins the table only at Rows.Add below, after
            ' the duplicate check passes.
            aNewRow = aDataTable.NewRow()

            aNewRow("UIType") = objGivenUITemplateList.UIType.ToString
            aNewRow("UIName") = objGivenUITemplateList.UIName.ToString
            aNewRow("UITemplatePath") = objGivenUITemplateList.UITemplatePath.ToString

            blnAllowInsert = True

            Dim intCounter As Integer
            ' With no rows there is nothing to compare, and blnAllowInsert stays True.
            If aDataTable.Rows.Count <> 0 Then
                Dim aDataRow As DataRow
                Dim aUIType, aUIName, aUITemplatePath As String
                Dim JJ As Integer
                Dim aMetaItemTemplate As clsMetaQueryUITemplate

                For intCounter = 0 To aDataTable.Rows.Count - 1
                    aDataRow = aDataTable.Rows(intCounter)

                    aUIType = aDataRow("UIType").ToString
                    aUIName = aDataRow("UIName").ToString
                    aUITemplatePath = aDataRow("UITemplatePath").ToString

                    ' Rows lacking a type or a template path are marked deleted and kept out of
                    ' the comparison list. Because DataSet.WriteXml leaves deleted rows out, they
                    ' vanish from the file only when a new item is written.
                    If Len(aUIType) = 0 Or Len(aUITemplatePath) = 0 Then
                        aDataTable.Rows(intCounter).Delete()
                    Else
                        ' Only type, name and path are carried over, since the comparison below
                        ' looks at the path alone.
                        aMetaItemTemplate = New clsMetaQueryUITemplate(aUIType, aUIName, aUITemplatePath)
                        aMetaUITemplateCollection.Add(aMetaItemTemplate)
                    End If

                    'check duplicate
                    For JJ = 0 To aMetaUITemplateCollection.Count - 1
                        If objGivenUITemplateList.UITemplatePath.ToUpper = aMetaUITemplateCollection.Item(JJ).UITemplatePath.ToUpper Then
                            blnAllowInsert = False
                            Exit For
                        End If
                    Next
                Next
            End If

            ' When a duplicate was found the prepared row is abandoned, nothing is written, and
            ' the function still returns True.
            If blnAllowInsert = True Then

                aNewRow("UIMetaParameterPath") = objGivenUITemplateList.UIMetaParameterPath.ToString
                aNewRow("UIUsingCustomerParameter") = objGivenUITemplateList.UIUsingCustomerParameter.ToString

                aNewRow("UIMetaLocationPath") = objGivenUITemplateList.UIMetaLocationPath
                aNewRow("UIUsingCustomerLocation") = objGivenUITemplateList.UIUsingCustomerLocation.ToString

                aNewRow("UIMetaSampleDatePath") = objGivenUITemplateList.UIMetaSampleDatePath
                aNewRow("UIUsingCustomerSampleDate") = objGivenUITemplateList.UIUsingCustomerSampleDate.ToString


                ' As in the Save function, availability is refreshed through SelfCheckAvailable
                ' before it is stored.
                objGivenUITemplateList.SelfCheckAvailable()
                aNewRow("UITemplateAvailable") = objGivenUITemplateList.UITemplateAvailable.ToString

                aNewRow("UITemplateAsDefault") = objGivenUITemplateList.UITemplateAsDefault.ToString

                aNewRow("UISystemFlag") = objGivenUITemplateList.UISystemFlag.ToString

                aDataTable.Rows.Add(aNewRow)

                ' The file is rewritten only in this branch, so a skipped duplicate leaves the
                ' file exactly as it was, including any rows marked deleted above.
                aDataSet.WriteXml(strGivenDestinationPath)
            End If

            aDataTable.Dispose()
            aDataSet.Dispose()
            Return True
        Catch ex As Exception
            ' The message names this function so the user can tell which write failed.
            MessageBox.Show("Write XML file failed (Function_InsertAndSaveMetaQueryUICollection)." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
    '****************************************


    Public Function MakeCopyFromLatestTemplate_MetaChartUI(ByVal strGivenDestinationPath As String) As Boolean

        ' Follows the same flow as the query copy, aimed at the chart template, whose file holds
        ' the ChartUITemplateList table that the chart Save and Insert functions read.
        Try
            ' For an application path of C:\App this resolves to
            ' C:\App\Templates\MetaUIChartTemplate.xml.
            Dim strSourceFullPath As String = g_strApplPath & "\" & "Templates\MetaUIChartTemplate.xml"

            If System.IO.File.Exists(strSourceFullPath) = False Then
                MessageBox.Show("Meta UI Template for Chart is missing, " & vbCrLf & strSourceFullPath & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Dim aFrm As New EltaTix.frmDownload

                Dim aItem As New EltaTix.clsDownloadItem
                aItem.SetValuesByLocalPath(strSourceFullPath, "")

                aFrm.UserSelectedDownloadItem = aItem
                aFrm.StatusMessage = "The Meta Chart UI Template (xml file) is missing, please download it from our web site."
                aFrm.UserURL = gObviroConst.WebUrl_ObviroWebSite

                aFrm.ShowDialog()

                ' The dialog's result decides the outcome: unless it reports success, the user is
                ' told and False is returned before any copy.
                If aFrm.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' Overwrites the destination, both when the template was already present and after a
            ' successful download.
            System.IO.File.Copy(strSourceFullPath, strGivenDestinationPath, True)

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the chart UI list file so ChartUITemplateList holds one row per
    ''' clsMetaChartUITemplate in the collection, in order. Chart rows carry the linked query
    ''' template's name and path and the UsingQueryTemplate value, in place of the parameter,
    ''' location and sample date columns of the query list.
    ''' </summary>
    Public Function SaveMetaChartUICollection(ByVal aGivenMetaUICollection As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean

        ' Copies the chart template over the destination when a fresh start is asked for or no
        ' file exists; a failed copy aborts the save.
        If (blnUsingEmptyTemplate Or (System.IO.File.Exists(strGivenDestinationPath) = False)) AndAlso _
                                        (MakeCopyFromLatestTemplate_MetaChartUI(strGivenDestinationPath) = False) Then
            Return False
        End If

        Dim aDataSet As New DataSet
        Dim aNewRow As DataRow
        Dim aDataTable As New DataTable


        Try
            Dim objXMLTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)

            aDataSet.Clear()
            aDataSet.ReadXml(objXMLTextReader)

            ' The chart list lives in a table with its own name, so a query list file passed here
            ' fails the Nothing check below.
            aDataTable = aDataSet.Tables("ChartUITemplateList")

            objXMLTextReader.Close()

            If aDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' As with the query list, a table without rows is rejected even though every row is
            ' about to be replaced.
            If aDataTable.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' All rows are cleared so the written file matches the collection exactly.
            aDataTable.Rows.Clear() 'Remove all

            Dim intCounter As Integer
            Dim aMetaUITemplate As clsMetaChartUITemplate

            For intCounter = 0 To aGivenMetaUICollection.Count - 1
                aMetaUITemplate = CType(aGivenMetaUICollection.Item(intCounter), clsMetaChartUITemplate)

                aNewRow = aDataTable.NewRow()

                aNewRow("UIType") = aMetaUITemplate.UIType
                aNewRow("UIName") = aMetaUITemplate.UIName
                aNewRow("UITemplatePath") = aMetaUITemplate.UITemplatePath

                aNewRow("UIQueryTemplateName") = aMetaUITemplate.UIQueryTemplateName.ToString
                aNewRow("UIQueryTemplatePath") = aMetaUITemplate.UIQueryTemplatePath.ToString

                aNewRow("UsingQueryTemplate") = aMetaUITemplate.UsingQueryTemplate


                ' No SelfCheckAvailable call comes before this line, so the availability written
                ' is whatever the object currently holds.
                aNewRow("UITemplateAvailable") = aMetaUITemplate.UITemplateAvailable.ToString

                aNewRow("UITemplateAsDefault") = aMetaUITemplate.UITemplateAsDefault.ToString

                aNewRow("UISystemFlag") = aMetaUITemplate.UISystemFlag.ToString

                aDataTable.Rows.Add(aNewRow)
            Next

            ' Writes the full DataSet back over the same path it was read from.
            aDataSet.WriteXml(strGivenDestinationPath)
            aDataTable.Dispose()
            aDataSet.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show("Write XML file failed (SaveMetaChartUICollection)." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds one chart UI template to the list unless its template path already appears, ignoring
    ''' case. A skipped duplicate still returns True without writing.
    ''' </summary>
    Public Function InsertAndSaveMetaChartUICollection(ByVal objGivenUITemplateList As clsMetaChartUITemplate, _
                                                   ByVal strGivenDestinationPath As String) As Boolean

        ' An existing chart list file is kept; the template is copied only when the destination
        ' does not exist.
        If (System.IO.File.Exists(strGivenDestinationPath) = False) AndAlso (MakeCopyFromLatestTemplate_MetaChartUI(strGivenDestinationPath) = False) Then
            Return False
        End If

        Dim aDataSet As New DataSet

        Dim aNewRow As DataRow
        Dim aDataTable As New DataTable


        Try
            Dim objXMLTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)

            aDataSet.Clear()
            aDataSet.ReadXml(objXMLTextReader)

            aDataTable = aDataSet.Tables("ChartUITemplateList")

            objXMLTextReader.Close()


            ' A missing ChartUITemplateList means the file is not a chart list. An empty table is
            ' allowed, and the new item becomes its first row.
            If aDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim aMetaUITemplateCollection As New ArrayList
            Dim blnAllowInsert As Boolean

            ' The row stays detached until Rows.Add below, so a duplicate leaves the table
            ' unchanged.
            aNewRow = aDataTable.NewRow()

            aNewRow("UIType") = objGivenUITemplateList.UIType.ToString
            aNewRow("UIName") = objGivenUITemplateList.UIName.ToString
            aNewRow("UITemplatePath") = objGivenUITemplateList.UITemplatePath.ToString

            blnAllowInsert = True

            Dim intCounter As Integer
            If aDataTable.Rows.Count <> 0 Then
                Dim aDataRow As DataRow
                Dim aUIType, aUIName, aUITemplatePath As String
                Dim JJ As Integer
                Dim aMetaItemTemplate As clsMetaChartUITemplate

                For intCounter = 0 To aDataTable.Rows.Count - 1
                    aDataRow = aDataTable.Rows(intCounter)

                    aUIType = aDataRow("UIType").ToString
                    aUIName = aDataRow("UIName").ToString
                    aUITemplatePath = aDataRow("UITemplatePath").ToString

                    ' Blank entries are marked deleted and left out of the comparison; they
                    ' disappear from disk only if this call ends up writing.
                    If Len(aUIType) = 0 Or Len(aUITemplatePath) = 0 Then
                        aDataTable.Rows(intCounter).Delete()
                    Else
                        ' The three-argument constructor is enough because only UITemplatePath is
                        ' compared.
                        aMetaItemTemplate = New clsMetaChartUITemplate(aUIType, aUIName, aUITemplatePath)
                        aMetaUITemplateCollection.Add(aMetaItemTemplate)
                    End If

                    'check duplicate
                    For JJ = 0 To aMetaUITemplateCollection.Count - 1
                        ' Given D:\Charts\Sales.xml and a stored d:\charts\SALES.XML, the
                        ' upper-cased strings are equal, so blnAllowInsert turns False and stays
                        ' False for the rest of the scan.
                        If objGivenUITemplateList.UITemplatePath.ToUpper = aMetaUITemplateCollection.Item(JJ).UITemplatePath.ToUpper Then
                            blnAllowInsert = False
                            Exit For
                        End If
                    Next
                Next
            End If

            ' The chart-specific columns are filled only for an accepted item.
            If blnAllowInsert = True Then

                aNewRow("UIQueryTemplateName") = objGivenUITemplateList.UIQueryTemplateName.ToString
                aNewRow("UIQueryTemplatePath") = objGivenUITemplateList.UIQueryTemplatePath.ToString
                aNewRow("UsingQueryTemplate") = objGivenUITemplateList.UsingQueryTemplate

                ' Unlike SaveMetaChartUICollection, availability is refreshed here before it is
                ' stored.
                objGivenUITemplateList.SelfCheckAvailable()
                aNewRow("UITemplateAvailable") = objGivenUITemplateList.UITemplateAvailable.ToString

                aNewRow("UITemplateAsDefault") = objGivenUITemplateList.UITemplateAsDefault.ToString

                aNewRow("UISystemFlag") = objGivenUITemplateList.UISystemFlag.ToString

                aDataTable.Rows.Add(aNewRow)

                ' This is the only write in the function, so nothing reaches the file on a
                ' duplicate.
                aDataSet.WriteXml(strGivenDestinationPath)
            End If

            aDataTable.Dispose()
            aDataSet.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show("Write XML file failed (InsertAndSaveMetaChartUICollection)." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
    '****************************************

    Public Function MakeCopyFromLatestTemplate_MetaReportUI(ByVal strGivenDestinationPath As String) As Boolean

        ' Works the same as the other two copy functions, for the report template that holds
        ' ReportUITemplateList.
        Try
            ' With C:\App as the application path, the source is
            ' C:\App\Templates\MetaUIReportTemplate.xml.
            Dim strSourceFullPath As String = g_strApplPath & "\" & "Templates\MetaUIReportTemplate.xml"

            If System.IO.File.Exists(strSourceFullPath) = False Then
                MessageBox.Show("Meta UI Template for Report is missing, " & vbCrLf & strSourceFullPath & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Dim aFrm As New EltaTix.frmDownload

                Dim aItem As New EltaTix.clsDownloadItem
                aItem.SetValuesByLocalPath(strSourceFullPath, "")

                aFrm.UserSelectedDownloadItem = aItem
                aFrm.StatusMessage = "The Meta Report UI Template (xml file) is missing, please download it from our web site."
                aFrm.UserURL = gObviroConst.WebUrl_ObviroWebSite

                ' The download form runs modally; the copy below proceeds only if it reported
                ' success or the template was present from the start.
                aFrm.ShowDialog()

                If aFrm.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' Replaces whatever is at the destination, so any report list saved there before is
            ' lost.
            System.IO.File.Copy(strSourceFullPath, strGivenDestinationPath, True)

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the report UI list file with one ReportUITemplateList row per
    ''' clsMetaReportUITemplate, using the same columns as the chart list. A collection item of
    ''' another type makes the cast throw, and the function returns False.
    ''' </summary>
    Public Function SaveMetaReportUICollection(ByVal aGivenMetaUICollection As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean

        ' A fresh template is copied when asked for or when the destination is absent; a failed
        ' copy returns False before anything is read.
        If (blnUsingEmptyTemplate Or (System.IO.File.Exists(strGivenDestinationPath) = False)) AndAlso _
                                        (MakeCopyFromLatestTemplate_MetaReportUI(strGivenDestinationPath) = False) Then
            Return False
        End If

        Dim aDataSet As New DataSet
        Dim aNewRow As DataRow
        Dim aDataTable As New DataTable


        Try
            Dim objXMLTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)

            aDataSet.Clear()
            aDataSet.ReadXml(objXMLTextReader)

            ' A chart or query list file lacks this table and is turned away as a format error.
            aDataTable = aDataSet.Tables("ReportUITemplateList")

            objXMLTextReader.Close()

            If aDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The file must already hold at least one report row before it can be rewritten.
            If aDataTable.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Existing report rows are discarded, so for a collection of two items the written
            ' table holds exactly those two rows.
            aDataTable.Rows.Clear() 'Remove all

            Dim intCounter As Integer
            Dim aMetaUITemplate As clsMetaReportUITemplate

            For intCounter = 0 To aGivenMetaUICollection.Count - 1
                aMetaUITemplate = CType(aGivenMetaUICollection.Item(intCounter), clsMetaReportUITemplate)

                aNewRow = aDataTable.NewRow()

                aNewRow("UIType") = aMetaUITemplate.UIType
                aNewRow("UIName") = aMetaUITemplate.UIName
                aNewRow("UITemplatePath") = aMetaUITemplate.UITemplatePath

                aNewRow("UIQueryTemplateName") = aMetaUITemplate.UIQueryTemplateName.ToString
                aNewRow("UIQueryTemplatePath") = aMetaUITemplate.UIQueryTemplatePath.ToString

                aNewRow("UsingQueryTemplate") = aMetaUITemplate.UsingQueryTemplate


                ' Availability is written as held, since SelfCheckAvailable is not called in this
                ' loop.
                aNewRow("UITemplateAvailable") = aMetaUITemplate.UITemplateAvailable.ToString

                aNewRow("UITemplateAsDefault") = aMetaUITemplate.UITemplateAsDefault.ToString

                aNewRow("UISystemFlag") = aMetaUITemplate.UISystemFlag.ToString

                aDataTable.Rows.Add(aNewRow)
            Next

            ' The DataSet, including any other tables loaded from the file, is written back over
            ' the source path.
            aDataSet.WriteXml(strGivenDestinationPath)
            aDataTable.Dispose()
            aDataSet.Dispose()
            Return True
        Catch ex As Exception
            ' Any failure after the copy step leaves the file in whatever state it had reached,
            ' and the user sees the error text.
            MessageBox.Show("Write XML file failed (SaveMetaReportUICollection)." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Appends one report UI template unless a row with the same template path, compared without
    ''' regard to case, already exists. Returns True in both outcomes.
    ''' </summary>
    Public Function InsertAndSaveMetaReportUICollection(ByVal objGivenUITemplateList As clsMetaReportUITemplate, _
                                       ByVal strGivenDestinationPath As String) As Boolean

        ' The report template is copied only when no file exists yet, so existing entries are kept
        ' for the duplicate check.
        If (System.IO.File.Exists(strGivenDestinationPath) = False) AndAlso (MakeCopyFromLatestTemplate_MetaReportUI(strGivenDestinationPath) = False) Then
            Return False
        End If

        Dim aDataSet As New DataSet

        Dim aNewRow As DataRow
        Dim aDataTable As New DataTable


        Try
            Dim objXMLTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)

            aDataSet.Clear()
            aDataSet.ReadXml(objXMLTextReader)

            aDataTable = aDataSet.Tables("ReportUITemplateList")

            objXMLTextReader.Close()


            ' An empty ReportUITemplateList is accepted here, unlike in the Save function; only a
            ' missing table is an error.
            If aDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim aMetaUITemplateCollection As New ArrayList
            Dim blnAllowInsert As Boolean

            ' Prepared before the scan but attached only if no duplicate turns up.
            aNewRow = aDataTable.NewRow()

            aNewRow("UIType") = objGivenUITemplateList.UIType.ToString
            aNewRow("UIName") = objGivenUITemplateList.UIName.ToString
            aNewRow("UITemplatePath") = objGivenUITemplateList.UITemplatePath.ToString


            blnAllowInsert = True

            Dim intCounter As Integer
            If aDataTable.Rows.Count <> 0 Then
                Dim aDataRow As DataRow
                Dim aUIType, aUIName, aUITemplatePath As String
                Dim JJ As Integer
                Dim aMetaItemTemplate As clsMetaReportUITemplate

                For intCounter = 0 To aDataTable.Rows.Count - 1
                    aDataRow = aDataTable.Rows(intCounter)

                    aUIType = aDataRow("UIType").ToString
                    aUIName = aDataRow("UIName").ToString
                    aUITemplatePath = aDataRow("UITemplatePath").ToString

                    ' Rows without a type or template path are marked deleted; they are dropped
                    ' from the file only when this call writes.
                    If Len(aUIType) = 0 Or Len(aUITemplatePath) = 0 Then
                        aDataTable.Rows(intCounter).Delete()
                    Else
                        aMetaItemTemplate = New clsMetaReportUITemplate(aUIType, aUIName, aUITemplatePath)
                        aMetaUITemplateCollection.Add(aMetaItemTemplate)
                    End If

                    'check duplicate
                    For JJ = 0 To aMetaUITemplateCollection.Count - 1
                        ' Paths differing only in letter case count as the same entry, so the new
                        ' item is skipped.
                        If objGivenUITemplateList.UITemplatePath.ToUpper = aMetaUITemplateCollection.Item(JJ).UITemplatePath.ToUpper Then
                            blnAllowInsert = False
                            Exit For
                        End If
                    Next
                Next
            End If

            ' The remaining report columns are filled only when the insert goes ahead.
            If blnAllowInsert = True Then

                aNewRow("UIQueryTemplateName") = objGivenUITemplateList.UIQueryTemplateName.ToString
                aNewRow("UIQueryTemplatePath") = objGivenUITemplateList.UIQueryTemplatePath.ToString
                aNewRow("UsingQueryTemplate") = objGivenUITemplateList.UsingQueryTemplate

                ' Availability is refreshed before being stored, matching the other Insert
                ' functions.
                objGivenUITemplateList.SelfCheckAvailable()
                aNewRow("UITemplateAvailable") = objGivenUITemplateList.UITemplateAvailable.ToString

                aNewRow("UITemplateAsDefault") = objGivenUITemplateList.UITemplateAsDefault.ToString

                aNewRow("UISystemFlag") = objGivenUITemplateList.UISystemFlag.ToString

                aDataTable.Rows.Add(aNewRow)

                ' This is the only write here, so after a duplicate the file is left untouched and
                ' True is still returned.
                aDataSet.WriteXml(strGivenDestinationPath)
            End If

            aDataTable.Dispose()
            aDataSet.Dispose()
            Return True
        Catch ex As Exception
            ' The function name in the message tells the user which of the six writers failed.
            MessageBox.Show("Write XML file failed (InsertAndSaveMetaReportUICollection)." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
    '****************************************


End Module
End Namespace
