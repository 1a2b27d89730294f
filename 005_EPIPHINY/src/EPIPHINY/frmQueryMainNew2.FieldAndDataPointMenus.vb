' Context-menu handlers let the user pick a text field to use instead of sample location, and
' toggle between max and min data points. The chosen field name is kept in the Other Field item's
' Tag and caption. The Max and Min items act as an exclusive pair. Errors are logged with
' InsertMessage and shown in a message box.
Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
   Inherits System.Windows.Forms.Form

#Region "Public Variables"

   Public Enum QueryCriteriaStatus As Byte
      Imcomplete = 0
      Complete = 1
   End Enum

#End Region

#Region "Events"

   Private Sub cmnuOtherFieldL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOtherFieldL.Click
      Dim frmFieldSelector As frmSimpleTextFieldsSelector

      Try
         frmFieldSelector = New frmSimpleTextFieldsSelector

         frmFieldSelector.UserPredefinedLabel = "Eligible Text Fields"

         frmFieldSelector.AllFieldsList = GlobalCurrentDataTable.FieldsArrayList
         ' When Other Field is already checked, its Tag holds the last chosen name, so the dialog
         ' opens with that field preselected.
         If cmnuOtherFieldL.Checked = True AndAlso Len(cmnuOtherFieldL.Tag.ToString) > 0 Then
            frmFieldSelector.UserSelectedFieldName = cmnuOtherFieldL.Tag.ToString
         End If
         frmFieldSelector.ShowDialog()
         ' Cancel or an empty choice leaves the menu unchanged, and the Finally block still
         ' disposes the dialog.
         If frmFieldSelector.UserCanceled = True OrElse Len(frmFieldSelector.UserSelectedFieldName) = 0 Then Exit Sub

         ' Checking Other Field clears Sample Location, so only one location source is active. Tag
         ' keeps the bare name, while Text shows it in parentheses.
         Me.cmnuSampleLocation.Checked = False
         Me.cmnuOtherFieldL.Checked = True
         Me.cmnuOtherFieldL.Text = "Other Field (" & frmFieldSelector.UserSelectedFieldName & ")"
         Me.cmnuOtherFieldL.Tag = frmFieldSelector.UserSelectedFieldName

      Catch ex As Exception
         InsertMessage(Err.Description, True)
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         If frmFieldSelector IsNot Nothing Then frmFieldSelector.Dispose()
      End Try

   End Sub

   Private Sub cmnuDPMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDPMax.Click
      Try
         ' Setting both items keeps Max and Min exclusive after either click.
         cmnuDPMax.Checked = True
         cmnuDPMin.Checked = False
         Exit Sub
      Catch ex As Exception
         InsertMessage(Err.Description, True)
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

   Private Sub cmnuDPMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDPMin.Click
      Try
         cmnuDPMax.Checked = False
         cmnuDPMin.Checked = True
         Exit Sub
      Catch ex As Exception
         InsertMessage(Err.Description, True)
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

#End Region

#Region "Contextual Menu"

#End Region

End Class
End Namespace
