' Exposes procedures defined outside this class through instance methods, so a caller holding a
' clsValiTestActions object can reach them. Each method forwards its arguments unchanged and
' returns the callee's result. ByRef parameters stay ByRef all the way through, so outputs written
' by the callee reach the caller's variables.
Option Compare Text

Imports EltaTix
Public Class clsValiTestActions


    ''' <summary>
    ''' strReturnString is passed ByRef, so the SQL text built by GetSQL_InConditionPhase lands in
    ''' the caller's variable. The Boolean result is passed back as is.
    ''' </summary>
    Public Function ValiTest_GetSQL_InConditionPhase(ByVal objGivenField As clsValidValueList, ByVal strGivenValue As String, ByRef strReturnString As String, ByVal intGivenDBTypeIndex As Integer) As Boolean
        Return GetSQL_InConditionPhase(objGivenField, strGivenValue, strReturnString, intGivenDBTypeIndex)
    End Function

    Public Function ValiTest_GetSQL_InValuePhase_WithoutAdditionField(ByVal objGivenField As clsValidValueList, ByVal strGivenValue As String, ByRef strReturnString As String, ByVal intGivenDBTypeIndex As Integer) As Boolean
        Return GetSQL_InValuePhase_WithoutAdditionField(objGivenField, strGivenValue, strReturnString, intGivenDBTypeIndex)
    End Function

    ''' <summary>
    ''' Unlike the other two SQL wrappers, this one takes no database-type index, because the
    ''' underlying call has none.
    ''' </summary>
    Public Function ValiTest_GetSQL_InValuePhase_WithAdditionField(ByVal objGivenField As clsValidValueList, ByVal strGivenValue As String, ByRef strReturnString As String) As Boolean
        Return GetSQL_InValuePhase_WithAdditionField(objGivenField, strGivenValue, strReturnString)
    End Function


    ''' <summary>
    ''' blnMetaTemplate, aReturnArrayList and ctrlGivenCombox are all ByRef. Anything
    ''' PreScanTemplateFileAsVVLOrTFD assigns to them replaces the caller's own variables.
    ''' </summary>
    Public Function ValiTest_PreScanTemplateAsVVLorTFD(ByVal strGivenTemplatePath As String, ByRef blnMetaTemplate As Boolean, ByRef aReturnArrayList As ArrayList, ByRef ctrlGivenCombox As System.Windows.Forms.ComboBox) As Boolean
        Return PreScanTemplateFileAsVVLOrTFD(strGivenTemplatePath, blnMetaTemplate, aReturnArrayList, ctrlGivenCombox)
    End Function

    ''' <summary>
    ''' Passes the template path to SystemInitializeFromOutside. Any exception it raises is not
    ''' caught here.
    ''' </summary>
    Public Sub OutSideCallToInitializeAll(ByVal strGivenTemplatePath As String)
        Call SystemInitializeFromOutside(strGivenTemplatePath)
    End Sub


End Class
