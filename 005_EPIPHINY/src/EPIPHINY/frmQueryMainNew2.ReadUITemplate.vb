' Reads a query UI template XML file into a DataSet, turns each row of its FieldsValidValueList
' table into a clsValidValueList object, and replaces the contents of aUICollection with them only
' once every row has converted, showing a message box and returning False on any failure.
Option Strict Off
Option Explicit On
Imports EltaTix
Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Xml
Imports System.Windows.Forms.Form
Imports System.DBNull
Imports System.Array

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
	Inherits System.Windows.Forms.Form

    Public Function ReadUITemplate_Query(ByVal strGivenTemplatePath As String) As Boolean
        Try
            ' Or does not short-circuit, but Len of Nothing returns 0, so a null path is rejected
            ' here without throwing.
            If strGivenTemplatePath Is Nothing Or Len(strGivenTemplatePath) = 0 Then
                MessageBox.Show("Invalid Query UI Template path: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If Not File.Exists(strGivenTemplatePath) Then
                MessageBox.Show("Invalid Query UI Template path: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim aDS As New DataSet
            Dim aDT As New DataTable

            Dim aXMLTextReader As New XmlTextReader(strGivenTemplatePath)
            ' With no resolver, the reader does not fetch external entities or DTDs that the file
            ' refers to.
            aXMLTextReader.XmlResolver = Nothing
            Try
                aDS.Clear()
                aDS.ReadXml(aXMLTextReader)
                ' Tables returns Nothing when the file has no FieldsValidValueList element, and
                ' the check below reports that as a format error.
                aDT = aDS.Tables("FieldsValidValueList")
            Finally
                ' Closing in Finally releases the file even when ReadXml throws on malformed XML,
                ' which then reaches the outer Catch.
                aXMLTextReader.Close()
            End Try

            Dim aDR As DataRow
            Dim ii As Integer

            If aDT Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If aDT.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Rows are collected in a separate list so a failure partway through leaves
            ' aUICollection unchanged.
            Dim aNewItems As New System.Collections.Generic.List(Of clsValidValueList)
            For ii = 0 To aDT.Rows.Count - 1
                Dim aValidValueListItem As New clsValidValueList
                aDR = aDT.Rows(ii)

                ' Item throws if a column is missing from the table, and the outer Catch reports
                ' it.
                aValidValueListItem.FieldTableName = aDR.Item("FieldTableName").ToString
                aValidValueListItem.FieldName = aDR.Item("FieldName").ToString
                aValidValueListItem.FieldDataFormat = aDR.Item("FieldDataFormat").ToString
                aValidValueListItem.FieldValidValue = aDR.Item("FieldValidValue").ToString
                ' Unlike ToString, CStr and CBool throw on a null value; the Catch then returns
                ' False with the previous entries intact.
                aValidValueListItem.FieldDescription = CStr(aDR.Item("FieldDescription"))
                aValidValueListItem.FieldFlag = CBool(aDR.Item("FieldFlag"))

                aNewItems.Add(aValidValueListItem)
            Next ii

            ' The existing entries are dropped only here, after every row has converted.
            aUICollection.Clear()
            aUICollection.AddRange(aNewItems)

            aDT.Dispose()
            aDS.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    
End Class
End Namespace
