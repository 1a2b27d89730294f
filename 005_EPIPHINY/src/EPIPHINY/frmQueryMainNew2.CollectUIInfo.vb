' Takes a snapshot of the query window's controls and stores it in the shared aUICollection, as
' one clsValidValueList record for each control. CollectUIInfo_Query first empties the collection.
' It then visits option buttons, check boxes, text boxes, labels, combo boxes and date pickers in
' a fixed order, turns each control's state into a string, and adds the record. Two extra records,
' each with its own data format, may be added at the end for a selected parameter group and
' location group. Invalid location or parameter choices are reported through InsertMessage while
' collection goes on. An exception stops the method, shows an error box and returns False.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports EltaTix
Imports System

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True once every record is added, even when InsertMessage has reported an invalid
    ''' location or parameter setup, so callers learn of those problems only through the messages.
    ''' Returns False only when an exception is thrown. In that case aUICollection holds just the
    ''' records added before the failure, because the clear at the top has already run. A successful
    ''' call always adds 63 fixed records, plus up to two group records whose conditions are checked
    ''' at the end.
    ''' </summary>
    Public Function CollectUIInfo_Query() As Boolean
        Try
            ' Clearing first makes each call a fresh snapshot. Without it, a second call would
            ' leave two records for every control in the shared collection, and anything reading
            ' the collection would see stale and current values side by side.
            aUICollection.Clear()

            'optLimitsActual
            Dim clsValidValueList1 As New clsValidValueList
            ' Every fixed record uses the table name QueryWindow and the data format
            ' SimpleWindowsControl. FieldName repeats the control's own name, and that name is
            ' what tells records apart, since FieldValidValue alone is only a bare string such as
            ' True, -1 or a typed number.
            clsValidValueList1.FieldTableName = "QueryWindow"
            clsValidValueList1.FieldName = "optLimitsActual"
            ' Checked.ToString() yields the text True or False, so an option button's state is
            ' stored as one of those two words. Each button of a pair gets its own record rather
            ' than one record for the pair, so both states are kept.
            clsValidValueList1.FieldValidValue = optLimitsActual.Checked.ToString()
            clsValidValueList1.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList1.FieldDescription = ""
            ' FieldFlag is set to True on every record this method creates, fixed or conditional.
            ' No path here ever stores False in it.
            clsValidValueList1.FieldFlag = True
            aUICollection.Add(clsValidValueList1)


            ' Optionbutton optLimitsPotential
            Dim clsValidValueList2 As New clsValidValueList
            clsValidValueList2.FieldTableName = "QueryWindow"
            clsValidValueList2.FieldName = "optLimitsPotential"
            ' Recorded on its own next to optLimitsActual. The two records are independent
            ' strings, and nothing here checks that exactly one of them reads True.
            clsValidValueList2.FieldValidValue = optLimitsPotential.Checked.ToString()
            clsValidValueList2.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList2.FieldDescription = ""
            clsValidValueList2.FieldFlag = True
            aUICollection.Add(clsValidValueList2)

            ' CheckBox chkLimitsWeight
            Dim clsValidValueList3 As New clsValidValueList
            clsValidValueList3.FieldTableName = "QueryWindow"
            clsValidValueList3.FieldName = "chkLimitsWeight"
            ' For this check box, the checked state goes in FieldValidValue and the text of
            ' txtLimitsWeight goes in FieldDescription, so one record carries both the switch and
            ' its text. txtLimitsWeight has no record of its own, so its text is kept only here,
            ' whether or not the box is checked.
            clsValidValueList3.FieldValidValue = chkLimitsWeight.Checked.ToString()
            clsValidValueList3.FieldDescription = txtLimitsWeight.Text
            clsValidValueList3.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList3.FieldFlag = True
            aUICollection.Add(clsValidValueList3)

            ' Textbox  txtSetNumMax
            Dim clsValidValueList4 As New clsValidValueList
            clsValidValueList4.FieldTableName = "QueryWindow"
            clsValidValueList4.FieldName = "txtSetNumMax"
            ' VB's Or does not short-circuit, so both tests run. Len returns 0 for a Nothing
            ' string, so a Nothing Text and an empty Text both end as the empty string instead of
            ' throwing. Any other text is stored exactly as typed, with no trimming or numeric
            ' check, so " 12 " or "abc" passes through unchanged.
            If txtSetNumMax.Text Is Nothing Or Len(txtSetNumMax.Text) = 0 Then
                clsValidValueList4.FieldValidValue = ""
            Else
                ' The typed text itself becomes the value. FieldDescription stays empty for text
                ' boxes, because the value already holds everything the control shows.
                clsValidValueList4.FieldValidValue = txtSetNumMax.Text
            End If

            clsValidValueList4.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList4.FieldDescription = ""
            clsValidValueList4.FieldFlag = True
            aUICollection.Add(clsValidValueList4)

            ' Textbox  txtSetNumMin
            Dim clsValidValueList5 As New clsValidValueList
            clsValidValueList5.FieldTableName = "QueryWindow"
            clsValidValueList5.FieldName = "txtSetNumMin"
            ' Stored independently of txtSetNumMax. Nothing here compares the pair, so a min of 50
            ' and a max of 10 are both saved exactly as typed.
            If txtSetNumMin.Text Is Nothing Or Len(txtSetNumMin.Text) = 0 Then
                clsValidValueList5.FieldValidValue = ""
            Else
                clsValidValueList5.FieldValidValue = txtSetNumMin.Text
            End If

            clsValidValueList5.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList5.FieldDescription = ""
            clsValidValueList5.FieldFlag = True
            aUICollection.Add(clsValidValueList5)


            ' Textbox  txtSetGrapMax
            Dim clsValidValueList6 As New clsValidValueList
            clsValidValueList6.FieldTableName = "QueryWindow"
            clsValidValueList6.FieldName = "txtSetGrapMax"
            ' Same empty-or-verbatim rule as the set-number boxes. Each of the four limit text
            ' boxes gets its own record, in the order max, min, max, min.
            If txtSetGrapMax.Text Is Nothing Or Len(txtSetGrapMax.Text) = 0 Then
                clsValidValueList6.FieldValidValue = ""
            Else
                clsValidValueList6.FieldValidValue = txtSetGrapMax.Text
            End If

            clsValidValueList6.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList6.FieldDescription = ""
            clsValidValueList6.FieldFlag = True
            aUICollection.Add(clsValidValueList6)


            ' Textbox  txtSetGrapMin
            Dim clsValidValueList7 As New clsValidValueList
            clsValidValueList7.FieldTableName = "QueryWindow"
            clsValidValueList7.FieldName = "txtSetGrapMin"
            ' The min box is read after the max box. That order is visible to anything that walks
            ' the collection by position rather than by FieldName.
            If txtSetGrapMin.Text Is Nothing Or Len(txtSetGrapMin.Text) = 0 Then
                clsValidValueList7.FieldValidValue = ""
            Else
                clsValidValueList7.FieldValidValue = txtSetGrapMin.Text
            End If

            clsValidValueList7.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList7.FieldDescription = ""
            clsValidValueList7.FieldFlag = True
            aUICollection.Add(clsValidValueList7)




            'optDepthWhole
            Dim clsValidValueList8 As New clsValidValueList
            clsValidValueList8.FieldTableName = "QueryWindow"
            clsValidValueList8.FieldName = "optDepthWhole"
            ' The depth choice is kept as two True/False records, one per option button, just like
            ' the limits choice above.
            clsValidValueList8.FieldValidValue = optDepthWhole.Checked.ToString()
            clsValidValueList8.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList8.FieldDescription = ""
            clsValidValueList8.FieldFlag = True
            aUICollection.Add(clsValidValueList8)

            ' Optionbutton optDepthPartial
            Dim clsValidValueList9 As New clsValidValueList
            clsValidValueList9.FieldTableName = "QueryWindow"
            clsValidValueList9.FieldName = "optDepthPartial"
            ' Recorded even when the depth text boxes below are empty, so a partial-depth choice
            ' with no bounds is still part of the snapshot.
            clsValidValueList9.FieldValidValue = optDepthPartial.Checked.ToString()
            clsValidValueList9.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList9.FieldDescription = ""
            clsValidValueList9.FieldFlag = True
            aUICollection.Add(clsValidValueList9)


            ' Textbox  txtDepthTop
            Dim clsValidValueList10 As New clsValidValueList
            clsValidValueList10.FieldTableName = "QueryWindow"
            clsValidValueList10.FieldName = "txtDepthTop"
            ' The top and bottom boxes follow the same empty-or-verbatim rule. Nothing here checks
            ' that top and bottom form a valid range, or that they are filled when optDepthPartial
            ' is True.
            If txtDepthTop.Text Is Nothing Or Len(txtDepthTop.Text) = 0 Then
                clsValidValueList10.FieldValidValue = ""
            Else
                clsValidValueList10.FieldValidValue = txtDepthTop.Text
            End If

            clsValidValueList10.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList10.FieldDescription = ""
            clsValidValueList10.FieldFlag = True
            aUICollection.Add(clsValidValueList10)


            ' Textbox  txtDepthBottom
            Dim clsValidValueList11 As New clsValidValueList
            clsValidValueList11.FieldTableName = "QueryWindow"
            clsValidValueList11.FieldName = "txtDepthBottom"
            If txtDepthBottom.Text Is Nothing Or Len(txtDepthBottom.Text) = 0 Then
                clsValidValueList11.FieldValidValue = ""
            Else
                ' An empty bottom box is stored as the empty string, not as a missing record, so
                ' the collection always has the same set of FieldNames.
                clsValidValueList11.FieldValidValue = txtDepthBottom.Text
            End If

            clsValidValueList11.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList11.FieldDescription = ""
            clsValidValueList11.FieldFlag = True
            aUICollection.Add(clsValidValueList11)

            ' Label lblO1
            Dim clsValidValueList12 As New clsValidValueList
            clsValidValueList12.FieldTableName = "QueryWindow"
            clsValidValueList12.FieldName = "lblO1"
            ' Label text is captured with the same test used for text boxes, so whatever the five
            ' lblO labels show at the moment of the call becomes part of the snapshot. A blank
            ' label yields the empty string.
            If lblO1.Text Is Nothing Or Len(lblO1.Text) = 0 Then
                clsValidValueList12.FieldValidValue = ""
            Else
                clsValidValueList12.FieldValidValue = lblO1.Text
            End If

            clsValidValueList12.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList12.FieldDescription = ""
            clsValidValueList12.FieldFlag = True
            aUICollection.Add(clsValidValueList12)

            ' Label lblO2
            Dim clsValidValueList13 As New clsValidValueList
            clsValidValueList13.FieldTableName = "QueryWindow"
            clsValidValueList13.FieldName = "lblO2"
            If lblO2.Text Is Nothing Or Len(lblO2.Text) = 0 Then
                clsValidValueList13.FieldValidValue = ""
            Else
                ' Each label is read on its own. An empty label in the middle of the series still
                ' gets a record, so the lblO records always number five.
                clsValidValueList13.FieldValidValue = lblO2.Text
            End If

            clsValidValueList13.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList13.FieldDescription = ""
            clsValidValueList13.FieldFlag = True
            aUICollection.Add(clsValidValueList13)

            ' Label lblO3
            Dim clsValidValueList14 As New clsValidValueList
            clsValidValueList14.FieldTableName = "QueryWindow"
            clsValidValueList14.FieldName = "lblO3"
            If lblO3.Text Is Nothing Or Len(lblO3.Text) = 0 Then
                clsValidValueList14.FieldValidValue = ""
            Else
                clsValidValueList14.FieldValidValue = lblO3.Text
            End If

            clsValidValueList14.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList14.FieldDescription = ""
            clsValidValueList14.FieldFlag = True
            aUICollection.Add(clsValidValueList14)

            ' Label lblO4
            Dim clsValidValueList15 As New clsValidValueList
            clsValidValueList15.FieldTableName = "QueryWindow"
            clsValidValueList15.FieldName = "lblO4"
            If lblO4.Text Is Nothing Or Len(lblO4.Text) = 0 Then
                clsValidValueList15.FieldValidValue = ""
            Else
                clsValidValueList15.FieldValidValue = lblO4.Text
            End If

            clsValidValueList15.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList15.FieldDescription = ""
            clsValidValueList15.FieldFlag = True
            aUICollection.Add(clsValidValueList15)

            ' Label lblO5
            Dim clsValidValueList16 As New clsValidValueList
            clsValidValueList16.FieldTableName = "QueryWindow"
            clsValidValueList16.FieldName = "lblO5"
            If lblO5.Text Is Nothing Or Len(lblO5.Text) = 0 Then
                clsValidValueList16.FieldValidValue = ""
            Else
                clsValidValueList16.FieldValidValue = lblO5.Text
            End If

            clsValidValueList16.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList16.FieldDescription = ""
            clsValidValueList16.FieldFlag = True
            aUICollection.Add(clsValidValueList16)

            ' Label lblAD1
            Dim clsValidValueList17 As New clsValidValueList
            clsValidValueList17.FieldTableName = "QueryWindow"
            clsValidValueList17.FieldName = "lblAD1"
            ' The lblAD labels follow the same rule as the lblO series, giving five more records
            ' whose values are the labels' current display text.
            If lblAD1.Text Is Nothing Or Len(lblAD1.Text) = 0 Then
                clsValidValueList17.FieldValidValue = ""
            Else
                clsValidValueList17.FieldValidValue = lblAD1.Text
            End If

            clsValidValueList17.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList17.FieldDescription = ""
            clsValidValueList17.FieldFlag = True
            aUICollection.Add(clsValidValueList17)

            ' Label lblAD2
            Dim clsValidValueList18 As New clsValidValueList
            clsValidValueList18.FieldTableName = "QueryWindow"
            clsValidValueList18.FieldName = "lblAD2"
            If lblAD2.Text Is Nothing Or Len(lblAD2.Text) = 0 Then
                clsValidValueList18.FieldValidValue = ""
            Else
                clsValidValueList18.FieldValidValue = lblAD2.Text
            End If

            clsValidValueList18.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList18.FieldDescription = ""
            clsValidValueList18.FieldFlag = True
            aUICollection.Add(clsValidValueList18)

            ' Label lblAD3
            Dim clsValidValueList19 As New clsValidValueList
            clsValidValueList19.FieldTableName = "QueryWindow"
            clsValidValueList19.FieldName = "lblAD3"
            If lblAD3.Text Is Nothing Or Len(lblAD3.Text) = 0 Then
                clsValidValueList19.FieldValidValue = ""
            Else
                ' As with the other labels, the value is the visible text and FieldDescription
                ' stays empty.
                clsValidValueList19.FieldValidValue = lblAD3.Text
            End If

            clsValidValueList19.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList19.FieldDescription = ""
            clsValidValueList19.FieldFlag = True
            aUICollection.Add(clsValidValueList19)

            ' Label lblAD4
            Dim clsValidValueList20 As New clsValidValueList
            clsValidValueList20.FieldTableName = "QueryWindow"
            clsValidValueList20.FieldName = "lblAD4"
            If lblAD4.Text Is Nothing Or Len(lblAD4.Text) = 0 Then
                clsValidValueList20.FieldValidValue = ""
            Else
                clsValidValueList20.FieldValidValue = lblAD4.Text
            End If

            clsValidValueList20.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList20.FieldDescription = ""
            clsValidValueList20.FieldFlag = True
            aUICollection.Add(clsValidValueList20)

            ' Label lblAD5
            Dim clsValidValueList21 As New clsValidValueList
            clsValidValueList21.FieldTableName = "QueryWindow"
            clsValidValueList21.FieldName = "lblAD5"
            If lblAD5.Text Is Nothing Or Len(lblAD5.Text) = 0 Then
                clsValidValueList21.FieldValidValue = ""
            Else
                clsValidValueList21.FieldValidValue = lblAD5.Text
            End If

            clsValidValueList21.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList21.FieldDescription = ""
            clsValidValueList21.FieldFlag = True
            aUICollection.Add(clsValidValueList21)

            ' CheckBox chkFilterModifier
            Dim clsValidValueList22 As New clsValidValueList
            clsValidValueList22.FieldTableName = "QueryWindow"
            clsValidValueList22.FieldName = "chkFilterModifier"
            ' Modifier, Qualifier, Source, CustomFlag, Field1 and Field2 each have a Filter, a
            ' Flag and a Null check box. Each box is stored as its own True/False record, which
            ' makes 18 records in the order Filter, Flag, Null for each group.
            clsValidValueList22.FieldValidValue = chkFilterModifier.Checked.ToString()
            clsValidValueList22.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList22.FieldDescription = ""
            clsValidValueList22.FieldFlag = True
            aUICollection.Add(clsValidValueList22)


            ' CheckBox chkFlagModifier
            Dim clsValidValueList23 As New clsValidValueList
            clsValidValueList23.FieldTableName = "QueryWindow"
            clsValidValueList23.FieldName = "chkFlagModifier"
            clsValidValueList23.FieldValidValue = chkFlagModifier.Checked.ToString()
            clsValidValueList23.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList23.FieldDescription = ""
            clsValidValueList23.FieldFlag = True
            aUICollection.Add(clsValidValueList23)


            ' CheckBox chkNullModifier
            Dim clsValidValueList24 As New clsValidValueList
            clsValidValueList24.FieldTableName = "QueryWindow"
            clsValidValueList24.FieldName = "chkNullModifier"
            ' The Null box is recorded even when the matching Filter box is unchecked. The three
            ' boxes of a group are saved independently, with no check that they agree.
            clsValidValueList24.FieldValidValue = chkNullModifier.Checked.ToString()
            clsValidValueList24.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList24.FieldDescription = ""
            clsValidValueList24.FieldFlag = True
            aUICollection.Add(clsValidValueList24)


            ' CheckBox chkFilterQualifier
            Dim clsValidValueList25 As New clsValidValueList
            clsValidValueList25.FieldTableName = "QueryWindow"
            clsValidValueList25.FieldName = "chkFilterQualifier"
            clsValidValueList25.FieldValidValue = chkFilterQualifier.Checked.ToString()
            clsValidValueList25.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList25.FieldDescription = ""
            clsValidValueList25.FieldFlag = True
            aUICollection.Add(clsValidValueList25)


            ' CheckBox chkFlagQualifier
            Dim clsValidValueList26 As New clsValidValueList
            clsValidValueList26.FieldTableName = "QueryWindow"
            clsValidValueList26.FieldName = "chkFlagQualifier"
            clsValidValueList26.FieldValidValue = chkFlagQualifier.Checked.ToString()
            clsValidValueList26.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList26.FieldDescription = ""
            clsValidValueList26.FieldFlag = True
            aUICollection.Add(clsValidValueList26)


            ' CheckBox chkNullQualifier
            Dim clsValidValueList27 As New clsValidValueList
            clsValidValueList27.FieldTableName = "QueryWindow"
            clsValidValueList27.FieldName = "chkNullQualifier"
            clsValidValueList27.FieldValidValue = chkNullQualifier.Checked.ToString()
            clsValidValueList27.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList27.FieldDescription = ""
            clsValidValueList27.FieldFlag = True
            aUICollection.Add(clsValidValueList27)


            ' CheckBox chkFilterSource
            Dim clsValidValueList28 As New clsValidValueList
            clsValidValueList28.FieldTableName = "QueryWindow"
            clsValidValueList28.FieldName = "chkFilterSource"
            ' Source follows the same three-box pattern as Modifier and Qualifier, in the same
            ' Filter, Flag, Null order.
            clsValidValueList28.FieldValidValue = chkFilterSource.Checked.ToString()
            clsValidValueList28.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList28.FieldDescription = ""
            clsValidValueList28.FieldFlag = True
            aUICollection.Add(clsValidValueList28)


            ' CheckBox chkFlagSource
            Dim clsValidValueList29 As New clsValidValueList
            clsValidValueList29.FieldTableName = "QueryWindow"
            clsValidValueList29.FieldName = "chkFlagSource"
            clsValidValueList29.FieldValidValue = chkFlagSource.Checked.ToString()
            clsValidValueList29.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList29.FieldDescription = ""
            clsValidValueList29.FieldFlag = True
            aUICollection.Add(clsValidValueList29)


            ' CheckBox chkNullSource
            Dim clsValidValueList30 As New clsValidValueList
            clsValidValueList30.FieldTableName = "QueryWindow"
            clsValidValueList30.FieldName = "chkNullSource"
            clsValidValueList30.FieldValidValue = chkNullSource.Checked.ToString()
            clsValidValueList30.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList30.FieldDescription = ""
            clsValidValueList30.FieldFlag = True
            aUICollection.Add(clsValidValueList30)


            ' CheckBox chkFilterCustomFlag
            Dim clsValidValueList31 As New clsValidValueList
            clsValidValueList31.FieldTableName = "QueryWindow"
            clsValidValueList31.FieldName = "chkFilterCustomFlag"
            clsValidValueList31.FieldValidValue = chkFilterCustomFlag.Checked.ToString()
            clsValidValueList31.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList31.FieldDescription = ""
            clsValidValueList31.FieldFlag = True
            aUICollection.Add(clsValidValueList31)



            ' CheckBox chkFlagCustomFlag
            Dim clsValidValueList32 As New clsValidValueList
            clsValidValueList32.FieldTableName = "QueryWindow"
            clsValidValueList32.FieldName = "chkFlagCustomFlag"
            clsValidValueList32.FieldValidValue = chkFlagCustomFlag.Checked.ToString()
            clsValidValueList32.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList32.FieldDescription = ""
            clsValidValueList32.FieldFlag = True
            aUICollection.Add(clsValidValueList32)


            ' CheckBox chkNullCustomFlag
            Dim clsValidValueList33 As New clsValidValueList
            clsValidValueList33.FieldTableName = "QueryWindow"
            clsValidValueList33.FieldName = "chkNullCustomFlag"
            clsValidValueList33.FieldValidValue = chkNullCustomFlag.Checked.ToString()
            clsValidValueList33.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList33.FieldDescription = ""
            clsValidValueList33.FieldFlag = True
            aUICollection.Add(clsValidValueList33)

            ' CheckBox chkFilterField1
            Dim clsValidValueList34 As New clsValidValueList
            clsValidValueList34.FieldTableName = "QueryWindow"
            clsValidValueList34.FieldName = "chkFilterField1"
            ' Field1 and Field2 repeat the pattern. Their matching field and value combo boxes are
            ' recorded further down, not next to these check boxes.
            clsValidValueList34.FieldValidValue = chkFilterField1.Checked.ToString()
            clsValidValueList34.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList34.FieldDescription = ""
            clsValidValueList34.FieldFlag = True
            aUICollection.Add(clsValidValueList34)


            ' CheckBox chkFlagField1
            Dim clsValidValueList35 As New clsValidValueList
            clsValidValueList35.FieldTableName = "QueryWindow"
            clsValidValueList35.FieldName = "chkFlagField1"
            clsValidValueList35.FieldValidValue = chkFlagField1.Checked.ToString()
            clsValidValueList35.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList35.FieldDescription = ""
            clsValidValueList35.FieldFlag = True
            aUICollection.Add(clsValidValueList35)


            ' CheckBox chkNullField1
            Dim clsValidValueList36 As New clsValidValueList
            clsValidValueList36.FieldTableName = "QueryWindow"
            clsValidValueList36.FieldName = "chkNullField1"
            clsValidValueList36.FieldValidValue = chkNullField1.Checked.ToString()
            clsValidValueList36.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList36.FieldDescription = ""
            clsValidValueList36.FieldFlag = True
            aUICollection.Add(clsValidValueList36)

            ' CheckBox chkFilterField2
            Dim clsValidValueList37 As New clsValidValueList
            clsValidValueList37.FieldTableName = "QueryWindow"
            clsValidValueList37.FieldName = "chkFilterField2"
            clsValidValueList37.FieldValidValue = chkFilterField2.Checked.ToString()
            clsValidValueList37.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList37.FieldDescription = ""
            clsValidValueList37.FieldFlag = True
            aUICollection.Add(clsValidValueList37)


            ' CheckBox chkFlagField2
            Dim clsValidValueList38 As New clsValidValueList
            clsValidValueList38.FieldTableName = "QueryWindow"
            clsValidValueList38.FieldName = "chkFlagField2"
            clsValidValueList38.FieldValidValue = chkFlagField2.Checked.ToString()
            clsValidValueList38.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList38.FieldDescription = ""
            clsValidValueList38.FieldFlag = True
            aUICollection.Add(clsValidValueList38)


            ' CheckBox chkNullField2
            Dim clsValidValueList39 As New clsValidValueList
            clsValidValueList39.FieldTableName = "QueryWindow"
            clsValidValueList39.FieldName = "chkNullField2"
            clsValidValueList39.FieldValidValue = chkNullField2.Checked.ToString()
            clsValidValueList39.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList39.FieldDescription = ""
            clsValidValueList39.FieldFlag = True
            aUICollection.Add(clsValidValueList39)

            ' ComboBox  cboFFValueModifier
            Dim clsValidValueList40 As New clsValidValueList
            clsValidValueList40.FieldTableName = "QueryWindow"
            clsValidValueList40.FieldName = "cboFFValueModifier"
            ' Combo boxes store SelectedIndex as text, so no selection becomes the string -1 and
            ' the third item becomes 2. The item's display text goes in FieldDescription, so the
            ' index and the text shown at that moment are stored together.
            clsValidValueList40.FieldValidValue = cboFFValueModifier.SelectedIndex.ToString()
            ' The -1 test guards SelectedItem, which is Nothing when no item is selected. Calling
            ' ToString on Nothing would throw and send the method to the Catch block, losing the
            ' rest of the snapshot.
            If cboFFValueModifier.SelectedIndex = -1 Then
                clsValidValueList40.FieldDescription = ""
            Else
                clsValidValueList40.FieldDescription = cboFFValueModifier.SelectedItem.ToString()
            End If
            clsValidValueList40.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList40.FieldFlag = True
            aUICollection.Add(clsValidValueList40)

            ' ComboBox  cboFFValueQualifier
            Dim clsValidValueList41 As New clsValidValueList
            clsValidValueList41.FieldTableName = "QueryWindow"
            clsValidValueList41.FieldName = "cboFFValueQualifier"
            clsValidValueList41.FieldValidValue = cboFFValueQualifier.SelectedIndex.ToString()

            ' Same guard as cboFFValueModifier. With the second item selected, for example, the
            ' value is "1" and the description is that item's ToString text.
            If cboFFValueQualifier.SelectedIndex = -1 Then
                clsValidValueList41.FieldDescription = ""
            Else
                clsValidValueList41.FieldDescription = cboFFValueQualifier.SelectedItem.ToString()
            End If
            clsValidValueList41.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList41.FieldFlag = True
            aUICollection.Add(clsValidValueList41)

            ' ComboBox  cboFFValueSource
            Dim clsValidValueList42 As New clsValidValueList
            clsValidValueList42.FieldTableName = "QueryWindow"
            clsValidValueList42.FieldName = "cboFFValueSource"
            clsValidValueList42.FieldValidValue = cboFFValueSource.SelectedIndex.ToString()
            If cboFFValueSource.SelectedIndex = -1 Then
                clsValidValueList42.FieldDescription = ""
            Else
                clsValidValueList42.FieldDescription = cboFFValueSource.SelectedItem.ToString()
            End If
            clsValidValueList42.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList42.FieldFlag = True
            aUICollection.Add(clsValidValueList42)

            ' ComboBox  cboFFValueCustomFlag
            Dim clsValidValueList43 As New clsValidValueList
            clsValidValueList43.FieldTableName = "QueryWindow"
            clsValidValueList43.FieldName = "cboFFValueCustomFlag"
            ' The value combo boxes for Modifier, Qualifier, Source and CustomFlag are recorded in
            ' that order, matching the check-box groups above.
            clsValidValueList43.FieldValidValue = cboFFValueCustomFlag.SelectedIndex.ToString()
            If cboFFValueCustomFlag.SelectedIndex = -1 Then
                clsValidValueList43.FieldDescription = ""
            Else
                clsValidValueList43.FieldDescription = cboFFValueCustomFlag.SelectedItem.ToString()
            End If
            clsValidValueList43.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList43.FieldFlag = True
            aUICollection.Add(clsValidValueList43)

            ' ComboBox  cboFFFieldName1
            Dim clsValidValueList44 As New clsValidValueList
            clsValidValueList44.FieldTableName = "QueryWindow"
            clsValidValueList44.FieldName = "cboFFFieldName1"
            clsValidValueList44.FieldValidValue = cboFFFieldName1.SelectedIndex.ToString()
            If cboFFFieldName1.SelectedIndex = -1 Then
                clsValidValueList44.FieldDescription = ""
            Else
                ' Unlike the other combo boxes, this one reads the FieldValidValue member of the
                ' selected item through late binding instead of calling ToString. The items must
                ' expose that member; otherwise the call fails at run time and the method returns
                ' False.
                clsValidValueList44.FieldDescription = cboFFFieldName1.Items.Item(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString()
            End If
            clsValidValueList44.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList44.FieldFlag = True
            aUICollection.Add(clsValidValueList44)

            ' ComboBox  cboFFFieldName2
            Dim clsValidValueList45 As New clsValidValueList
            clsValidValueList45.FieldTableName = "QueryWindow"
            clsValidValueList45.FieldName = "cboFFFieldName2"
            clsValidValueList45.FieldValidValue = cboFFFieldName2.SelectedIndex.ToString()
            If cboFFFieldName2.SelectedIndex = -1 Then
                clsValidValueList45.FieldDescription = ""
            Else
                ' Here the description is the selected item's ToString text, not a member value as
                ' for cboFFFieldName1, so the two field-name records can fill FieldDescription
                ' from different sources.
                clsValidValueList45.FieldDescription = cboFFFieldName2.SelectedItem.ToString()
            End If
            clsValidValueList45.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList45.FieldFlag = True
            aUICollection.Add(clsValidValueList45)

            ' ComboBox cboFFFieldValue1
            Dim clsValidValueList46 As New clsValidValueList
            clsValidValueList46.FieldTableName = "QueryWindow"
            clsValidValueList46.FieldName = "cboFFFieldValue1"
            ' The field-value combos record only the selection's index and text. If their item
            ' lists are filled from the field-name choices, an index saved here refers to the list
            ' as it stood when this method ran.
            clsValidValueList46.FieldValidValue = cboFFFieldValue1.SelectedIndex.ToString()
            If cboFFFieldValue1.SelectedIndex = -1 Then
                clsValidValueList46.FieldDescription = ""
            Else
                clsValidValueList46.FieldDescription = cboFFFieldValue1.SelectedItem.ToString()
            End If
            clsValidValueList46.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList46.FieldFlag = True
            aUICollection.Add(clsValidValueList46)

            ' ComboBox  cboFFFieldValue2
            Dim clsValidValueList47 As New clsValidValueList
            clsValidValueList47.FieldTableName = "QueryWindow"
            clsValidValueList47.FieldName = "cboFFFieldValue2"
            clsValidValueList47.FieldValidValue = cboFFFieldValue2.SelectedIndex.ToString()
            If cboFFFieldValue2.SelectedIndex = -1 Then
                clsValidValueList47.FieldDescription = ""
            Else
                clsValidValueList47.FieldDescription = cboFFFieldValue2.SelectedItem.ToString()
            End If
            clsValidValueList47.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList47.FieldFlag = True
            aUICollection.Add(clsValidValueList47)

            ' ComboBox cboSortItem1
            Dim clsValidValueList48 As New clsValidValueList
            clsValidValueList48.FieldTableName = "QueryWindow"
            clsValidValueList48.FieldName = "cboSortItem1"
            ' The sort combos use the same index-plus-text pattern. An unselected sort box is
            ' saved as -1 with an empty description, not left out.
            clsValidValueList48.FieldValidValue = cboSortItem1.SelectedIndex.ToString()
            If cboSortItem1.SelectedIndex = -1 Then
                clsValidValueList48.FieldDescription = ""
            Else
                clsValidValueList48.FieldDescription = cboSortItem1.SelectedItem.ToString()
            End If
            clsValidValueList48.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList48.FieldFlag = True
            aUICollection.Add(clsValidValueList48)

            ' ComboBox cboSortItem2
            Dim clsValidValueList49 As New clsValidValueList
            clsValidValueList49.FieldTableName = "QueryWindow"
            clsValidValueList49.FieldName = "cboSortItem2"
            clsValidValueList49.FieldValidValue = cboSortItem2.SelectedIndex.ToString()
            If cboSortItem2.SelectedIndex = -1 Then
                clsValidValueList49.FieldDescription = ""
            Else
                clsValidValueList49.FieldDescription = cboSortItem2.SelectedItem.ToString()
            End If
            clsValidValueList49.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList49.FieldFlag = True
            aUICollection.Add(clsValidValueList49)

            ' ComboBox  cboLimitsName
            Dim clsValidValueList50 As New clsValidValueList
            clsValidValueList50.FieldTableName = "QueryWindow"
            clsValidValueList50.FieldName = "cboLimitsName"
            ' The limits name and medium combos are read like the others, with no check against
            ' the limits option buttons recorded at the top.
            clsValidValueList50.FieldValidValue = cboLimitsName.SelectedIndex.ToString()
            If cboLimitsName.SelectedIndex = -1 Then
                clsValidValueList50.FieldDescription = ""
            Else
                clsValidValueList50.FieldDescription = cboLimitsName.SelectedItem.ToString()
            End If
            clsValidValueList50.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList50.FieldFlag = True
            aUICollection.Add(clsValidValueList50)

            ' ComboBox  cboLimitsMedium
            Dim clsValidValueList51 As New clsValidValueList
            clsValidValueList51.FieldTableName = "QueryWindow"
            clsValidValueList51.FieldName = "cboLimitsMedium"
            clsValidValueList51.FieldValidValue = cboLimitsMedium.SelectedIndex.ToString()
            If cboLimitsMedium.SelectedIndex = -1 Then
                clsValidValueList51.FieldDescription = ""
            Else
                clsValidValueList51.FieldDescription = cboLimitsMedium.SelectedItem.ToString()
            End If
            clsValidValueList51.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList51.FieldFlag = True
            aUICollection.Add(clsValidValueList51)

            ' ComboBox  cboMedium
            Dim clsValidValueList52 As New clsValidValueList
            clsValidValueList52.FieldTableName = "QueryWindow"
            clsValidValueList52.FieldName = "cboMedium"
            ' cboMedium is a separate control from cboLimitsMedium, and each gets its own record.
            clsValidValueList52.FieldValidValue = cboMedium.SelectedIndex.ToString()
            If cboMedium.SelectedIndex = -1 Then
                clsValidValueList52.FieldDescription = ""
            Else
                clsValidValueList52.FieldDescription = cboMedium.SelectedItem.ToString()
            End If
            clsValidValueList52.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList52.FieldFlag = True
            aUICollection.Add(clsValidValueList52)

            ' ComboBox  cboDateSelect
            Dim clsValidValueList53 As New clsValidValueList
            clsValidValueList53.FieldTableName = "QueryWindow"
            clsValidValueList53.FieldName = "cboDateSelect"
            ' The date-select combo is stored by index and text, before the two date pickers whose
            ' values follow.
            clsValidValueList53.FieldValidValue = cboDateSelect.SelectedIndex.ToString()
            If cboDateSelect.SelectedIndex = -1 Then
                clsValidValueList53.FieldDescription = ""
            Else
                clsValidValueList53.FieldDescription = cboDateSelect.SelectedItem.ToString()
            End If
            clsValidValueList53.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList53.FieldFlag = True
            aUICollection.Add(clsValidValueList53)

            ' DateTimePicker  dtpStart
            Dim clsValidValueList54 As New clsValidValueList
            clsValidValueList54.FieldTableName = "QueryWindow"
            clsValidValueList54.FieldName = "dtpStart"
            ' The picker's Value is turned into text using the shared format constant
            ' gC_GLOBALDATETIMEFORMAT, so the start and end dates share one layout.
            ' FieldDescription stays empty, because the formatted string is the whole value.
            clsValidValueList54.FieldValidValue = Format(dtpStart.Value, gC_GLOBALDATETIMEFORMAT)
            clsValidValueList54.FieldDescription = ""
            clsValidValueList54.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList54.FieldFlag = True
            aUICollection.Add(clsValidValueList54)

            ' DateTimePicker  dtpEnd
            Dim clsValidValueList55 As New clsValidValueList
            clsValidValueList55.FieldTableName = "QueryWindow"
            clsValidValueList55.FieldName = "dtpEnd"
            ' Formatted with the same constant as dtpStart. Nothing here checks that the end date
            ' falls after the start date.
            clsValidValueList55.FieldValidValue = Format(dtpEnd.Value, gC_GLOBALDATETIMEFORMAT)
            clsValidValueList55.FieldDescription = ""
            clsValidValueList55.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList55.FieldFlag = True
            aUICollection.Add(clsValidValueList55)

            ' optLocationGroup
            Dim clsValidValueList56 As New clsValidValueList
            clsValidValueList56.FieldTableName = "QueryWindow"
            clsValidValueList56.FieldName = "optLocationGroup"
            ' The location choice is recorded as two True/False records before the two location
            ' combos. The checks further down read these same option buttons again.
            clsValidValueList56.FieldValidValue = optLocationGroup.Checked.ToString()
            clsValidValueList56.FieldDescription = ""
            clsValidValueList56.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList56.FieldFlag = True
            aUICollection.Add(clsValidValueList56)

            ' optLocation
            Dim clsValidValueList57 As New clsValidValueList
            clsValidValueList57.FieldTableName = "QueryWindow"
            clsValidValueList57.FieldName = "optLocation"
            clsValidValueList57.FieldValidValue = optLocation.Checked.ToString()
            clsValidValueList57.FieldDescription = ""
            clsValidValueList57.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList57.FieldFlag = True
            aUICollection.Add(clsValidValueList57)

            ' cboLocationGroup
            Dim clsValidValueList58 As New clsValidValueList
            clsValidValueList58.FieldTableName = "QueryWindow"
            clsValidValueList58.FieldName = "cboLocationGroup"
            ' The index is recorded even when nothing is selected, so an invalid setup still saves
            ' -1 here and processing goes on.
            clsValidValueList58.FieldValidValue = cboLocationGroup.SelectedIndex.ToString()
            If cboLocationGroup.SelectedIndex = -1 Then
                clsValidValueList58.FieldDescription = ""
                ' A missing group selection is an error only when the group option is the active
                ' choice. With optLocation checked instead, an empty group list is recorded
                ' quietly as -1.
                If optLocationGroup.Checked = True Then
                    ' Execution continues after the message: the record is still added and the
                    ' method still returns True.
                    InsertMessage("You query setup is invalid in LocationGroup, no LocationGroup is selected.", True)
                End If
            Else
                clsValidValueList58.FieldDescription = cboLocationGroup.SelectedItem.ToString()
                ' UsingPartialLocationGroup is form state set outside this method. When it is
                ' True, the selected group is reported as unable to be saved, yet the record is
                ' still added with its index and text.
                If UsingPartialLocationGroup = True Then
                    InsertMessage("You query setup is invalid in LocationGroup, the temporary selection from LocationGroup can not be saved.", True)
                End If
            End If
            clsValidValueList58.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList58.FieldFlag = True
            aUICollection.Add(clsValidValueList58)

            ' cboLocation
            Dim clsValidValueList59 As New clsValidValueList
            clsValidValueList59.FieldTableName = "QueryWindow"
            clsValidValueList59.FieldName = "cboLocation"
            clsValidValueList59.FieldValidValue = cboLocation.SelectedIndex.ToString()
            ' Mirrors the group check: an empty location list is reported only when optLocation is
            ' checked, and the record is added in either case.
            If cboLocation.SelectedIndex = -1 Then
                clsValidValueList59.FieldDescription = ""
                If optLocation.Checked = True Then
                    InsertMessage("You query setup is invalid in Location, no Location is selected.", True)
                End If
            Else
                clsValidValueList59.FieldDescription = cboLocation.SelectedItem.ToString()
            End If
            clsValidValueList59.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList59.FieldFlag = True
            aUICollection.Add(clsValidValueList59)


            ' optParameterGroup
            Dim clsValidValueList60 As New clsValidValueList
            clsValidValueList60.FieldTableName = "QueryWindow"
            clsValidValueList60.FieldName = "optParameterGroup"
            ' The parameter choice repeats the location pattern, with two option-button records
            ' before the parameter combos.
            clsValidValueList60.FieldValidValue = optParameterGroup.Checked.ToString()
            clsValidValueList60.FieldDescription = ""
            clsValidValueList60.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList60.FieldFlag = True
            aUICollection.Add(clsValidValueList60)

            ' optParameter
            Dim clsValidValueList61 As New clsValidValueList
            clsValidValueList61.FieldTableName = "QueryWindow"
            clsValidValueList61.FieldName = "optParameter"
            clsValidValueList61.FieldValidValue = optParameter.Checked.ToString()
            clsValidValueList61.FieldDescription = ""
            clsValidValueList61.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList61.FieldFlag = True
            aUICollection.Add(clsValidValueList61)

            ' cboParameterGroup
            Dim clsValidValueList62 As New clsValidValueList
            clsValidValueList62.FieldTableName = "QueryWindow"
            clsValidValueList62.FieldName = "cboParameterGroup"
            clsValidValueList62.FieldValidValue = cboParameterGroup.SelectedIndex.ToString()
            ' As for locations, a missing group selection is reported only when optParameterGroup
            ' is checked. Otherwise -1 is stored without a message.
            If cboParameterGroup.SelectedIndex = -1 Then
                clsValidValueList62.FieldDescription = ""
                If optParameterGroup.Checked = True Then
                    InsertMessage("You query setup is invalid in ParameterGroup, no ParameterGroup is selected.", True)
                End If
            Else
                clsValidValueList62.FieldDescription = cboParameterGroup.SelectedItem.ToString()
                ' UsingPartialParameterGroup plays the same role as its location counterpart. A
                ' partial group is reported, but its record is kept and the result stays True.
                If UsingPartialParameterGroup = True Then
                    InsertMessage("You query setup is invalid in ParameterGroup, the temporary selection from ParameterGroup can not be saved.", True)
                End If
            End If
            clsValidValueList62.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList62.FieldFlag = True
            aUICollection.Add(clsValidValueList62)

            ' cboParameter
            Dim clsValidValueList63 As New clsValidValueList
            clsValidValueList63.FieldTableName = "QueryWindow"
            clsValidValueList63.FieldName = "cboParameter"
            clsValidValueList63.FieldValidValue = cboParameter.SelectedIndex.ToString()
            ' An empty parameter list with optParameter checked is reported and then recorded as
            ' -1, the last of the 63 fixed records.
            If cboParameter.SelectedIndex = -1 Then
                clsValidValueList63.FieldDescription = ""
                If optParameter.Checked = True Then
                    InsertMessage("You query setup is invalid in Parameter, no Parameter is selected.", True)
                End If
            Else
                clsValidValueList63.FieldDescription = cboParameter.SelectedItem.ToString()
            End If
            clsValidValueList63.FieldDataFormat = "SimpleWindowsControl"
            clsValidValueList63.FieldFlag = True
            aUICollection.Add(clsValidValueList63)


            ' Adds the ParameterGroup record only when a group is selected and the group option is
            ' checked. VB's And evaluates both sides, which causes no harm here because both are
            ' simple reads. For example, with the group option checked and the second group
            ' selected, the collection holds cboParameterGroup with value "1" and this record with
            ' that item's path and name.
            If cboParameterGroup.SelectedIndex <> -1 And optParameterGroup.Checked = True Then
                ' cboParameterGroup
                Dim clsValidValueList65 As New clsValidValueList
                clsValidValueList65.FieldTableName = "QueryWindow"
                clsValidValueList65.FieldName = "ParameterGroup"
                ' GroupListPath and GroupListName are read from the selected item through late
                ' binding, so the items must expose both members. The value holds the path and the
                ' description holds the name, unlike the fixed records, which hold an index and
                ' display text.
                clsValidValueList65.FieldValidValue = cboParameterGroup.Items.Item(cboParameterGroup.SelectedIndex).GroupListPath.ToString()
                clsValidValueList65.FieldDescription = cboParameterGroup.Items.Item(cboParameterGroup.SelectedIndex).GroupListName.ToString()
                ' FieldName ParameterGroup and the data format ParameterGroupInfo set this record
                ' apart from the fixed SimpleWindowsControl records, even though it describes the
                ' same combo box.
                clsValidValueList65.FieldDataFormat = "ParameterGroupInfo"
                clsValidValueList65.FieldFlag = True
                aUICollection.Add(clsValidValueList65)
            End If

            ' Checked after the parameter group. When both conditions hold, the records end with
            ' ParameterGroup in position 64 and LocationGroup in position 65; when only this one
            ' holds, LocationGroup takes position 64.
            If cboLocationGroup.SelectedIndex <> -1 And optLocationGroup.Checked = True Then
                ' cboLocationGroup
                Dim clsValidValueList66 As New clsValidValueList
                clsValidValueList66.FieldTableName = "QueryWindow"
                clsValidValueList66.FieldName = "LocationGroup"
                clsValidValueList66.FieldValidValue = cboLocationGroup.Items.Item(cboLocationGroup.SelectedIndex).GroupListPath.ToString()
                clsValidValueList66.FieldDescription = cboLocationGroup.Items.Item(cboLocationGroup.SelectedIndex).GroupListName.ToString()
                ' LocationGroupInfo marks this as the location counterpart of the ParameterGroup
                ' record. Value and description come from the selected item's path and name in the
                ' same way.
                clsValidValueList66.FieldDataFormat = "LocationGroupInfo"
                clsValidValueList66.FieldFlag = True
                aUICollection.Add(clsValidValueList66)
            End If
            ' Reached only when no exception was thrown. Messages raised through InsertMessage
            ' above do not change this result.
            Return True
        Catch ex As System.Exception
            ' Inside a Catch block, the VB Err object reflects the caught exception, so its
            ' Description and Number fill the message box. The user sees the error, the caller
            ' gets False, and aUICollection keeps whatever records were already added.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
End Class
End Namespace
