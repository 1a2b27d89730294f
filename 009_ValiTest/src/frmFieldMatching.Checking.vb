Option Compare Text

Imports System.IO
Imports EltaTix

''' <summary>
''' The right-click menu of each output field (ctxIndividualChecking): pre-checks of the field
''' matching, and filling the field from the dictionary read by First20LableIndividual_MouseDown
''' (aPredefinedItem: predefined values, aDictionaryItem: matching source fields).
''' </summary>
Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

    Private Sub ctxIndividualChecking_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxIndividualChecking.Popup
        Try
            ' The first two items of each sub menu (edit, separator) stay; the values follow them.
            While cmnuPredefined.MenuItems.Count > 2
                cmnuPredefined.MenuItems.RemoveAt(2)
            End While
            While cmnuDictionary.MenuItems.Count > 2
                cmnuDictionary.MenuItems.RemoveAt(2)
            End While

            For Each objItem As clsValidValueList In aPredefinedItem
                If objItem.FieldName = strSelectedFieldName Then
                    cmnuPredefined.MenuItems.Add(objItem.FieldValidValue, AddressOf PredefinedItem_Click)
                End If
            Next
            For Each objItem As clsValidValueList In aDictionaryItem
                If objItem.FieldName = strSelectedFieldName Then
                    cmnuDictionary.MenuItems.Add("[" & objItem.FieldValidValue & "]", AddressOf DictionaryItem_Click)
                End If
            Next

            If intGroupItemIndex >= 0 AndAlso intGroupItemIndex < aFieldsNameInOutputFormat.Count Then
                cmnuNumericValueHandling.Enabled = IsNumericField(aFieldsNameInOutputFormat.Item(intGroupItemIndex))
                cmnuNumericValueRounding.Enabled = cmnuNumericValueHandling.Enabled
                cmnuDateTimeValueHandling.Enabled = IsDateTimeField(aFieldsNameInOutputFormat.Item(intGroupItemIndex))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' A predefined value goes in as a constant, a matching source field as [field].
    Private Sub PredefinedItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlText.Controls(intGroupItemIndex).Text = "'" & Replace(CType(sender, MenuItem).Text, "'", "''") & "'"
    End Sub

    Private Sub DictionaryItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlText.Controls(intGroupItemIndex).Text = CType(sender, MenuItem).Text
    End Sub

    ''' <summary>
    ''' The required fields of the output table must all be matched.
    ''' </summary>
    Private Sub cmnuPreCheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuPreCheckAll.Click
        If GeneralCheckComplete() Then InsertMessage("Pre-Check: all required fields of [" & OutputTableType & "] are matched.", False)
    End Sub

    ''' <summary>
    ''' The selected field must be matched, and every [field] its entry names must be a field of
    ''' the input file.
    ''' </summary>
    Private Sub cmnuPreCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuPreCheck.Click
        Try
            Dim strEntry As String = pnlText.Controls(intGroupItemIndex).Text
            If Len(Trim(strEntry)) = 0 OrElse strEntry = "Null" Then
                InsertMessage("Pre-Check: field [" & strSelectedFieldName & "] is not matched.", True)
                Exit Sub
            End If
            Dim strUnknown As String = ""
            For Each objMatch As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(strEntry, "\[([^\]]+)\]")
                Dim blnFound As Boolean = False
                For Each objField As Object In aFieldsNameReadFromInputFile
                    If objField.FieldName.ToString = objMatch.Groups(1).Value Then blnFound = True : Exit For
                Next
                If Not blnFound Then strUnknown &= " " & objMatch.Value
            Next
            If Len(strUnknown) > 0 Then
                ErrorProvider1.SetError(pnlText.Controls(intGroupItemIndex), "Not in the input file:" & strUnknown)
                InsertMessage("Pre-Check: field [" & strSelectedFieldName & "] uses fields not in the input file:" & strUnknown, True)
            Else
                ErrorProvider1.SetError(pnlText.Controls(intGroupItemIndex), "")
                InsertMessage("Pre-Check: field [" & strSelectedFieldName & "] passed.", False)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The predefined values and matching fields are kept in the dictionary; it is read again on
    ''' the next right-click.
    ''' </summary>
    Private Sub cmnuEditPredefined_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEditPredefined.Click, cmnuEditDictionary.Click
        Try
            Dim objNewDic As New frmDictionaryEditor
            objNewDic.DictionaryPath = g_strINIOriginals(3)
            objNewDic.ShowDialog()
            g_strINIOriginals(3) = objNewDic.DictionaryPath
            blnAiDictionaryLoaded = False
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
