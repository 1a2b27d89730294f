' Collects delimited-text export options in a dialog and hands them back through public properties
' once it closes. Load clears the continue flag. Every close path runs ExamOptions from the
' Closing handler, which copies the checkbox, radio and combo choices into the properties. Only
' the Next button sets the continue flag, so the caller should read SelectedContinue before using
' the other values.
Imports System.ComponentModel
Namespace EPIPHINY
Public Class frmQueryTextExportor

    ''' <summary>
    ''' True only when the dialog was closed through Next; Load resets it to False.
    ''' </summary>
    Private m_blnContinue As Boolean
    Private m_blnTextNull As Boolean
    Private m_HaveHeader As Boolean
    Private m_strDelimiter As String
    Private m_strTextQualifier As String

    Public Property SelectedContinue() As Boolean
        Get
            Return m_blnContinue
        End Get
        Set(ByVal Value As Boolean)
            m_blnContinue = Value
        End Set
    End Property

    Public Property SelectedUsingTextNull() As Boolean
        Get
            Return m_blnTextNull
        End Get
        Set(ByVal Value As Boolean)
            m_blnTextNull = Value
        End Set
    End Property

    Public Property SelectedUsingHeader() As Boolean
        Get
            Return m_HaveHeader
        End Get
        Set(ByVal Value As Boolean)
            m_HaveHeader = Value
        End Set
    End Property

    Public Property SelectedDelimiter() As String
        Get
            Return m_strDelimiter
        End Get
        Set(ByVal Value As String)
            m_strDelimiter = Value
        End Set
    End Property

    Public Property SelectedTextQualifier() As String
        Get
            Return m_strTextQualifier
        End Get
        Set(ByVal Value As String)
            m_strTextQualifier = Value
        End Set
    End Property

    Private Sub frmQueryTextExportor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SelectedContinue = False

    End Sub

    Private Sub frmQueryTextExportor_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on Cancel and window-close too, so the options are filled even when
        ' SelectedContinue is False.
        ExamOptions()
    End Sub

    Private Sub ExamOptions()

        SelectedUsingHeader = chkHaveHeader.Checked
        SelectedUsingTextNull = chkUsingTextNull.Checked

        ' The radio checks run in sequence, and if none is checked SelectedDelimiter keeps its
        ' previous value.
        If optTab.Checked Then
            SelectedDelimiter = vbTab
        End If
        If optComma.Checked Then
            SelectedDelimiter = ","
        End If
        If optSemicolon.Checked Then
            SelectedDelimiter = ";"
        End If
        If optOther.Checked Then
            ' If Other is chosen with an empty text box, a single space is used as the delimiter.
            If Len(txtDelimiterInput.Text) = 0 Then
                SelectedDelimiter = " "
            Else
                SelectedDelimiter = txtDelimiterInput.Text
            End If
        End If

        ' A combo with no selection (-1) or index 2 both give an empty qualifier; any other item
        ' supplies its own text.
        If cboTextQualifier.SelectedIndex = -1 Or cboTextQualifier.SelectedIndex = 2 Then
            SelectedTextQualifier = ""
        Else
            SelectedTextQualifier = cboTextQualifier.SelectedItem.ToString
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Set before Close so the flag is already True while Closing runs and when the caller
        ' reads it.
        SelectedContinue = True
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
End Namespace
