' Helpers for the reporting grid that rewrite a text outside bracketed stretches, read the active
' column and the highest filled row from the active form, and parse a criteria string into
' date-range colour rules. Other helpers turn strings or objects into dates, attach a factor label
' or an undo group, and apply numbered power, reciprocal and exponential transforms.
' TransformValue and ApplyInversePowerTransform are paired by code number: for each of codes 1 to
' 14 the second computes the inverse of the first, before any offset. Both use -1.7E+308 as a "no
' value" marker in and out. The grid helpers share no state except the form returned by
' AppHost.ActiveDataFactory.GetActiveForm().
Option Strict Off
Option Explicit On
Imports System
Imports Microsoft.Win32


Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model


Namespace Reporting
Partial Module ProcDataHelpers
	''' <summary>
	''' Walks the text one character at a time and copies each character that appears inside a
	''' bracketed stretch unchanged. Outside brackets, certain characters are swapped for
	''' replacement strings from StringTable, one is dropped and the rest are copied. The first Case
	''' character acts as the bracket delimiter and is always copied.
	''' </summary>
	Function ToParseableText(ByVal sText As String) As String
        Dim sChar As String
		Dim bSkipSymbols As System.Boolean
		Dim bInBrackets As System.Boolean
		Dim iLen As Integer
		Dim sBuffer As String
		Dim iDepth As Integer
		Dim bHasContent As Boolean
		Dim sResult As String = ""
        sBuffer = ""
		iLen = Len(sText)
		For iPos As Integer = 1 To iLen
			sChar = Mid(sText, iPos, 1)
			Select Case sChar
				Case StringTable.ReadString(388185)
					' Once content has been seen, bHasContent stays True for the rest of the text.
					' Before that, repeated delimiters nest deeper: delimiter, delimiter, "a",
					' delimiter, delimiter gives depths 1, 2, 1, 0, and the last one leaves the
					' brackets.
					If bInBrackets = True Then
						If bHasContent = False Then
							iDepth += 1
						Else
							iDepth = iDepth - 1
						End If
						If iDepth = 0 Then
							bInBrackets = False
						End If
					Else
						bInBrackets = True
						iDepth = 1
					End If
                    sResult = sResult & StringTable.ReadString(388185)
                ' Outside brackets this character is dropped entirely.
                Case StringTable.ReadString(50523)
                    If bInBrackets = True Then
                        sResult = sResult & sChar
                    End If
                Case StringTable.ReadString(241810)
                    If bInBrackets = True Then
                        sResult = sResult & sChar
                    Else
                        sResult = sResult & StringTable.ReadString(534392)
                    End If
                Case StringTable.ReadString(244249)
                    If bInBrackets = True Then
                        sResult = sResult & sChar
                    Else
                        sResult = sResult & StringTable.ReadString(534395)
                    End If
                Case StringTable.ReadString(244246)
                    If bInBrackets = True Then
                        sResult = sResult & sChar
                    Else
                        sResult = sResult & StringTable.ReadString(293506)
                    End If
                Case Values.PrimaryText
                    If bInBrackets = True Then
                        sResult = sResult & sChar
                    Else
                        sResult = sResult & StringTable.ReadString(293509)
                    End If
                ' Case order matters: a character matching an earlier Case never reaches this
                ' group. bSkipSymbols keeps its default False, so outside brackets the replacement
                ' is appended.
                Case StringTable.ReadString(37525), StringTable.ReadString(424615), StringTable.ReadString(424612)
                    If bInBrackets = True Then
                        sResult = sResult & sChar
                    ElseIf bSkipSymbols = False Then
                        sResult = sResult & StringTable.ReadString(261249)
                    End If
                Case StringTable.ReadString(37224), StringTable.ReadString(388013), StringTable.ReadString(279562)
                    If bInBrackets = True Then
                        sResult = sResult & sChar
                    Else
                        sResult = sResult & StringTable.ReadString(388016)
                    End If
                Case Values.SecondaryText
                    If bInBrackets = True Then
                        sResult = sResult & sChar
                    Else
                        sResult = sResult & StringTable.ReadString(493436)
                    End If
                ' Only characters that fall through to here mark a bracket as having content; Case
                ' characters inside brackets do not set bHasContent.
                Case Else
                    If bInBrackets = True Then
                        bHasContent = True
                        sResult = sResult & sChar
                    Else
                        sResult = sResult & sChar
                    End If
			End Select
		Next iPos
		ToParseableText = sResult
	End Function
	
	''' <summary>
	''' Returns a 1-based position by adding one to the zero-based index of whichever sheet view is
	''' active for the form's current view kind.
	''' </summary>
	Function GetActiveColumnNumber() As Integer
		Dim iColumn As Integer
		If AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Pressed Then
			If AppHost.ActiveDataFactory.GetActiveForm().SplitMode = AppEnums.DataStore.Disabled Then
				iColumn = AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.ActiveColumnIndex + 1
			Else
                ' In split mode the value comes from the second sheet view's ActiveRowIndex rather
                ' than a column index.
                iColumn = AppHost.ActiveDataFactory.GetActiveForm().GetSheetView2().ActiveRowIndex + 1
			End If
		ElseIf AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Disabled Then
            iColumn = AppHost.ActiveDataFactory.GetActiveForm().GetSheetView().ActiveColumnIndex + 1
		Else
            iColumn = AppHost.ActiveDataFactory.GetActiveForm().Sheet.ActiveColumnIndex + 1
        End If
		Return iColumn
	End Function
	''' <summary>
	''' Finds the highest last-filled row across unlocked columns, using the non-empty row count as
	''' the search limit. If there is no column selection, the count itself is returned; if every
	''' column is locked, the result is 0.
	''' </summary>
	Function GetMaxUnlockedColumnValue() As Integer
		Dim dMaxWidth As Integer
		Dim dMinWidth As Integer
		Dim dC As Integer
		Dim dW As Integer
		dMinWidth = GetNonEmptyRowCount()
		dC = GetNonEmptyColumnCount()
		If AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount > 0 Then
            For dIndex As Integer = 1 To dC
                ' Columns is zero-based while dIndex counts from 1, hence dIndex - 1.
                If Not AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(dIndex - 1).Locked Then
                    dW = FindLastFilledRow(dIndex, dMinWidth)
                    If dW > dMaxWidth Then
                        dMaxWidth = dW
                    End If
                End If
            Next dIndex
		Else
			dMaxWidth = dMinWidth
		End If
		Return dMaxWidth
	End Function
    ''' <summary>
    ''' Splits the criteria into one rule per token. Each rule starts with open date bounds and
    ''' empty colours, and its settings are filled from the quoted segments inside the token.
    ''' Whatever is left after those segments are removed becomes the rule's text.
    ''' </summary>
    Public Sub ParseCriteria(ByVal sCriteria As String, ByRef dateFormat As Values.DateFormat)
        Dim sVariables As String
        Dim sDqVariables As String
        Dim sText As String
        Dim iQuotes As Integer
        Dim dChar As Integer
        Dim sList() As String
        Dim NumReturned As Integer
        Dim dNum As Integer
        Dim I As Integer
        Dim dColor As System.Drawing.Color

        Dim dTokens() As String
        Dim d As Integer
        Try
            sCriteria = Trim(sCriteria)
            ' Priority takes the count returned by the split, and the tokens are read from index
            ' 1.
            dateFormat.Priority = SeriesModule.SplitByAnyChar(sCriteria, StringTable.ReadString(78222), dTokens)

            ' ReDim gives indices 0 to Priority; the loop fills only 1 to Priority.
            ReDim dateFormat.Rules(dateFormat.Priority)

            dateFormat.DefaultForeColor = System.Drawing.Color.Empty

            For d = 1 To dateFormat.Priority
                dateFormat.Rules(d).LowerBound = Date.MinValue
                dateFormat.Rules(d).UpperBound = Date.MaxValue
                dateFormat.Rules(d).LowerOperator = 8
                dateFormat.Rules(d).UpperOperator = 9
                dateFormat.Rules(d).Color = System.Drawing.Color.Empty

                sVariables = dTokens(d)
                iQuotes = InStr(sVariables, StringTable.ReadString(424612), CompareMethod.Binary)
                sText = ""

                If iQuotes > 0 Then
                    Do While iQuotes
                        dChar = InStr(sVariables, StringTable.ReadString(279562), CompareMethod.Binary)
                        ' The closing marker is searched from the start of the remaining text. If
                        ' it is missing, the sub returns at once, so this rule's Text and every
                        ' later rule keep the values ReDim left them.
                        If dChar = 0 Then Exit Sub
                        sDqVariables = Mid(sVariables, iQuotes + 1, dChar - iQuotes - 1)
                        sText = sText & Trim(sDqVariables) & StringTable.ReadString(279731)
                        ' Removes every occurrence of this exact quoted segment, markers included,
                        ' so the next InStr finds the next segment.
                        sVariables = Trim(Replace(sVariables, StringTable.ReadString(424612) & sDqVariables & StringTable.ReadString(279562), "", 1, -1, CompareMethod.Binary))
                        iQuotes = InStr(sVariables, StringTable.ReadString(424612), CompareMethod.Binary)
                    Loop

                    ' Every segment is followed by the separator, so one is taken off the count to
                    ' leave out what follows the last separator.
                    NumReturned = SeriesModule.SplitByAnyChar(sText, StringTable.ReadString(279731), sList) - 1

                    For I = 1 To NumReturned
                        ' The two-character markers are tested before the one-character ones, and
                        ' Right drops the marker length. A 12-character piece with a two-character
                        ' marker yields its last 10 characters as the date text.
                        If InStr(sList(I), StringTable.ReadString(397909), CompareMethod.Binary) <> 0 Then
                            dateFormat.Rules(d).LowerBound = ParseDateOrOADate(Right(sList(I), Len(sList(I)) - 2))
                            dateFormat.Rules(d).LowerOperator = 8
                        ElseIf InStr(sList(I), StringTable.ReadString(397904), CompareMethod.Binary) <> 0 Then
                            dateFormat.Rules(d).UpperBound = ParseDateOrOADate(Right(sList(I), Len(sList(I)) - 2))
                            dateFormat.Rules(d).UpperOperator = 9
                        ElseIf InStr(sList(I), StringTable.ReadString(397914), CompareMethod.Binary) <> 0 Then
                            dateFormat.Rules(d).UpperBound = ParseDateOrOADate(Right(sList(I), Len(sList(I)) - 2))
                            dateFormat.Rules(d).LowerBound = dateFormat.Rules(d).UpperBound
                            dateFormat.Rules(d).UpperOperator = CType(5, ComparisonOperator)
                            dateFormat.Rules(d).LowerOperator = CType(5, ComparisonOperator)
                        ElseIf InStr(sList(I), StringTable.ReadString(241810), CompareMethod.Binary) <> 0 Then
                            dateFormat.Rules(d).UpperBound = ParseDateOrOADate(Right(sList(I), Len(sList(I)) - 1))
                            dateFormat.Rules(d).LowerBound = dateFormat.Rules(d).UpperBound
                            dateFormat.Rules(d).UpperOperator = CType(4, ComparisonOperator)
                            dateFormat.Rules(d).LowerOperator = CType(4, ComparisonOperator)
                        ElseIf InStr(sList(I), StringTable.ReadString(244249), CompareMethod.Binary) <> 0 Then
                            dateFormat.Rules(d).LowerBound = ParseDateOrOADate(Right(sList(I), Len(sList(I)) - 1))
                            dateFormat.Rules(d).LowerOperator = 6
                        ElseIf InStr(sList(I), StringTable.ReadString(244246), CompareMethod.Binary) <> 0 Then
                            dateFormat.Rules(d).UpperBound = ParseDateOrOADate(Right(sList(I), Len(sList(I)) - 1))
                            dateFormat.Rules(d).UpperOperator = 7
                        ElseIf UCase(sList(I)) = StringTable.ReadString(533104) Then
                            For dNum = 1 To NumReturned
                                dColor = FormatParser.ParseColor(sList(dNum), System.Drawing.Color.Empty)
                                If dColor <> System.Drawing.Color.Empty Then
                                    dateFormat.DefaultForeColor = dColor
                                    dateFormat.Rules(d).LowerOperator = 0
                                End If
                            Next dNum
                        Else
                            ' Any piece matching none of the markers is taken as the rule's
                            ' colour; if it does not parse, the colour stays Empty.
                            dateFormat.Rules(d).Color = FormatParser.ParseColor(sList(I), System.Drawing.Color.Empty)
                        End If
                    Next I
                End If

                ' A token made only of quoted segments gets the StringTable fallback as its text.
                If sVariables = "" Then sVariables = StringTable.ReadString(24607)

                dateFormat.Rules(d).Text = sVariables

            Next d


        Catch ex As Exception
            ' Any exception ends parsing silently, and the rules filled so far are kept.
            Exit Sub
        End Try
    End Sub
	
	''' <summary>
	''' Replaces vValue with the factor label for variable iVarNo, but only when the decimal
	''' separator setting is 1, the variable number is positive and a non-empty label comes back.
	''' </summary>
	Friend Sub ApplyFactorValue(ByVal iVarNo As Integer, ByRef vValue As Object)
		Dim factor As Factors.FactorType
		If GlobalSettings.DecimalSeparatorIndex = 1 Then
			If iVarNo > 0 Then
				factor.Var.VarNo = iVarNo
				Dim sLabel As String = LabelFormatter.GetFactorLabel(vValue, factor)
				If sLabel <> "" Then
					vValue = sLabel
				End If
			End If
		End If
    End Sub

	''' <summary>
	''' Tries a normal date first, then a number read as an OLE Automation date: 1.5 is one and a
	''' half days after the base date. Numbers outside the range FromOADate accepts give
	''' Date.MinValue, and so does non-numeric, non-date text, because dResult is never assigned.
	''' </summary>
	Public Function ParseDateOrOADate(ByVal sValue As String) As Date
		If IsDateValue(sValue) Then
			Return CDate(sValue)
		End If
		Dim dResult As Date
		If IsNumeric(sValue) Then
			Try
				dResult = Date.FromOADate(CDbl(sValue))
			Catch ex As Exception
				dResult = Date.MinValue
			End Try
		End If
		Return dResult
	End Function

	''' <summary>
	''' Same order as ParseDateOrOADate, but on failure or non-numeric input the original object is
	''' returned unchanged, so callers get either a Date or what they passed in.
	''' </summary>
	Public Function ConvertObjectToDate(ByVal vValue As Object) As Object
		If IsDateValue(vValue) Then
			Return CDate(vValue)
		End If
		Dim vResult As Object
		If IsNumeric(vValue) Then
			Try
				vResult = Date.FromOADate(CDbl(vValue))
			Catch ex As Exception
				vResult = vValue
			End Try
		Else
			Return vValue
		End If
		Return vResult
	End Function
	
	''' <summary>
	''' Adds an UndoGroupAction for the given start row to the preview spread's undo list, with
	''' layout suspended while it is inserted.
	''' </summary>
	Public Sub AddFactorUndoEntry(ByVal dRowStart As Integer)
		Dim SS1 As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
		
		Cursor.Current = Cursors.WaitCursor
		SS1.PreviewSpread.SuspendLayout()
        Dim undoAction As New UndoGroupAction(dRowStart)
        ' The insert goes at Count - 1, just before the newest entry: with 5 entries the group
        ' becomes index 4 and the old last entry moves to 5.
        SS1.PreviewSpread.UndoManager.UndoList.Insert(SS1.PreviewSpread.UndoManager.UndoList.Count - 1, undoAction)
        SS1.PreviewSpread.ResumeLayout()
		SS1 = Nothing
	End Sub
	
	Public Function TransformValue(ByRef dTr As Integer, ByVal dResult As Double, ByRef vValue As Object) As Object
        ' The marker input returns the marker, and code 0 returns vValue unchanged and
        ' unconverted. Otherwise the result stays the marker when the input is outside the domain
        ' of the chosen formula.
        Dim dF As Double
        'calculates f(x) - result if result is not empty
        If vValue = -1.7E+308 Then
            TransformValue = -1.7E+308
        ElseIf dTr = 0 Then
            TransformValue = vValue
        Else
            TransformValue = -1.7E+308
            Dim dTransformed As Double = -1.7E+308
            dF = CDbl(vValue)
            Select Case dTr
                Case 1
                    If dF > 0 Then dTransformed = vValue ^ (-1 / 3)
                Case 2
                    If dF > 0 Then dTransformed = vValue ^ (-2 / 5)
                Case 3
                    If dF > 0 Then dTransformed = vValue ^ (-1 / 2)
                Case 4
                    If dF > 0 Then dTransformed = vValue ^ (-2 / 3)
                Case 5
                    If dF <> 0 Then dTransformed = 1 / dF
                Case 6
                    If dF <> 0 Then dTransformed = 1 / (dF * dF)
                Case 7
                    If dF <> 0 Then dTransformed = 1 / (dF * dF * dF)
                Case 8
                    ' Capping the input below 70 keeps 10 ^ dF under about 1E+70.
                    If dF < 70 Then dTransformed = 10 ^ dF
                Case 9
                    dTransformed = dF * dF * dF
                Case 10
                    dTransformed = dF * dF
                Case 11
                    If dF > 0 Then dTransformed = vValue ^ (2 / 3)
                Case 12
                    If dF >= 0 Then dTransformed = Math.Sqrt(dF)
                Case 13
                    If dF > 0 Then dTransformed = vValue ^ (2 / 5)
                Case 14
                    If dF = 0 Then
                        dTransformed = 0
                    ElseIf dF > 0 Then
                        dTransformed = vValue ^ (1 / 3)
                    Else
                        ' ^ binds tighter than unary minus, so this is the negative real cube
                        ' root: -8 gives -2.
                        dTransformed = -Math.Abs(vValue) ^ (1 / 3)
                    End If
                Case Else
                    dTransformed = dF
            End Select
            If dTransformed <> -1.7E+308 Then
                ' A dResult of 0 or the marker means no offset. For example, with dTr 10, vValue 3
                ' and dResult 4, the result is 9 - 4 = 5. Unknown codes pass dF through and still
                ' get the offset.
                If dResult = -1.7E+308 Or dResult = 0 Then
                    TransformValue = dTransformed
                Else
                    TransformValue = dTransformed - dResult
                End If
            End If
        End If
    End Function
	
	''' <summary>
	''' Undoes TransformValue's formula for the same code, with no offset. For example, code 2 maps
	''' 32 to 32 ^ -0.4 = 0.25, and here 0.25 maps to 1 / (0.0625 * 0.5) = 32. The marker and code 0
	''' are handled the same way as in TransformValue.
	''' </summary>
	Public Function ApplyInversePowerTransform(ByRef dTr As Integer, ByRef vValue As Object) As Object
        Dim dF As Double
        Dim dTransformed As Double
        'calculates f-1(x)
        If vValue = -1.7E+308 Then
            ApplyInversePowerTransform = -1.7E+308
        ElseIf dTr = 0 Then
            ApplyInversePowerTransform = vValue
        Else
            ApplyInversePowerTransform = -1.7E+308
            dTransformed = -1.7E+308
            dF = CDbl(vValue)
            Select Case dTr
                Case 1
                    If dF <> 0 Then dTransformed = 1 / (dF * dF * dF)
                Case 2
                    ' x ^ -2.5 written as 1 / (x² · √x), so positive inputs only.
                    If dF > 0 Then dTransformed = 1 / (dF * dF * Math.Sqrt(dF))
                Case 3
                    If dF <> 0 Then dTransformed = 1 / (dF * dF)
                Case 4
                    If dF > 0 Then dTransformed = 1 / (dF * Math.Sqrt(dF))
                Case 5
                    If dF <> 0 Then dTransformed = 1 / dF
                Case 6
                    If dF > 0 Then dTransformed = 1 / Math.Sqrt(dF)
                Case 7
                    ' Keeps the sign so negative inputs also invert 1 / x³: -0.125 gives -2.
                    If dF <> 0 Then dTransformed = Math.Sign(dF) * Math.Abs(dF) ^ (-0.333333333333333)
                Case 8
                    ' Inverse of code 8, so 100 gives 2 when SpecialFunctions.Log10 returns the
                    ' base-10 logarithm.
                    If dF > 0 Then dTransformed = SpecialFunctions.Log10(dF)
                Case 9
                    If dF > 0 Then
                        dTransformed = dF ^ 0.333333333333333
                    ElseIf dF = 0 Then
                        dTransformed = 0
                    Else
                        dTransformed = -Math.Abs(dF) ^ 0.333333333333333
                    End If
                Case 10
                    If dF >= 0 Then dTransformed = Math.Sqrt(dF)
                Case 11
                    If dF >= 0 Then dTransformed = dF * Math.Sqrt(dF)
                Case 12
                    dTransformed = dF * dF
                Case 13
                    If dF >= 0 Then dTransformed = dF * dF * Math.Sqrt(dF)
                Case 14
                    dTransformed = dF * dF * dF
                Case Else
                    dTransformed = dF
            End Select
            ' Out-of-domain inputs, such as a negative value for code 10, leave the marker as the
            ' result.
            If dTransformed <> -1.7E+308 Then
                ApplyInversePowerTransform = dTransformed
            End If
        End If
	End Function
End Module
End Namespace
