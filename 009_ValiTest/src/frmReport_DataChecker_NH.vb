' Shows the values of one field of a data table in a dialog, together with summary statistics over
' the numeric ones. The caller sets the field list, the preselected index, the starting values,
' the dataset and the table name through the properties before showing the form. Load fills the
' field combo, selects the preset field and computes the statistics from the values it was given.
' Picking another field later reads that field's values again through the dataset's connection and
' the table name, then recomputes. A flag set at the end of Load stops selection events during
' setup from starting that reload.
Option Compare Text

Public Class frmReport_DataChecker_NH

#Region "Module use Module Variable"
    Private m_strResultTableName As String = String.Empty

    ''' <summary>
    ''' Supplies the connection string and connection type index used when a newly selected field's
    ''' values are read again.
    ''' </summary>
    Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset
    Private intUserPreSelectedFieldIndex As Integer = 0
    Private m_aFieldList As New ArrayList
    ''' <summary>
    ''' Holds the values of the current field; they are listed and summarised, and replaced whenever
    ''' another field is picked.
    ''' </summary>
    Private m_aFieldValueVVLFromDB As New ArrayList
#End Region

    ''' <summary>
    ''' Stays False until Load finishes, so the SelectedIndexChanged that fires while the combo is
    ''' being filled and preset does not query the database.
    ''' </summary>
    Dim blnStartReact As Boolean = False
    Public Property InputDataTableName() As String
        Get
            Return m_strResultTableName
        End Get
        Set(ByVal Value As String)
            m_strResultTableName = Value
        End Set
    End Property
    Public Property SelectedDataset() As EltaTix.clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal value As EltaTix.clsEpiphinyDataset)
            m_objCurrentEpiDB = value
        End Set
    End Property
    Public Property UserPreSelectedFieldIndex() As Integer
        Get
            Return intUserPreSelectedFieldIndex
        End Get
        Set(ByVal Value As Integer)
            intUserPreSelectedFieldIndex = Value
        End Set
    End Property
    Public Property FieldsArrayList() As ArrayList
        Get
            Return m_aFieldList
        End Get
        Set(ByVal Value As ArrayList)
            m_aFieldList = Value
        End Set
    End Property
    Public Property FieldsValueArrayList() As ArrayList
        Get
            Return m_aFieldValueVVLFromDB
        End Get
        Set(ByVal Value As ArrayList)
            m_aFieldValueVVLFromDB = Value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmReport_DataChecker_NH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no fields there is nothing to pick, so the form reports an error and closes
            ' without setting the flag.
            Select Case FieldsArrayList.Count
                Case 0
                    System.Windows.Forms.MessageBox.Show("Invalid input", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                    Exit Sub
                Case Else
                    Dim i As Integer
                    cboAllFields.SuspendLayout()
                    For i = 0 To FieldsArrayList.Count - 1
                        cboAllFields.Items.Add(FieldsArrayList.Item(i))
                    Next
                    cboAllFields.ResumeLayout()
                    ' This raises SelectedIndexChanged, but the handler returns at once because
                    ' the flag is still False. The next line then builds the statistics from the
                    ' values the caller supplied.
                    cboAllFields.SelectedIndex = UserPreSelectedFieldIndex
                    InitializeStatInfoAndValidValues()
            End Select
            blnStartReact = True
        Catch ex As Exception
            ' Err carries the description and number of the exception just caught. The form closes
            ' on any setup failure.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub InitializeStatInfoAndValidValues()
        'arrary to hold calculated states from DB or epiInfo program  
        '1. Max  2. Next Highest 3. Min 4. Min Next Highest 5. Mean 6. Std Dev SD 7.SUM
        Dim dblMax, dblNextHighest, dblMean, dblMin, dblPrevLowOrHigh, dblSTDEV, dblSum As Double
        Dim arrayValidValues() As Double
        Dim i, intTotalValues, intValidCount As Integer
        Dim strTitleName, strMessage, strVal As String
        Try
            ' The selected field's name becomes the heading of the statistics text.
            strTitleName = cboAllFields.Items.Item(cboAllFields.SelectedIndex).ToString
            lstValues.Items.Clear()
            rtxInfo.Text = ""
            ' With no values, the list and the info box are left empty after being cleared above.
            If FieldsValueArrayList.Count = 0 Then Exit Sub
            lstValues.SuspendLayout()
            For i = 0 To FieldsValueArrayList.Count - 1
                lstValues.Items.Add(FieldsValueArrayList.Item(i))
            Next
            lstValues.ResumeLayout()

            intTotalValues = FieldsValueArrayList.Count
            ' ReDim takes an upper bound, so this gives intTotalValues slots, one for each value.
            ReDim arrayValidValues(intTotalValues - 1)
            intValidCount = 0
            strVal = ""
            ' Only strings that IsNumeric accepts are converted and packed at the front of the
            ' array, so text and blanks count toward the total but not the valid count.
            For i = 0 To intTotalValues - 1
                strVal = FieldsValueArrayList.Item(i).ToString
                If IsNumeric(strVal) = True Then
                    arrayValidValues(intValidCount) = CDbl(strVal)
                    intValidCount = intValidCount + 1
                End If
            Next

            ' After the loop, i equals intTotalValues. For example, with 5 values of which 3 are
            ' numeric, 3 < 5 and the array is cut to indices 0 to 2, so unused zero slots do not
            ' enter the statistics.
            If intValidCount < i Then
                ReDim Preserve arrayValidValues(intValidCount - 1)
            End If
            ' The return value, rounded to two places, is the standard deviation shown. The mean,
            ' max, min, their next values and the sum shown below come from the variables passed
            ' in here.
            dblSTDEV = Math.Round(modAction.CalculateStandardDeviation(arrayValidValues, dblMean, dblMax, dblMin, dblNextHighest, dblPrevLowOrHigh, dblSum), 2)

            ' Chr(9) is a tab that puts each next value beside its max or min.
            strMessage = strTitleName & vbCrLf & vbCrLf & _
                        "Total Count: " & intTotalValues & vbCrLf & _
                        "Valid Count: " & intValidCount & vbCrLf & vbCrLf & _
                        "SUM: " & dblSum & vbCrLf & _
                        "MAX: " & dblMax & Chr(9) & "(NEXT: " & dblNextHighest & ")" & vbCrLf & _
                        "MIN: " & dblMin & Chr(9) & "(NEXT: " & dblPrevLowOrHigh & ")" & vbCrLf & _
                        "MEAN: " & dblMean & vbCrLf & _
                        "Std.Dev: " & dblSTDEV & vbCrLf


            rtxInfo.Text = strMessage
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub cboAllFields_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAllFields.SelectedIndexChanged
        Dim strSelectedFieldName As String
        Try
            ' Ignores events during Load, and also the -1 index a combo reports when nothing is
            ' selected.
            If blnStartReact = False Then Exit Sub
            If cboAllFields.SelectedIndex = -1 Then Exit Sub
            strSelectedFieldName = cboAllFields.Items.Item(cboAllFields.SelectedIndex).ToString
            'Populate Value into arraylist
            If modLibrary.PopulateVVLArrayListFromDB(SelectedDataset.ConnectionString, _
                                                     SelectedDataset.ConnectionTypeIndex, _
                                                     Me.InputDataTableName, strSelectedFieldName, _
                                                     Me.FieldsValueArrayList) = False Then
                ' If the read fails, the list is emptied, so the next call shows a cleared list
                ' and info box instead of the old field's figures.
                Me.FieldsValueArrayList.Clear()
            End If
            Me.InitializeStatInfoAndValidValues()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
End Class
