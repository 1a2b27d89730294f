' Handles version checking for RapidReport: it downloads files from a URL, rebuilds the local
' version file, and compares that file with a second version file to set one "needs update" flag
' per component. Version files are XML DataSets with a "FieldsValidValueList" table. Each
' component has a row with FieldTableName "RapidReportVersion", and its version is split across
' the FieldDataFormat, FieldValidValue and FieldDescription columns. CompareVersionFile needs both
' RapidReport.version and WebRapidReport.version to exist in the System folder under g_strApplPath
' before it is called. All three functions report failure by showing a message box and returning
' False rather than throwing.
Option Compare Text
Imports EltaTix
Module modWeb
Public gRapidReportConst As New clsConstent
Public RunningAsSE As Boolean = False

'***********************************************************************************
'Function DownloadFromUrl(strGivenURL As String, strGivenPath as string) As Boolean
'Download file from web server
'***********************************************************************************
Public Function DownloadFromUrl(ByVal strGivenURL As String, ByVal strGivenPath As String) As Boolean
    ' WebClient.DownloadFile overwrites any existing file at strGivenPath. Any failure, such as a
    ' bad URL, a network error or an unwritable path, lands in the Catch, so callers only ever see
    ' True or False.
    Try
        Dim webclient As New System.Net.WebClient
        webclient.DownloadFile(strGivenURL, strGivenPath)
        DownloadFromUrl = True
    Catch ex As Exception
        ' Inside the Catch, VB's Err object is filled from the caught exception, so
        ' Err.Description and Err.Number describe that failure.
        System.Windows.Forms.MessageBox.Show("Could not download the file." & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        DownloadFromUrl = False
    End Try
End Function

''' <summary>
''' Rebuilds RapidReport.version in four steps. It refreshes the target file from the template,
''' loads the template only to get the table's columns, clears the rows, then writes five rows. The
''' first row holds the running assembly's version; the rows for Template, Help, EltaTix and
''' UpdateVersion each start at 1, 0, 0.
''' </summary>
Public Function CreateEmptyVersionFile() As Boolean
'*************************************************************************
'Declare variables
'*************************************************************************
    Dim ds As DataSet
    Dim dt As DataTable
    Dim dr As DataRow
    Dim strPath As String
    ' For example, g_strApplPath "C:\App" gives "C:\App\System\RapidReport.version", the same path
    ' CompareVersionFile reads as the local file.
    strPath = modSystem_RapidReport.g_strApplPath & "\System\" & "RapidReport.version"
    'recreate version file from the latest template
    If MakeCopyFromLatestTemplate_ValiValueList(strPath) = False Then
       ' If the template copy fails, nothing is written and the caller gets False.
       CreateEmptyVersionFile = False
       Exit Function
    End If

    ds = New DataSet
    dt = New DataTable

    Dim reader As System.Xml.XmlTextReader = Nothing
    Try
        ' The template path, not strPath, supplies the structure, so the columns set below must
        ' exist in that template.
        reader = New System.Xml.XmlTextReader(modSystem_RapidReport.g_strValidValueTemplatePath)

        'read template xml file to dataset named ds
        ds.Clear()
        ' If the template has no "FieldsValidValueList" table, dt becomes Nothing. The first use
        ' of dt.Rows in the next Try then throws and is reported there.
        ds.ReadXml(reader)

        'set variables to dataset's elements
        dt = ds.Tables("FieldsValidValueList")

        reader.Close()
    Catch ex As Exception
        ' The reader is closed on failure too, so the template file is not left open.
        If Not reader Is Nothing Then reader.Close()
        System.Windows.Forms.MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        CreateEmptyVersionFile = False
        Exit Function
    End Try
    
    ' Clearing the template's rows means the written file holds exactly the five rows added below.
    Try
    'Fill data into all column and row
        dt.Rows.Clear()
        
        dr = dt.NewRow
        dr.Item("FieldTableName") = "RapidReportVersion"
        dr.Item("FieldName") = "RapidReport"
        dr.Item("FieldDataFormat") = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major
        dr.Item("FieldValidValue") = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor
        dr.Item("FieldDescription") = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build
        dr.Item("FieldFlag") = False
        dt.Rows.Add(dr)

        ' The other four components use the same column layout, each starting at 1, 0, 0 with
        ' FieldFlag False.
        dr = dt.NewRow
        dr.Item("FieldTableName") = "RapidReportVersion"
        dr.Item("FieldName") = "Template"
        dr.Item("FieldDataFormat") = "1"
        dr.Item("FieldValidValue") = "0"
        dr.Item("FieldDescription") = "0"
        dr.Item("FieldFlag") = False
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("FieldTableName") = "RapidReportVersion"
        dr.Item("FieldName") = "Help"
        dr.Item("FieldDataFormat") = "1"
        dr.Item("FieldValidValue") = "0"
        dr.Item("FieldDescription") = "0"
        dr.Item("FieldFlag") = False
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("FieldTableName") = "RapidReportVersion"
        dr.Item("FieldName") = "EltaTix"
        dr.Item("FieldDataFormat") = "1"
        dr.Item("FieldValidValue") = "0"
        dr.Item("FieldDescription") = "0"
        dr.Item("FieldFlag") = False
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("FieldTableName") = "RapidReportVersion"
        dr.Item("FieldName") = "UpdateVersion"
        dr.Item("FieldDataFormat") = "1"
        dr.Item("FieldValidValue") = "0"
        dr.Item("FieldDescription") = "0"
        dr.Item("FieldFlag") = False
        dt.Rows.Add(dr)

        'save  to a file
        ds.WriteXml(strPath)

        'Do Accept work
        dt.AcceptChanges()
        ' WriteXml has already saved the rows, so accepting changes here only resets row states
        ' before the DataSet is disposed.
        ds.AcceptChanges()
        
        ds.Dispose()

        CreateEmptyVersionFile = True
    Catch ex As Exception
        ' A failure here happens after the template copy succeeded, and the function still returns
        ' False.
        System.Windows.Forms.MessageBox.Show(Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        CreateEmptyVersionFile = False
        Exit Function
    End Try
End Function

'****************************************************************************************
'Function CompareVersionFile compares the local version file with the web version file
'****************************************************************************************
Public Function CompareVersionFile(ByRef blnProgramNeedUpdate As Boolean, ByRef blnTemplateNeedUpdate As Boolean, _
                                   ByRef blnHelpNeedUpdate As Boolean, ByRef blnDllNeedUpdate As Boolean, _
                                   ByRef blnUpdatesNeedUpdate As Boolean) As Boolean

    '*************************************************************************
    'Declare variables
    '*************************************************************************
    Dim strLocalPath As String
    Dim strWebPath As String

    Dim dsLocal As DataSet
    Dim dtLocal As DataTable
    Dim drLocal As DataRow
    Dim dsWeb As DataSet
    Dim dtWeb As DataTable
    Dim drWeb As DataRow

    Dim i As Integer

    ' The local file is the one CreateEmptyVersionFile writes. The web file is read from the same
    ' System folder under the fixed name WebRapidReport.version.
    strLocalPath = modSystem_RapidReport.g_strApplPath & "\System\" & "RapidReport.version"
    strWebPath = modSystem_RapidReport.g_strApplPath & "\System\" & "WebRapidReport.version"

    dsLocal = New DataSet
    dtLocal = New DataTable
    dsWeb = New DataSet
    dtWeb = New DataTable

    Dim reader As System.Xml.XmlTextReader = Nothing
    Dim reader2 As System.Xml.XmlTextReader = Nothing
    ' Both files are read in one Try. A failure in either one closes whichever readers exist and
    ' returns False before any flag is touched.
    Try
        reader = New System.Xml.XmlTextReader(strLocalPath)
        reader2 = New System.Xml.XmlTextReader(strWebPath)
        'read local and web xml files to datasets
        dsLocal.Clear()
        dsWeb.Clear()
        dsLocal.ReadXml(reader)
        'set variables to dataset's elements
        dtLocal = dsLocal.Tables("FieldsValidValueList")

        dsWeb.ReadXml(reader2)
        'set variables to dataset's elements
        dtWeb = dsWeb.Tables("FieldsValidValueList")

        reader.Close()
        reader2.Close()
    Catch ex As Exception
        If Not reader Is Nothing Then reader.Close()
        If Not reader2 Is Nothing Then reader2.Close()
        System.Windows.Forms.MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        CompareVersionFile = False
        Exit Function
    End Try

    ' If either file lacks a "FieldsValidValueList" table, dtLocal or dtWeb is Nothing. The
    ' Rows.Count check then throws into this block's Catch instead of showing the empty-file
    ' messages.
    Try
        'Check whether there is nothing insides version file
        If dtLocal.Rows.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("Local XML file has no value inside.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CompareVersionFile = False
            Exit Function
        End If
        If dtWeb.Rows.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("Web XML file has no value inside.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CompareVersionFile = False
            Exit Function
        End If

        'Initialize and create all clsvaluelist
        Dim clsProgramVerLocal As New clsValidValueList_RR
        ' Every holder starts as a default-constructed object, so a component row missing from a
        ' file is compared in that default state.
        Dim clsProgramVerWeb As New clsValidValueList_RR
        Dim clsTemplateVerLocal As New clsValidValueList_RR
        Dim clsTemplateVerWeb As New clsValidValueList_RR
        Dim clsHelpVerLocal As New clsValidValueList_RR
        Dim clsHelpVerWeb As New clsValidValueList_RR
        Dim clsDllVerLocal As New clsValidValueList_RR
        Dim clsDllVerWeb As New clsValidValueList_RR
        Dim clsUpdateVerLocal As New clsValidValueList_RR
        Dim clsUpdateVerWeb As New clsValidValueList_RR

        ' Only rows whose FieldTableName is "RapidReportVersion" are used. If a FieldName appears
        ' more than once, the last matching row wins because each match replaces the holder.
        For i = 0 To dtLocal.Rows.Count - 1
            drLocal = dtLocal.Rows.Item(i)
            ' Under Option Compare Text these late-bound Object-to-String comparisons ignore case,
            ' so "template" also matches "Template".
            If drLocal.Item("FieldTableName") = "RapidReportVersion" Then
                If drLocal.Item("FieldName") = "RapidReport" Then
                    ' The constructor receives the three version columns in file order
                    ' (FieldDataFormat, FieldValidValue, FieldDescription) with an empty fourth
                    ' argument. CBool turns the stored "False"/"True" text into a Boolean, and
                    ' text it cannot convert throws into the Catch below.
                    clsProgramVerLocal = New clsValidValueList_RR _
                        (drLocal.Item("FieldTableName").ToString, drLocal.Item("FieldName").ToString, _
                        drLocal.Item("FieldDataFormat").ToString, "", _
                        drLocal.Item("FieldValidValue").ToString, drLocal.Item("FieldDescription").ToString, _
                        CBool(drLocal.Item("FieldFlag")))
                End If
                If drLocal.Item("FieldName") = "Template" Then
                    clsTemplateVerLocal = New clsValidValueList_RR _
                        (drLocal.Item("FieldTableName").ToString, drLocal.Item("FieldName").ToString, _
                        drLocal.Item("FieldDataFormat").ToString, "", _
                        drLocal.Item("FieldValidValue").ToString, drLocal.Item("FieldDescription").ToString, _
                        CBool(drLocal.Item("FieldFlag")))
                End If
                If drLocal.Item("FieldName") = "Help" Then
                    clsHelpVerLocal = New clsValidValueList_RR _
                        (drLocal.Item("FieldTableName").ToString, drLocal.Item("FieldName").ToString, _
                        drLocal.Item("FieldDataFormat").ToString, "", _
                        drLocal.Item("FieldValidValue").ToString, drLocal.Item("FieldDescription").ToString, _
                        CBool(drLocal.Item("FieldFlag")))
                End If
                If drLocal.Item("FieldName") = "EltaTix" Then
                    clsDllVerLocal = New clsValidValueList_RR _
                        (drLocal.Item("FieldTableName").ToString, drLocal.Item("FieldName").ToString, _
                         drLocal.Item("FieldDataFormat").ToString, "", _
                         drLocal.Item("FieldValidValue").ToString, drLocal.Item("FieldDescription").ToString, _
                         CBool(drLocal.Item("FieldFlag")))
                End If
                If drLocal.Item("FieldName") = "UpdateVersion" Then
                    clsUpdateVerLocal = New clsValidValueList_RR _
                (drLocal.Item("FieldTableName").ToString, drLocal.Item("FieldName").ToString, _
                drLocal.Item("FieldDataFormat").ToString, "", _
                drLocal.Item("FieldValidValue").ToString, drLocal.Item("FieldDescription").ToString, _
                CBool(drLocal.Item("FieldFlag")))
                End If
            End If
        Next

        ' Same parsing as the local loop, filling the web-side holders.
        For i = 0 To dtWeb.Rows.Count - 1
            drWeb = dtWeb.Rows.Item(i)
            If drWeb.Item("FieldTableName") = "RapidReportVersion" Then
                If drWeb.Item("FieldName") = "RapidReport" Then
                    clsProgramVerWeb = New clsValidValueList_RR _
                        (drWeb.Item("FieldTableName").ToString, drWeb.Item("FieldName").ToString, _
                        drWeb.Item("FieldDataFormat").ToString, "", _
                        drWeb.Item("FieldValidValue").ToString, drWeb.Item("FieldDescription").ToString, _
                        CBool(drWeb.Item("FieldFlag")))
                End If
                If drWeb.Item("FieldName") = "Template" Then
                    clsTemplateVerWeb = New clsValidValueList_RR _
                        (drWeb.Item("FieldTableName").ToString, drWeb.Item("FieldName").ToString, _
                        drWeb.Item("FieldDataFormat").ToString, "", _
                        drWeb.Item("FieldValidValue").ToString, drWeb.Item("FieldDescription").ToString, _
                        CBool(drWeb.Item("FieldFlag")))
                End If
                If drWeb.Item("FieldName") = "Help" Then
                    clsHelpVerWeb = New clsValidValueList_RR _
                        (drWeb.Item("FieldTableName").ToString, drWeb.Item("FieldName").ToString, _
                        drWeb.Item("FieldDataFormat").ToString, "", _
                        drWeb.Item("FieldValidValue").ToString, drWeb.Item("FieldDescription").ToString, _
                        CBool(drWeb.Item("FieldFlag")))
                End If
                If drWeb.Item("FieldName") = "EltaTix" Then
                    clsDllVerWeb = New clsValidValueList_RR _
                        (drWeb.Item("FieldTableName").ToString, drWeb.Item("FieldName").ToString, _
                         drWeb.Item("FieldDataFormat").ToString, "", _
                         drWeb.Item("FieldValidValue").ToString, drWeb.Item("FieldDescription").ToString, _
                         CBool(drWeb.Item("FieldFlag")))
                End If
                If drWeb.Item("FieldName") = "UpdateVersion" Then
                    clsUpdateVerWeb = New clsValidValueList_RR _
                (drWeb.Item("FieldTableName").ToString, drWeb.Item("FieldName").ToString, _
                drWeb.Item("FieldDataFormat").ToString, "", _
                drWeb.Item("FieldValidValue").ToString, drWeb.Item("FieldDescription").ToString, _
                CBool(drWeb.Item("FieldFlag")))
                End If
            End If
        Next
        'Compare all of clsvaluelist object
        If clsProgramVerLocal Is Nothing Or clsProgramVerWeb Is Nothing Then
            blnProgramNeedUpdate = True
        ElseIf clsProgramVerLocal.SimplySameAs(clsProgramVerWeb) = True Then
            ' Versions that SimplySameAs treats as equal mean no update. Otherwise the flag is
            ' whatever SimplyOldererThan returns for local against web, so a mismatch alone does
            ' not force True.
            blnProgramNeedUpdate = False
        Else
            blnProgramNeedUpdate = clsProgramVerLocal.SimplyOldererThan(clsProgramVerWeb)
        End If

        ' Same decision for the Template rows.
        If clsTemplateVerLocal Is Nothing Or clsTemplateVerWeb Is Nothing Then
            blnTemplateNeedUpdate = True
        ElseIf clsTemplateVerLocal.SimplySameAs(clsTemplateVerWeb) = True Then
            blnTemplateNeedUpdate = False
        Else
            blnTemplateNeedUpdate = clsTemplateVerLocal.SimplyOldererThan(clsTemplateVerWeb)
        End If

        ' Same decision for the Help rows.
        If clsHelpVerLocal Is Nothing Or clsHelpVerWeb Is Nothing Then
            blnHelpNeedUpdate = True
        ElseIf clsHelpVerLocal.SimplySameAs(clsHelpVerWeb) = True Then
            blnHelpNeedUpdate = False
        Else
            blnHelpNeedUpdate = clsHelpVerLocal.SimplyOldererThan(clsHelpVerWeb)
        End If

        ' The row named "EltaTix" drives blnDllNeedUpdate.
        If clsDllVerLocal Is Nothing Or clsDllVerWeb Is Nothing Then
            blnDllNeedUpdate = True
        ElseIf clsDllVerLocal.SimplySameAs(clsDllVerWeb) = True Then
            blnDllNeedUpdate = False
        Else
            blnDllNeedUpdate = clsDllVerLocal.SimplyOldererThan(clsDllVerWeb)
        End If

        ' The row named "UpdateVersion" drives blnUpdatesNeedUpdate.
        If clsUpdateVerLocal Is Nothing Or clsUpdateVerWeb Is Nothing Then
            blnUpdatesNeedUpdate = True
        ElseIf clsUpdateVerLocal.SimplySameAs(clsUpdateVerWeb) = True Then
            blnUpdatesNeedUpdate = False
        Else
            blnUpdatesNeedUpdate = clsUpdateVerLocal.SimplyOldererThan(clsUpdateVerWeb)
        End If

        ' True only means both files were parsed and compared; the five ByRef flags carry the
        ' actual answers.
        CompareVersionFile = True
    Catch ex As Exception
        System.Windows.Forms.MessageBox.Show("XML file comparation failed." & vbCrLf & Err.Description, "System error: " _
                                             & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' An exception partway through the comparisons leaves the earlier flags already set and
        ' the later ones as the caller passed them, so callers should ignore the flags when False
        ' is returned.
        CompareVersionFile = False
        Exit Function
    End Try

End Function

End Module
