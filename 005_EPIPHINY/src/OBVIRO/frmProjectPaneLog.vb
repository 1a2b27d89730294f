' Loads a global XML activity log from the configured worklog folder into a list of log items. It
' then derives the distinct user names and builds a tree from them. Node 0 is "All Log" and holds
' every event, and top-level node i+1 holds the events of user i. Each event node carries its
' date-time text as its Tag. The load must succeed before the tree is built, because the tree
' reads only the two shared lists. The options button opens a context menu that can rebuild the
' tree and try to keep the previous selection.
Imports System.IO
Imports System.Xml
Namespace EPIPHINY
Public Class frmProjectPaneLog
	Inherits SYS_frmEmptyPanel

	''' <summary>
	''' Holds one clsLogItem per usable XML row, in file order; items are read late-bound, as
	''' Object.
	''' </summary>
	Public aGlobalLog As New ArrayList
	''' <summary>
	''' Distinct user names; the name at index i owns tree node i+1, because node 0 is "All Log".
	''' </summary>
	Public astrUserName As New ArrayList

#Region "Control Events Part"
	Private Sub frmPrjMgSubWho_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' I add log file to the tree, interesting part
		' log files are locally stored with worklog and entry sheet in
		'	worklogdefault folder path.
		' smallest info is worklog folder, given by g_objEpiphinyConfig.DefaultWorklogFolder
		Dim strDefaultWorklogFolder, strGlobalLogPath As String
		strDefaultWorklogFolder = g_objEpiphinyConfig.DefaultWorklogFolder
		strGlobalLogPath = strDefaultWorklogFolder & "\" & "OBVIRO.log"

		' when the global log does not exist yet, it is copied from the template
		If (Len(strGlobalLogPath) = 0) Or (IO.File.Exists(strGlobalLogPath) = False) Then
			' When the template copy fails, loading stops and the tree stays empty.
			If Not modLog.MakeCopyFromTemplate_LogFile(strGlobalLogPath) Then
				Exit Sub
			End If
		End If
		' lets setup global log

		If Not PopulateGlobalLog(strGlobalLogPath) Then
			Exit Sub
		End If
		' Runs only after a successful load, since it builds nodes purely from aGlobalLog and
		' astrUserName.
		PopulateLogTree()
	End Sub
	Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
		Me.btnOptions.Focus()
		Dim iclickedx As Integer
		Dim iclickedy As Integer
		iclickedx = e.X
		iclickedy = e.Y
		If e.Button = MouseButtons.Left Then
			' The menu opens at the click point, in coordinates relative to the button, and only
			' for the left button.
			ctxOptions.Show(btnOptions, New System.Drawing.Point(iclickedx, iclickedy))
		End If
	End Sub

	Private Sub cmnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPrint.Click
		PrintCurrentLog()
	End Sub

	Private Sub cmnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveAs.Click
		SaveCurrentLogAs()
	End Sub

	Private Sub cmnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefresh.Click
		RefreshList()
	End Sub

#End Region

#Region "Private Metheds"

	Private Function PopulateGlobalLog(ByVal strGivenPath As String) As Boolean
		Dim xReader As XmlTextReader
		Dim LogDatas As DataSet
		Dim LogItems As DataTable
		Dim LogItem As DataRow

		xReader = New XmlTextReader(strGivenPath)
		' Clearing the resolver keeps the reader from fetching external resources referenced by
		' the XML.
		xReader.XmlResolver = Nothing
		LogDatas = New DataSet
		LogItems = New DataTable
		Dim intLogItemCount As Integer
		Dim clsLogItem As clsLogItem

		Try
			LogDatas.Clear()
			Try
				LogDatas.ReadXml(xReader)
				' ReadXml infers tables from the repeated elements, so a file without ObviroLog
				' elements gives Nothing here.
				LogItems = LogDatas.Tables("ObviroLog")
			Finally
				xReader.Close()
			End Try
			If LogItems Is Nothing Then
				MessageBox.Show("Invalid Log file: " & vbNewLine & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Return False
			End If
			' I continue here...
			If LogItems.Rows.Count = 0 Then
				MessageBox.Show("Empty Log: " & vbNewLine & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Return False
			End If
			' Both lists are cleared so a reload replaces earlier entries instead of appending to
			' them.
			aGlobalLog.Clear()
			astrUserName.Clear()
			For intLogItemCount = 0 To LogItems.Rows.Count - 1
				LogItem = LogItems.Rows(intLogItemCount)
				If LogItem("ProjectName") Is Nothing Then
					Continue For
				End If
				' Len returns an Integer, which converts to True when it is nonzero; a DBNull
				' cell's ToString is empty, so such rows are skipped.
				If Len(LogItem("ProjectName").ToString) Then
					clsLogItem = New clsLogItem
					With clsLogItem
						.ProjectName = LogItem("ProjectName").ToString
						.ProjectTemplatePath = LogItem("ProjectTemplatePath").ToString
						.ProjectUserName = LogItem("ProjectUserName").ToString
						' CDate throws on an unparsable date; the outer Catch then reports it and
						' the whole load returns False.
						.LogDateTime = CDate(LogItem("LogDateTime"))
						.LogType = LogItem("LogType").ToString
						.LogEvent = LogItem("LogEvent").ToString
						.LogLink = LogItem("LogLink").ToString
					End With
					' I insert here each xml node 
					aGlobalLog.Add(clsLogItem)
				End If
			Next
			' The name list is rebuilt from the finished item list, so it always reflects exactly
			' these items.
			PopulateProjectUserArrayList()
			Return True
		Catch ex As Exception
			xReader.Close()
			MessageBox.Show("Contacts Meta XML reader failed." & vbNewLine & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		End Try
	End Function


	''' <summary>
	''' Collects distinct user names in order of first appearance. The match ignores case, as the
	''' tree's does, so "Bob" and "BOB" share one node.
	''' </summary>
	Private Sub PopulateProjectUserArrayList()
		Dim bIfAdd As Boolean
		Dim iCount_Global, iCount_UserNoDuplicate As Integer
		Try
			astrUserName.Clear()
			For iCount_Global = 0 To aGlobalLog.Count - 1
				bIfAdd = True
				If astrUserName.Count <> 0 Then
					For iCount_UserNoDuplicate = 0 To astrUserName.Count - 1
						If astrUserName(iCount_UserNoDuplicate).ToString.ToUpper = aGlobalLog(iCount_Global).ProjectUserName.ToString.ToUpper Then
							bIfAdd = False
							Exit For
						End If
					Next
				End If
				If bIfAdd Then
					' The first spelling seen becomes the node text; "Bob" followed by "BOB" gives
					' one node labelled "Bob".
					astrUserName.Add(aGlobalLog(iCount_Global).ProjectUserName)
				End If
			Next
		Catch ex As Exception
			' After an error the name list may hold only the names found before it.
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub RefreshList()
		Dim iCount As Integer
		Dim intCurrentCount As Integer
		Dim bIswholeTreeSelected As Boolean
		Dim strCurrentProjectLog As String
		Dim strLogToBeShow As String
		Try
			bIswholeTreeSelected = False
			' The selection is captured before the rebuild, because PopulateLogTree clears every
			' node; with no node selected this read throws and the Catch shows the error.
			strLogToBeShow = treShowAll.SelectedNode.FullPath
			strCurrentProjectLog = ""

			' we have case whether user select tree as whole with "Project File Logs" only OR some subnode with particular project name
			If treShowAll.SelectedNode.Parent Is Nothing Then
				bIswholeTreeSelected = True
			Else
				' For an event node the Tag holds the date text set in PopulateLogTree, which is
				' what the later search matches on.
				strCurrentProjectLog = treShowAll.SelectedNode.Tag.ToString
			End If
			PopulateLogTree()
			If Len(strLogToBeShow) = 0 Then
				treShowAll.SelectedNode = treShowAll.Nodes(0)
				Exit Sub
			End If

			' I recall old selected Tree node and set it
			If bIswholeTreeSelected Then
				' Only the user nodes 1 to astrUserName.Count are compared by full path, ignoring
				' case.
				For iCount = 1 To astrUserName.Count
					If treShowAll.Nodes(iCount).FullPath.ToUpper = strLogToBeShow.ToUpper Then
						treShowAll.SelectedNode = treShowAll.Nodes(iCount)
						Exit For
					End If
				Next
			Else
				For iCount = 1 To astrUserName.Count
					' Exit For leaves only this inner loop, so the outer loop keeps searching; the
					' last user node with a matching date tag ends up selected.
					For intCurrentCount = 0 To treShowAll.Nodes(iCount).GetNodeCount(False) - 1
						If treShowAll.Nodes(iCount).Nodes(intCurrentCount).Tag.ToString = strCurrentProjectLog Then
							treShowAll.SelectedNode = treShowAll.Nodes(iCount).Nodes(intCurrentCount)
							Exit For
						End If
					Next
				Next
			End If
		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub PopulateLogTree()
		Dim intGlobalCount As Integer
		Dim iCount_Company As Integer
		Dim clsLogItem As clsLogItem
		Dim strAnEvent As String
		Dim strDate As String
		Dim strClientName As String
		Dim companyChildIndex As Integer
		Try
			' When nothing is loaded, the method returns before clearing, so the existing tree
			' stays as it was.
			If aGlobalLog.Count = 0 Then
				Exit Sub
			Else
				If astrUserName.Count = 0 Then
					Exit Sub
				End If
			End If
			Call CleatAllTreeNodes()
			' first row is always "All Log"

			' I set treeview node by default company code.
			Call AddCompanyNameToTreeNode()

			' I scann all client log of the company.
			For intGlobalCount = 0 To aGlobalLog.Count - 1
				clsLogItem = aGlobalLog(intGlobalCount)

				strAnEvent = aGlobalLog(intGlobalCount).LogEvent
				strDate = aGlobalLog(intGlobalCount).LogDateTime.ToString()
				strClientName = aGlobalLog(intGlobalCount).ProjectUserName

				' I addup "All Log" treeview
				treShowAll.Nodes(0).Nodes.Add(strAnEvent)
				' The date text is stored as the Tag so RefreshList can find this node again after
				' a rebuild.
				treShowAll.Nodes(0).LastNode.Tag = strDate

				' Each name comes from astrUserName by the same case-insensitive rule, so a match
				' is found. For example, with names [Ann, Bob], an event by "ann" goes to index 1.
				companyChildIndex = 1
				For iCount_Company = 0 To astrUserName.Count - 1
					If strClientName.ToUpper = astrUserName(iCount_Company).ToString.ToUpper Then
						companyChildIndex = iCount_Company + 1
						Exit For
					End If
				Next

				'"Project Comapny" Node in Tag Collection indexes Project company with client name
				treShowAll.Nodes(companyChildIndex).Nodes.Add(strAnEvent)
				treShowAll.Nodes(companyChildIndex).LastNode.Tag = strDate
			Next
		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub AddCompanyNameToTreeNode()
		Dim iCount_Company As Integer
		For iCount_Company = 0 To astrUserName.Count - 1
			' Users are added in list order, which keeps node index = name index + 1.
			treShowAll.Nodes.Add(astrUserName(iCount_Company).ToString)
		Next
	End Sub

	Private Sub CleatAllTreeNodes()
		treShowAll.Nodes.Clear()
		treShowAll.Nodes.Add("All Log")
		' Forces a redraw so the cleared tree shows at once.
		treShowAll.Refresh()
	End Sub

	Private Sub PrintCurrentLog()
		Try

		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try
	End Sub

	Private Sub SaveCurrentLogAs()
		Try

		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

#End Region

End Class
End Namespace
