' Loads one limits XML file into a DataSet, shows its LimitsItem table in a grid, and asks on
' closing whether to write the grid back to the file. The caller sets SelectedLimitsFile and
' EditingItemPosition before showing the form, and Load then fills the grid and highlights that
' row. Any key or mouse press in the grid sets ItemsChanged, which the Closing handler uses to
' decide whether to prompt, and SaveUpdated records the answer for the caller. A separate 100-slot
' ring of status-bar messages is filled through InsertMessage and browsed with the back and next
' panels.
Namespace EPIPHINY
Public Class frmEditLimits

    ' property variables
    Private m_SaveUpdated As Boolean            'to indicate if save to Limits File if required when this window is closed
    Private m_blnItemsChanged As Boolean        'to indicate if any item changed if required when this window is closed
    Private m_SelectedLimitsFile As New EltaTix.clsLimitsFile 'Limits File in editting

    ''' <summary>
    ''' A value of -1 means no row is to be highlighted; SelectTheLimitsItemUnderEditing skips it.
    ''' </summary>
    Private m_intItemPosition As Integer '    position of the item in editting

    ' other variables
    Private aLimitsFileList As New ArrayList
    ''' <summary>
    ''' Holds the whole file; the grid binds to it and WriteBackLimitesItemsXML writes it out again.
    ''' </summary>
    Private dasLimits As New DataSet
    ''' <summary>
    ''' Points at the LimitsItem table inside dasLimits once PopulateLimitsTable succeeds.
    ''' </summary>
    Private dtbLimits As New DataTable

    ' Status Bar message assisting variables
    Private strAllMsgs(99) As String ' buffer to save up to 100 messages
    Private intErrMsgCount As Integer ' total errors counter
    ''' <summary>
    ''' Slot the next message is written to; it wraps back to 0 after slot 99.
    ''' </summary>
    Private intAllMsgCount As Integer ' total messages counter
    ''' <summary>
    ''' Slot now shown in stpMessage; the back and next panels move from here.
    ''' </summary>
    Private intMsgIndex As Integer ' index of current showing message

#Region "public property definition"
    ''' <summary>
    ''' Read by the caller after the form closes: it is set True only when the user answers Yes to
    ''' the save prompt, and False on No.
    ''' </summary>
    Public Property SaveUpdated() As Boolean
        Get
            Return m_SaveUpdated
        End Get
        Set(ByVal Value As Boolean)
            m_SaveUpdated = Value
        End Set
    End Property


    ''' <summary>
    ''' Set by any key or mouse press in the grid rather than by comparing values, so even a click
    ''' without an edit leads to the save prompt.
    ''' </summary>
    Public Property ItemsChanged() As Boolean
        Get
            Return m_blnItemsChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnItemsChanged = Value
        End Set
    End Property


    Public Property SelectedLimitsFile() As EltaTix.clsLimitsFile
        Get
            Return m_SelectedLimitsFile
        End Get
        Set(ByVal Value As EltaTix.clsLimitsFile)
            ' Copies Value's properties into the object created with the form, so the getter keeps
            ' returning that same instance.
            m_SelectedLimitsFile.CopyLimistFilePropertiesFrom(Value)
        End Set
    End Property


    Public Property EditingItemPosition() As Integer
        Get
            Return m_intItemPosition
        End Get
        Set(ByVal Value As Integer)
            m_intItemPosition = Value
        End Set
    End Property
#End Region

#Region "Native Form Events"
    Private Sub frmDataEditLimits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' to populate and select item
            If PopulateLimitsTable() Then
                SelectTheLimitsItemUnderEditing()
            Else
                Me.Close()
            End If

            ' we are an editing dialog form
            ItemsChanged = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' OK and Cancel both only close the form, so they behave alike; the save decision is taken in
    ''' the Closing handler.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmDataEditLimits_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' With no grid input since loading, the form closes without prompting or saving.
            If ItemsChanged Then
                Dim strMessage As String
                Dim reply As DialogResult
                strMessage = "Parameter info has been changed, do you want to update permenently?"
                reply = MessageBox.Show(strMessage, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Yes saves and closes, No closes unsaved, and Cancel keeps the form open; an
                ' exception in here lets the close go ahead.
                If reply = DialogResult.Yes Then
                    e.Cancel = False
                    SaveUpdated = True
                    If ItemsChanged Then
                        WriteBackLimitesItemsXML()
                    End If
                End If
                If reply = DialogResult.No Then
                    e.Cancel = False
                    SaveUpdated = False
                End If
                If reply = DialogResult.Cancel Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub
#End Region

#Region "LimitsItems DataGrid events"
    Private Sub grdLimitsItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdLimitsItem.KeyPress
        Try
            If Not ItemsChanged Then
                ItemsChanged = True
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub

    Private Sub grdLimitsItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdLimitsItem.MouseDown
        Try
            If Not ItemsChanged Then
                ItemsChanged = True
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub
#End Region

#Region "Other methods"

    Private Function PopulateLimitsTable() As Boolean
        Try

            ' A missing file is first recreated from a template through
            ' MakeCopyFromTemplate_LimitsSingle, and only when that reports failure is the path
            ' rejected.
            If Not IO.File.Exists(SelectedLimitsFile.LimitsFilePath) Then
                If Not MakeCopyFromTemplate_LimitsSingle(SelectedLimitsFile.LimitsFilePath) Then
                    MessageBox.Show("Invalid file path of Limits File: " & SelectedLimitsFile.LimitsFilePath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' use XML file
            Dim reader As New Xml.XmlTextReader(SelectedLimitsFile.LimitsFilePath)
            dasLimits.Clear()
            dasLimits.ReadXml(reader)
            reader.Close()

            ' The table is looked up by name, so a file without LimitsItem elements yields Nothing
            ' and is rejected as a bad format.
            dtbLimits = dasLimits.Tables("LimitsItem")
            If dtbLimits Is Nothing Then
                MessageBox.Show("Invalid file format of Limits File: " & SelectedLimitsFile.LimitsFilePath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' globally assign the selected Limits File item to get editted
            grdLimitsItem.DataSource = dasLimits
            grdLimitsItem.DataMember = dtbLimits.TableName

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' write changed LimitsItem to XML file
    Private Sub WriteBackLimitesItemsXML()
        Try
            Dim drRow As DataRow

            ' it DB ParameterName fields are empty, just remove them from DB
            ' Select() walks a copy of the live rows, as deleting a row added in the grid
            ' removes it from Rows at once.
            For Each drRow In dtbLimits.Select()
                ' A DBNull ParameterName turns into an empty string through ToString, so rows with
                ' a missing or blank name are both dropped.
                If Len(drRow("ParameterName").ToString) = 0 Then
                    drRow.Delete()
                End If
            Next

            ' XML from table
            dasLimits.WriteXml(SelectedLimitsFile.LimitsFilePath, System.Data.XmlWriteMode.WriteSchema)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' control DataGrid to select currently editting Limits File
    Private Sub SelectTheLimitsItemUnderEditing()
        Try
            If EditingItemPosition <> -1 Then
                grdLimitsItem.CurrentRowIndex = EditingItemPosition
                ' Select highlights the row as well as moving the grid cursor onto it.
                grdLimitsItem.Select(grdLimitsItem.CurrentRowIndex)
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub
#End Region

#Region "Status Bar help"
    ' show most recent messages
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        ' retrieve backward hystery message
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If
        ' retrieve forward hystery message
        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If
        If e.StatusBarPanel Is stpEnd Then
        End If
        If e.StatusBarPanel Is stpMessage Then
        End If
        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub

    ' insert new message into buffer
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' After the 100th message intAllMsgCount is 100, which exceeds 99; Mod binds tighter than
        ' minus, so it becomes (100 Mod 99) - 1 = 0 and the oldest slot is overwritten.
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        If blnIsItAError Then
            ' Errors are numbered by their own running count, which is never reset, so the third
            ' error reads "Error (3): ...".
            intErrMsgCount += 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' A new message is shown at once and becomes the starting point for back and next
        ' browsing.
        intMsgIndex = intAllMsgCount
        intAllMsgCount += 1
    End Sub

    ' backward show the most recent messages
    Private Sub ShowLastMessage()
        Dim intTempIndex As Integer

        intTempIndex = intMsgIndex
        ' Stepping back from slot 0 wraps to slot 99.
        If intTempIndex = 0 Then
            intTempIndex = UBound(strAllMsgs)
        Else
            intTempIndex -= 1
        End If

        ' An unused or empty slot stops the move, so before the ring fills, browsing back past the
        ' oldest message leaves the display unchanged.
        If strAllMsgs(intTempIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(intTempIndex)) = 0 Then Exit Sub
        stpMessage.Text = strAllMsgs(intTempIndex)
        intMsgIndex = intTempIndex
    End Sub

    ' forward show the most recent messages
    Private Sub ShowNextMessage()
        Dim intTempIndex As Integer

        intTempIndex = intMsgIndex
        ' Mirrors ShowLastMessage: from slot 99 it wraps to 0, and an unused slot, such as the one
        ' after the newest message before the ring fills, halts the move.
        If intTempIndex = UBound(strAllMsgs) Then
            intTempIndex = 0
        Else
            intTempIndex += 1
        End If

        If strAllMsgs(intTempIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(intTempIndex)) = 0 Then Exit Sub
        stpMessage.Text = strAllMsgs(intTempIndex)
        intMsgIndex = intTempIndex
    End Sub
#End Region
End Class
End Namespace
