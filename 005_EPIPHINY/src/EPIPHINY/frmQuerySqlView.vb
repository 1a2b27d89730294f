Namespace EPIPHINY
Public Class frmQuerySqlView
    ''' <summary>this form will be used when user wants to view SQL statement as string but not as radiion box/text box group values
    ''' The private members in here may be moved to public class module in later version 
    ''' Currently, the base option is set to be modal type form. But most actions are triggered by outside events. This can be changed in later version.
    ''' If the form is disply as non-modal type form, user can make changes in the WHERE and other phases. After that user can view the result in a table format. 
    ''' </summary>
    ''' <remarks></remarks>
    Private m_stauts As clsWindowsStatus.WindowsStatus

    Private m_blnShowStatements As Boolean

    ''' <summary>
    ''' A query object exists from construction, so UI_Refresh can read it even when no caller has
    ''' assigned QueryReview.
    ''' </summary>
    Private m_myQuery As clsQuerySqlStatement = New clsQuerySqlStatement

#Region "Constructor and destructor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded
        ' The form opens in phase view, with the clause boxes visible and the full-statement box
        ' hidden.
        ShowStatementsAsPhases = True

    End Sub

#End Region

#Region "Attributes as properties"

    ''' <summary> for future we expect to remove one external variable.  Has not yet. </summary>
    ''' <remarks></remarks>
    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            Return m_stauts
        End Get
        Set(ByVal value As clsWindowsStatus.WindowsStatus)
            m_stauts = value
        End Set
    End Property
    ''' <summary>Whether the form will show SQL phases' four parts text box groups or should it show the particular SQL statement as string in one multiple line text box. </summary>
    ''' <remarks></remarks>
    Public Property ShowStatementsAsPhases() As Boolean
        Get
            Return m_blnShowStatements
        End Get
        Set(ByVal value As Boolean)
            m_blnShowStatements = value
        End Set
    End Property

    ''' <summary>One object of query may be shared by many forms. It should have SQL statements in string as well as hasable phases used. </summary>
    ''' <remarks></remarks>
    Public Property QueryReview() As clsQuerySqlStatement
        Get
            Return m_myQuery
        End Get
        Set(ByVal value As clsQuerySqlStatement)
            m_myQuery = value
        End Set
    End Property

#End Region

#Region "UI Refresh And Load"
    Public Sub UI_Refresh()
        Me.rtfSQLAll.Text = Me.QueryReview.SQL_Statement

        Me.rtfSQLselect.Text = Me.QueryReview.SQL_Select
        Me.rtfSQLfrom.Text = Me.QueryReview.SQL_From
        Me.rtfSQLwhere.Text = Me.QueryReview.SQL_Where
        ' ORDER and HAVING share one box, so HAVING is shown first. As in SQL_GenerateSQLFromPahse,
        ' each part carries its own spacing: " HAVING x" and " ORDER BY a" become
        ' " HAVING x ORDER BY a".
        Me.rtfSQLhaving.Text = Me.QueryReview.SQL_Having + Me.QueryReview.SQL_Order

        ' I am not quite sure about this.  
        Me.Location = New Point(150, 100)

        ' The visibility of the group boxes and the button text are made to match the current
        ' mode, without switching it.
        KeepState()

    End Sub

    Private Sub frmQuerySqlView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any failure while loading the boxes is ignored, and the form still opens.
            Call UI_Refresh()
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "OK button hide form while has not be Disposed of yet"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub frmQuerySqlView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Cancel disposing this form object. The form is destroyed only at the end of the application.
        Try
            ' Cancelling the close keeps this instance alive, so it can be shown again. MyStatus
            ' then records LoadedandHide instead of a disposed form.
            e.Cancel = True
            Me.Hide()
            ' the on load status set to be 2 is for only hide
            MyStatus = clsWindowsStatus.WindowsStatus.LoadedandHide
            ' After hiding, the main form's background image is reset.
            Call modMainUserInterface.SetMainFormBackgroundImage()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "One action is shared that the user will manipulate with phases image buttons"
    ' With images in the form, this sub will help switch SQL phases by action of user clicking. 
    ' It is hope that plus minus sign is much easier to use than "+ " and " -" as a pair of buttons for each phase.
    ' It requires the left side area for the image sign threrefore is it much better with 
    ' Image mapping with Image list
    ''' <summary> Like check box, uncheck to check(image map index update). flip flop pattern
    ''' </summary>
    ''' <param name="strName"> this sub will be called by image/picture/realbutton button possessed in each phases lable
    ''' </param>
    ''' <remarks></remarks>
    ' Maybe this part need to be stored in another class in order to share with other form/dialog for simlifying debugging work and testing

    Private Sub FlipFlop(ByVal strName As String)
        ' The strings are the buttons' Name values, so renaming a button in the designer silently
        ' stops its toggle. Any other name does nothing.
        Select Case strName
            Case "btnSelect"
                ' ImageIndex 1 means collapsed and read-only, and 0 means expanded and editable.
                ' Opening one clause disables the other toggles, so only one clause is open at a
                ' time.
                If btnSelect.ImageIndex = 1 Then
                    btnSelect.ImageIndex = 0
                    btnFrom.Enabled = False
                    btnWhere.Enabled = False
                    btnHaving.Enabled = False
                    ' At height 120 the SELECT box reaches y = 36 + 120 = 156, over the FROM box
                    ' at y 108. That is why the FROM label and box are hidden until the box
                    ' collapses.
                    rtfSQLselect.Size = New Size(584, 120)
                    Label2.Visible = False
                    rtfSQLfrom.Visible = False
                    rtfSQLselect.ReadOnly = False
                Else
                    btnSelect.ImageIndex = 1
                    btnFrom.Enabled = True
                    btnWhere.Enabled = True
                    btnHaving.Enabled = True
                    rtfSQLselect.Size = New Size(584, 44)
                    Label2.Visible = True
                    rtfSQLfrom.Visible = True
                    rtfSQLselect.ReadOnly = True
                End If
            Case "btnFrom"
                If btnFrom.ImageIndex = 1 Then
                    btnFrom.ImageIndex = 0
                    btnSelect.Enabled = False
                    btnWhere.Enabled = False
                    btnHaving.Enabled = False
                    ' FROM grows to y = 108 + 120 = 228 and covers the WHERE box at 184, so WHERE
                    ' is hidden.
                    rtfSQLfrom.Size = New Size(584, 120)
                    Label3.Visible = False
                    rtfSQLwhere.Visible = False
                    rtfSQLfrom.ReadOnly = False

                Else
                    btnFrom.ImageIndex = 1
                    btnSelect.Enabled = True
                    btnWhere.Enabled = True
                    btnHaving.Enabled = True
                    rtfSQLfrom.Size = New Size(584, 44)
                    Label3.Visible = True
                    rtfSQLwhere.Visible = True
                    rtfSQLfrom.ReadOnly = True
                End If
            Case "btnWhere"
                If btnWhere.ImageIndex = 1 Then
                    btnWhere.ImageIndex = 0
                    btnSelect.Enabled = False
                    btnFrom.Enabled = False
                    btnHaving.Enabled = False
                    ' WHERE grows to y = 184 + 120 = 304 and covers the ORDER / HAVING box at 256.
                    ' That box and its toggle are hidden, and the toggle is not merely disabled.
                    rtfSQLwhere.Size = New Size(584, 120)
                    Label4.Visible = False
                    rtfSQLhaving.Visible = False
                    btnHaving.Visible = False
                    rtfSQLwhere.ReadOnly = False

                Else
                    btnWhere.ImageIndex = 1
                    btnSelect.Enabled = True
                    btnFrom.Enabled = True
                    btnHaving.Enabled = True
                    rtfSQLwhere.Size = New Size(584, 44)
                    Label4.Visible = True
                    rtfSQLhaving.Visible = True
                    btnHaving.Visible = True
                    rtfSQLwhere.ReadOnly = True
                End If
            Case "btnHaving"
                If btnHaving.ImageIndex = 1 Then
                    btnHaving.ImageIndex = 0
                    btnSelect.Enabled = False
                    btnFrom.Enabled = False
                    btnWhere.Enabled = False
                    ' This box is the last and already 112 high, so its size does not change
                    ' either way. Only the editable state and the other toggles change.
                    rtfSQLhaving.Size = New Size(584, 112)
                    rtfSQLhaving.ReadOnly = False

                Else
                    btnHaving.ImageIndex = 1
                    btnSelect.Enabled = True
                    btnFrom.Enabled = True
                    btnWhere.Enabled = True
                    rtfSQLhaving.Size = New Size(584, 112)
                    rtfSQLhaving.ReadOnly = True
                End If

            Case Else

        End Select
    End Sub
#End Region

#Region "for History reasons, user still can double click on record to see result of related single query"

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim strRelationName As String = Me.btnSelect.Name.ToString
        FlipFlop(strRelationName)

    End Sub

    Private Sub btnFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFrom.Click
        Dim strRelationName As String = Me.btnFrom.Name.ToString
        FlipFlop(strRelationName)
    End Sub

    Private Sub btnWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWhere.Click
        Dim strRelationName As String = Me.btnWhere.Name.ToString
        FlipFlop(strRelationName)

    End Sub


    Private Sub btnHaving_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHaving.Click
        Dim strRelationName As String = Me.btnHaving.Name.ToString
        FlipFlop(strRelationName)

    End Sub

#End Region

#Region "Change from SQL phases to string of SQL for general review"
    ''' <summary> if it is based on jet engine, ADODb does not have ability to parse and handle query expression, therefore , we have to parse "query phases" in our logical class, such as clsQuerySqlObject/clsSqlInput/clsSqlInputs.
    ''' In this sub, we merge last SQL statement parsed from high level phases expression first. This will help from user maipulations. But before it copy into form, we need to be sure about it.
    ''' </summary>
    ''' <remarks> Three level "ignorance" and "insufficiency" may cause problem at query stage for databases. They are illegal values, invalid form of value, internal logic value.
    ''' Just need to parse two strings/strings array.
    ''' maybe an arror handler is fine for the cases and it is necessary to lisiten the query objects whether the query request is answered or invalid status is below, but the listener hints 
    ''' should be shown at notification area which is a new feature searched while most of reference books claim that not nessessary use modal messagebox.
    ''' </remarks>
    Private Sub btnShowStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowStatement.Click
        If ShowStatementsAsPhases = True Then
            Me.GroupBox1.Visible = False
            Me.GroupBox2.Visible = True

            ' The clause boxes are read back before the statement box is filled. This is so edits
            ' made in phase view show up in the single statement.
            ReadFromInput()
            Me.rtfSQLAll.Text = QueryReview.SQL_Statement

            Me.btnShowStatement.Text = "View as Phases"
            ShowStatementsAsPhases = False
        Else
            Me.GroupBox1.Visible = True
            Me.GroupBox2.Visible = False
            Me.btnShowStatement.Text = "SQL Statement"
            ShowStatementsAsPhases = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike btnShowStatement_Click, this never flips the mode. It only lines the controls up with
    ''' ShowStatementsAsPhases.
    ''' </summary>
    Private Sub KeepState()
        If ShowStatementsAsPhases = True Then
            Me.GroupBox1.Visible = True
            Me.GroupBox2.Visible = False

            Me.btnShowStatement.Text = "SQL Statement"
            ShowStatementsAsPhases = True
        Else
            Me.GroupBox1.Visible = False
            Me.GroupBox2.Visible = True

            Me.btnShowStatement.Text = "View as Phases"
            ShowStatementsAsPhases = False
        End If
    End Sub

#End Region

    'Whether you review or not review and modify, you need to put them into an temporary object for further query 
    'If it's invalid, correct them at xml or other places, don't encourage user to modify the query 
    'Refresh the Sql Reviewing form only while also refresh the datasource
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            modSystem.frmMyQueryCriteria.ReviewSQLWindow()
        Catch ex As Exception
            ' Any failure in the criteria form's refresh is reported only as this warning.
            MessageBox.Show("Unable to refresh the SQL statement.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try
    End Sub

    Private Sub ReadFromInput()
        ' The full-statement text is stored first, but the clause boxes then overwrite the parts
        ' and SQL_GenerateSQLFromPahse runs last. What the caller reads afterwards from
        ' SQL_Statement is whatever that call leaves there.
        Me.QueryReview.SQL_Statement = Me.rtfSQLAll.Text
        ' Need to generate Query Phases from Query SQL Statement. Three for loop
        ' This needed to be tested under atually condition 
        Me.QueryReview.SQL_Select = Me.rtfSQLselect.Text
        Me.QueryReview.SQL_From = Me.rtfSQLfrom.Text
        Me.QueryReview.SQL_Where = Me.rtfSQLwhere.Text
        ' The single HAVING / ORDER box is split back at its last " ORDER BY ": the text before it
        ' goes into SQL_Having, the rest into SQL_Order (all of it into SQL_Having when there is none).
        Dim intOrder As Integer = InStrRev(Me.rtfSQLhaving.Text, " ORDER BY ", , CompareMethod.Text)
        If intOrder = 0 Then intOrder = Len(Me.rtfSQLhaving.Text) + 1
        Me.QueryReview.SQL_Order = Mid(Me.rtfSQLhaving.Text, intOrder)
        Me.QueryReview.SQL_Having = Mid(Me.rtfSQLhaving.Text, 1, intOrder - 1)
        QueryReview.SQL_GenerateSQLFromPahse()

    End Sub

#Region "Running Query and show view as read only"
    'This is certain the event at outside of this form and this form should be setup as a child form of the parent form
    Private Sub btnRunQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunQuery.Click
        Call RunQueryAndShowReadOnlyResult()
    End Sub


    'this ensure if user hide the parent form, still be able to show this one
    'this event may be triggered by hide sql form event only, but not button view statements from parent form

    'Maybe code should be moved back to parent form to be careful with for integration unior/distinct query
    Private Sub RunQueryAndShowReadOnlyResult()

        Dim strStatement As String
        Try
            ' for now, Jet Engine does not support Join in 
            ' conditions(ON) phases. Set join in conditions, reselect/update FROM phase/

            strStatement = QueryReview.SQL_Statement

            ' In phase view the clause boxes are the source of the query. In statement view only
            ' the text of rtfSQLAll is used, and the clause boxes are ignored.
            If ShowStatementsAsPhases = True Then
                ' SQL_GenerateSQLFromPahse runs once here and again at the end of ReadFromInput,
                ' after the clause boxes have replaced the stored parts.
                QueryReview.SQL_GenerateSQLFromPahse()
                ReadFromInput()
            Else
                QueryReview.SQL_Statement = Me.rtfSQLAll.Text
            End If
            ' The criteria form is told the query was changed here.
            modSystem.frmMyQueryCriteria.QueryChanged = True

            Dim aFrmResult As frmQueryResult
            Me.Cursor = Cursors.WaitCursor
            aFrmResult = New frmQueryResult
            aFrmResult.QueryCurrent.Advanced_Copy(Me.QueryReview)
            aFrmResult.QueryCurrent.SQL_Description = "Result is based on SQL statement User reviewed/defined."
            aFrmResult.MyLocalDataTable = modSystem.GlobalCurrentDataTable
            ' The tag and the caption use the counter before it is raised. With g_intSQLID = 3
            ' this window is "Query_3", and the next run gets 4.
            aFrmResult.Tag = TEMPQUERYNAME & g_intSQLID
            aFrmResult.Text = "Query_" & CStr(modSystem.g_intSQLID) & " (Query result view as a table)"
            g_intSQLID = g_intSQLID + 1
            aFrmResult.Show()

            modSystem.g_aFrmResult.Add(aFrmResult)
            ' The all-results window is shown only once at least two result windows exist and it
            ' has never been loaded.
            If modSystem.g_aFrmResult.Count > 1 And modSystem.frmAllResultForms.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                modSystem.frmAllResultForms.Show()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

    Private Sub btnCustomerizedSQL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomerizedSQL.Click
        Try

            Using mySQLManagerForm As New frmQueryCustomized
                mySQLManagerForm.SelectedQuery = Me.QueryReview
                ' Modal: this handler returns only after the customized-query dialog closes.
                mySQLManagerForm.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
End Namespace
