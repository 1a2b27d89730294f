Imports System.Data.OleDb
Imports gse = Gigasoft.ProEssentials.Enums

Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The side of a sub-chart's Y axis as kept in lstSubset1..6.Tag (GetLeftRightPositionAxis: 0
    ''' LEFT, 1 RIGHT).
    ''' </summary>
    Private Enum enmSubsetGroup
        SubsetLeft = 0
        SubsetRight = 1
    End Enum

#Region "Chart buttons"
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Pesgo1.PeFunction.Dialog.Print(True, 632, 482)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Pesgo1.PeFunction.Dialog.Export()
    End Sub

    Private Sub btnMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMax.Click
        Pesgo1.PeFunction.Dialog.Maximize()
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Pesgo1.PeFunction.Dialog.Customize(gse.PageIDs.Default)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region "Load up"
    ''' <summary>
    ''' The chart features that do not depend on the data: zooming, fonts, grid and legend. The
    ''' subsets' points go into the double-precision arrays (Xii/Yii), which the chart then draws.
    ''' </summary>
    Private Sub GeneralGraphSetup()
        Try
            Pesgo1.PeData.UsingXDataii = True
            Pesgo1.PeData.UsingYDataii = True
            Pesgo1.PeConfigure.PrepareImages = True
            Pesgo1.PeConfigure.CacheBmp = True
            Pesgo1.PeUserInterface.Allow.ZoomStyle = gse.ZoomStyle.FramedRect
            Pesgo1.PeUserInterface.Allow.Zooming = gse.AllowZooming.HorzAndVert
            Pesgo1.PeGrid.LineControl = gse.GridLineControl.Both
            Pesgo1.PeFont.FontSize = gse.FontSize.Small
            Pesgo1.PeFont.Fixed = True
            Pesgo1.PeFont.MainTitle.Bold = True
            Pesgo1.PeFont.SubTitle.Bold = True
            Pesgo1.PeConfigure.TextShadows = gse.TextShadows.Shadows
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the current text setups (objCurrentTextSetups) on the chart: titles, legend position and
    ''' the value that stands for no data. The axis labels follow in BasedOnCurrentSetupRefreshTheGraph.
    ''' </summary>
    Private Sub SetupMajorTextFeatuesWithCurrentConfigs()
        Try
            Pesgo1.PeString.MainTitle = objCurrentTextSetups.MainTitle
            Pesgo1.PeString.SubTitle = objCurrentTextSetups.SubTitle
            If objCurrentTextSetups.LegendPosition >= 0 Then
                Pesgo1.PeLegend.Location = objCurrentTextSetups.LegendPosition
            End If
            If IsNumeric(objCurrentTextSetups.NullDataValue) Then
                Pesgo1.PeData.NullDataValue = CDbl(objCurrentTextSetups.NullDataValue)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one subset for each parameter, location and unit of the query result, fills the
    ''' parameter, location and subset lists, and draws them (stacked or on one chart). The number of
    ''' points per subset is the largest number of distinct X values of a subset.
    ''' </summary>
    Private Sub GraphWindowLoadup()
        Dim objConn As OleDbConnection = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            aSubItem_PL.Clear()
            aSubItem_LP.Clear()
            aSubItem_P.Clear()
            aSubItem_L.Clear()
            lstParameter.Items.Clear()
            lstLocation.Items.Clear()
            lstSubsetAll.Items.Clear()
            Call ClearAllSubListBox()

            Dim strP As String = modTableStructure.astrReservedFieldTranslated_tData(3)
            Dim strM As String = modTableStructure.astrReservedFieldTranslated_tData(5)
            Dim strU As String = modTableStructure.astrReservedFieldTranslated_tData(6)
            Dim strSql As String = "SELECT [" & strP & "], [" & GraphingLocationName & "], [" & strU & "], [" & GraphingFieldNameX & "], MAX([" & strM & "]) " &
                                   QueryCurrent.SQL_From & QueryCurrent.SQL_Where &
                                   " GROUP BY [" & strP & "], [" & GraphingLocationName & "], [" & strU & "], [" & GraphingFieldNameX & "]" &
                                   " ORDER BY [" & strP & "], [" & GraphingLocationName & "], [" & strU & "]"

            Dim strConnString As String = ""
            If QR_DB_TypeIndex = 0 Then g_objConnString.ConnectionFilePath = QR_DB_AccessPath : strConnString = g_objConnString.ConnectionString
            If QR_DB_TypeIndex >= 1 Then strConnString = QR_DB_SQL.ConnectionString
            Call g_objConnString.TableAndFieldNameHandler(QR_DB_SQL.ConnectionTypeIndex, strSql)

            Dim dtbGroups As New DataTable
            objConn = New OleDbConnection(strConnString)
            Dim objAdapter As New OleDbDataAdapter(strSql, objConn)
            objAdapter.Fill(dtbGroups)

            Dim objSubset As clsGraphSubset = Nothing
            Dim intPoints As Integer = 0
            intMaxPoints = 0
            For Each row As DataRow In dtbGroups.Rows
                Dim strParam As String = row(0).ToString
                Dim strLoc As String = row(1).ToString
                Dim strUnit As String = row(2).ToString
                If objSubset Is Nothing OrElse objSubset.ParameterName <> strParam OrElse objSubset.LocationName <> strLoc OrElse objSubset.UnitName <> strUnit Then
                    objSubset = New clsGraphSubset(strParam, strLoc)
                    objSubset.UnitName = strUnit
                    objSubset.MediumName = row(4).ToString
                    aSubItem_PL.Add(objSubset)
                    intPoints = 0
                    If Not aSubItem_P.Contains(strParam) Then aSubItem_P.Add(strParam)
                    If Not aSubItem_L.Contains(strLoc) Then aSubItem_L.Add(strLoc)
                End If
                intPoints = intPoints + 1
                If intPoints > intMaxPoints Then intMaxPoints = intPoints
            Next

            If aSubItem_PL.Count = 0 Then
                InsertMessage("The query returned no records to graph.", True)
                Exit Sub
            End If

            ' The location-first list holds copies, labelled "location | parameter".
            For Each objSubset In aSubItem_PL
                Dim objTempSetup As New clsGraphSubset()
                objTempSetup.CopyFromOtherSubset(objSubset)
                objTempSetup.SwitchDisplayName()
                aSubItem_LP.Add(objTempSetup)
            Next

            Dim objComparer As New clsSubsetComparer()
            aSubItem_PL.Sort(objComparer)
            aSubItem_LP.Sort(objComparer)
            aSubItem_P.Sort(objComparer)
            aSubItem_L.Sort(objComparer)
            lstParameter.Items.AddRange(aSubItem_P.ToArray())
            lstLocation.Items.AddRange(aSubItem_L.ToArray())

            InsertMessage(aSubItem_PL.Count & " subsets of " & aSubItem_P.Count & " parameter(s) and " & aSubItem_L.Count & " location(s), up to " & intMaxPoints & " points each.", False)

            If SortAndFillSubsetListAll(False, True, False) = False Then Exit Sub

            If DisplayAsAiStackCharts Then
                Call StackChart()
            Else
                Call UnStackChart()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If objConn IsNot Nothing Then objConn.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Subset list"
    ''' <summary>
    ''' Fills the list of all subsets in the given order (by parameter, or by location) and keeps out
    ''' of it the subsets already put on a sub-chart. With blnGivenOnlyWhenOrderChanges the list is
    ''' left as it is when it already has that order. blnGivenUserRequest tells the user the new order.
    ''' </summary>
    Private Function SortAndFillSubsetListAll(ByVal blnGivenOnlyWhenOrderChanges As Boolean, _
                                              ByVal blnGivenSortByParameter As Boolean, _
                                              ByVal blnGivenUserRequest As Boolean) As Boolean
        Try
            If blnGivenOnlyWhenOrderChanges AndAlso SubsetSortedByParameter = blnGivenSortByParameter AndAlso lstSubsetAll.Items.Count > 0 Then
                Return True
            End If

            If blnGivenSortByParameter Then
                Call ReFillSubAllByParameter()
            Else
                Call ReFillSubAllByLocation()
            End If

            ' A subset already on a sub-chart stays there and leaves the list of all subsets.
            Dim aSubLists() As ListBox = {lstSubset1, lstSubset2, lstSubset3, lstSubset4, lstSubset5, lstSubset6}
            Dim i As Integer
            For i = lstSubsetAll.Items.Count - 1 To 0 Step -1
                Dim objItem As clsGraphSubset = CType(lstSubsetAll.Items(i), clsGraphSubset)
                For Each lstSub As ListBox In aSubLists
                    Dim blnFound As Boolean = False
                    For Each objOnChart As clsGraphSubset In lstSub.Items
                        If objOnChart.ParameterName = objItem.ParameterName AndAlso objOnChart.LocationName = objItem.LocationName _
                           AndAlso objOnChart.UnitName = objItem.UnitName AndAlso objOnChart.MediumName = objItem.MediumName Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                    If blnFound Then
                        lstSubsetAll.Items.RemoveAt(i)
                        Exit For
                    End If
                Next
            Next

            If blnGivenUserRequest Then
                If SubsetSortedByParameter Then
                    InsertMessage("Subsets are sorted by parameter.", False)
                Else
                    InsertMessage("Subsets are sorted by location.", False)
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Puts the list of all subsets in alphabetical order of their labels (the sub-chart lists keep
    ''' their order, which is the order of the chart's subsets).
    ''' </summary>
    Private Sub SortSubsets()
        Try
            Dim aItems As New ArrayList(lstSubsetAll.Items)
            aItems.Sort(New clsSubsetComparer())
            lstSubsetAll.BeginUpdate()
            lstSubsetAll.Items.Clear()
            lstSubsetAll.Items.AddRange(aItems.ToArray())
            lstSubsetAll.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
End Namespace
