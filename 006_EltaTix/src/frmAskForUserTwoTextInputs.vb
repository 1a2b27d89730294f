' Collects two required text values, each shown under a caller-supplied label and with an optional
' autocomplete list. The caller sets the preset label texts, the initial values and the lists
' before showing the form. Load copies these into the controls and marks the dialog as canceled.
' Within this form only btnOK_Click clears that flag, so FormClosing validates both boxes and
' copies them back to UserInputText1/2 only when the form is closed through OK.
Option Explicit On
Option Strict On

Imports System.Environment
Imports System.Data.SqlClient

' 20090310:  It's one of my best work. It SHOULD BE ALLOW user input an entry
'            which is on the list (to avoid re-input) plus the real entry by user input.

Public Class frmAskForUserTwoTextInputs

  ''' <summary>
  ''' Source items for the first box's autocomplete. Each item is turned into text with ToString
  ''' when the form loads, so changing the list after Load does not change the suggestions.
  ''' </summary>
  Private m_aobjArrayList As ArrayList = New ArrayList
  Private m_aobjArrayList2 As ArrayList = New ArrayList

  ''' <summary>
  ''' True unless the user confirmed with OK. The caller reads it after the form closes to know
  ''' whether UserInputText1/2 hold accepted values.
  ''' </summary>
  Private m_blnUserCanceled As Boolean
  Private m_strUserInputText1, m_strUserInputText2, m_strUserPresetText1, m_strUserPresetText2 As String
  ''' <summary>
  ''' Built in Load from the two lists, and attached to a box only when its matching list has at
  ''' least one item.
  ''' </summary>
  Private strColl1 As AutoCompleteStringCollection = New AutoCompleteStringCollection()
  Private strColl2 As AutoCompleteStringCollection = New AutoCompleteStringCollection()

  Public Property UserPredefinedArrayList1() As ArrayList
    Get
      Return m_aobjArrayList
    End Get
    Set(ByVal value As ArrayList)
      m_aobjArrayList = value
    End Set
  End Property

  Public Property UserPredefinedArrayList2() As ArrayList
    Get
      Return m_aobjArrayList2
    End Get
    Set(ByVal value As ArrayList)
      m_aobjArrayList2 = value
    End Set
  End Property

  Public Property UserCanceled() As Boolean
    Get
      Return m_blnUserCanceled
    End Get
    Set(ByVal value As Boolean)
      m_blnUserCanceled = value
    End Set
  End Property

  Public Property UserInputText1() As String
    Get
      Return m_strUserInputText1
    End Get
    Set(ByVal value As String)
      m_strUserInputText1 = value
    End Set
  End Property

  Public Property UserInputText2() As String
    Get
      Return m_strUserInputText2
    End Get
    Set(ByVal value As String)
      m_strUserInputText2 = value
    End Set
  End Property

  Public Property UserPresetText1() As String
    Get
      Return m_strUserPresetText1
    End Get
    Set(ByVal value As String)
      m_strUserPresetText1 = value
    End Set
  End Property

  Public Property UserPresetText2() As String
    Get
      Return m_strUserPresetText2
    End Get
    Set(ByVal value As String)
      m_strUserPresetText2 = value
    End Set
  End Property

  Private Sub frmAskForUserOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    Try

      ' Two empty boxes count as a cancel even after OK, so the form closes without validation and
      ' without overwriting UserInputText1/2.
      If Len(txtUserInput1.Text) = 0 AndAlso Len(txtUserInput2.Text) = 0 Then UserCanceled = True

      ' Load sets the flag to True, so closing by Cancel or by the window frame skips validation.
      ' After OK fails validation the flag stays False, so a later close by the frame is validated
      ' too.
      If UserCanceled Then Exit Sub

      ' With text1 "abc" and text2 empty after OK, this check passes and the next one shows the
      ' box-2 warning and keeps the form open.
      If Len(txtUserInput1.Text) = 0 Then
        MessageBox.Show("Plase enter a valid value at text box 1.", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        e.Cancel = True
        Exit Sub
      End If

      If Len(txtUserInput2.Text) = 0 Then
        MessageBox.Show("Plase enter a valid value at text box 2.", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        e.Cancel = True
        Exit Sub
      End If

      ' The results are written back only after both boxes pass, so on cancel these properties
      ' keep whatever the caller preset.
      UserInputText1 = txtUserInput1.Text
      UserInputText2 = txtUserInput2.Text

    Catch exp As Exception
      MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub frmAskForUserOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ' The caller's UserInputText values act as the initial text in the boxes.
      txtUserInput1.Text = UserInputText1
      txtUserInput2.Text = UserInputText2
      lblMsg1.Text = UserPresetText1
      lblMsg2.Text = UserPresetText2

      ' A list that is Nothing or empty leaves the box with no custom autocomplete source.
      If Not UserPredefinedArrayList1 Is Nothing AndAlso UserPredefinedArrayList1.Count > 0 Then

        For indx As Integer = 0 To UserPredefinedArrayList1.Count - 1
          strColl1.Add(UserPredefinedArrayList1.Item(indx).ToString())
        Next indx

        txtUserInput1.AutoCompleteCustomSource = strColl1
      End If

      If Not UserPredefinedArrayList2 Is Nothing AndAlso UserPredefinedArrayList2.Count > 0 Then

        For indx As Integer = 0 To UserPredefinedArrayList2.Count - 1
          strColl2.Add(UserPredefinedArrayList2.Item(indx).ToString())
        Next indx

        txtUserInput2.AutoCompleteCustomSource = strColl2
      End If

      ' Defaults to canceled, so any close that does not come through OK is treated as a cancel.
      UserCanceled = True
    Catch exp As Exception
      MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Clearing the flag before Close makes FormClosing run its validation. If that fails, e.Cancel
    ' keeps the form open.
    UserCanceled = False
    Me.Close()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    UserCanceled = True
    Me.Close()
  End Sub

End Class
