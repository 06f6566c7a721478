' Helpers for a FarPoint Spread grid: they set key bindings on the spread and its cell editor,
' measure the row-header width, normalize cell ranges, split ranges around locked columns, and
' convert cell input and values by data kind. A second set parses a format spec into a
' NumberFormat2 whose numbered rules each hold bounds, comparison operators, a color and a format
' text. ApplyConditionalFormat then runs a value through those rules with MatchesCondition. It
' returns the color and format of the last rule that matched. Both sides index rules from 1 to
' Priority. ParseCellInput and ConvertCellValue share the value -1.7E+308: the first returns it
' for non-numeric input when asked for a number, and the second maps it to Nothing.
Namespace Reporting
Module FormatParser

    ''' <summary>
    ''' Binds keystrokes on the spread's input maps: the equals key gets no action and Backspace
    ''' clears the cell. The input map is fetched again before each Put and handed back through the
    ''' ByRef parameter, so the caller ends up holding the last map fetched. The action map
    ''' parameter is also ByRef and is returned as the last map obtained from GetActionMap.
    ''' </summary>
    Friend Sub ConfigureKeyMappings(ByRef SP_Master As FarPoint.Win.Spread.FpSpread, ByRef MainInputMap As FarPoint.Win.Spread.InputMap, ByRef MainActionMap As FarPoint.Win.Spread.ActionMap, ByVal SP_EnterKeyAsTab As Boolean)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke("="c), FarPoint.Win.Spread.SpreadActions.None)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Back, Keys.None), FarPoint.Win.Spread.SpreadActions.ClearCell)


        ' When SP_EnterKeyAsTab is True, Enter and Shift+Enter move down or up a row. Each binding
        ' goes into both the WhenFocused and WhenAncestorOfFocused maps, so it applies whether the
        ' spread itself or a child control such as the active cell editor holds focus.
        If SP_EnterKeyAsTab Then
            MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
            MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
            MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
            MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)

            'Shift Enter goes to previous row
            MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
            MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.Shift), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
            MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
            MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.Shift), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
        Else
            'Keep the Enter Key as enter
            MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
            ' Enter and Shift+Enter are mapped to SpreadActions.None in both focus modes, so
            ' neither keystroke moves to another row.
            MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.None)
            MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
            MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.None)
            MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
            MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.Shift), FarPoint.Win.Spread.SpreadActions.None)
            MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
            MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.Shift), FarPoint.Win.Spread.SpreadActions.None)
        End If

        'control end goes to last Cell
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        ' Ctrl+Shift+End and Shift+End extend the selection, while Ctrl+End and plain End only
        ' move the active cell.
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.End, Keys.Control Or Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToLastCellWithData)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.End, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToLastCellWithData)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.End, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToLastColumnWithData)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.End, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToLastColumnWithData)

        ' Each custom action is stored in the action map under a string key, and the Ctrl+Shift
        ' arrow keystroke is bound to that same string. The two strings must match exactly or the
        ' keystroke finds no action. Keys 200001 to 200004 pair with down, up, left and right.
        MainActionMap.Put(CStr(200001), New ZENDEZO.MyExtendSelectionDown)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.Shift Or Keys.Control), CStr(200001))
        ' The action map is fetched from the spread again before each later Put and returned to
        ' the caller through the ByRef parameter.
        MainActionMap = SP_Master.GetActionMap
        MainActionMap.Put(CStr(200002), New ZENDEZO.MyExtendSelectionUp)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.Shift Or Keys.Control), CStr(200002))
        MainActionMap = SP_Master.GetActionMap
        MainActionMap.Put(CStr(200003), New ZENDEZO.MyExtendSelectionLeft)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Left, Keys.Shift Or Keys.Control), CStr(200003))
        MainActionMap = SP_Master.GetActionMap
        MainActionMap.Put(CStr(200004), New ZENDEZO.MyExtendSelectionRight)
        MainInputMap = SP_Master.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        MainInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Right, Keys.Shift Or Keys.Control), CStr(200004))
    End Sub

    ''' <summary>
    ''' Sizes the row header from the row count converted to text. A temporary Label supplies a
    ''' Graphics object that measures this text in the spread's font, and FontSizeAdjust(4) adds
    ''' padding. If measuring fails, the width is estimated as FontSizeAdjust(25 + 7 per digit), so
    ''' 1500 rows gives FontSizeAdjust(53).
    ''' </summary>
    Friend Function MeasureRowHeaderWidth(ByRef SP_Sheet As FarPoint.Win.Spread.SheetView, ByRef SP_Master As FarPoint.Win.Spread.FpSpread) As Single
        Dim XL_Graphics As System.Drawing.Graphics = Nothing
        Dim X_Str As String
        Dim SingleHeight As Integer
        Dim El_Label As Windows.Forms.Label = Nothing
        Dim Ex_Err As Exception
        X_Str = CStr(SP_Sheet.RowCount)
        Try
            El_Label = New Windows.Forms.Label
            XL_Graphics = El_Label.CreateGraphics()
            SingleHeight = CInt(XL_Graphics.MeasureString(X_Str, SP_Master.Font).Width + ImageFactory.FontSizeAdjust(4))
        Catch Ex_Err
            SingleHeight = ImageFactory.FontSizeAdjust(25 + (7 * Len(X_Str)))
        End Try
        ' Disposal sits after the Try so it runs whether measuring succeeded or fell back; either
        ' object may still be Nothing if its creation threw.
        If XL_Graphics IsNot Nothing Then XL_Graphics.Dispose()
        If El_Label IsNot Nothing Then El_Label.Dispose()
        Return SingleHeight
    End Function

    ''' <summary>
    ''' Sets the AcceptsArrowKeys mode of the spread's active editor. AsMove defaults to 0, which is
    ''' not Nothing, so omitting it selects AllArrows; only an explicit Nothing selects None.
    ''' </summary>
    Friend Sub SetArrowKeyHandling(ByRef SP_Master As FarPoint.Win.Spread.FpSpread, Optional ByVal AsMove As Object = 0)
        Dim GenEditor As New FarPoint.Win.Spread.CellType.GeneralEditor
        Try
            ' The GetType comparison needs an exact type match, so any other editor type,
            ' subclasses included, leaves the sub with no change. An exception thrown before the
            ' cast sends the Catch to set AllArrows on the locally created editor.
            If GenEditor.GetType Is SP_Master.EditingControl.GetType Then
                GenEditor = DirectCast(SP_Master.EditingControl, FarPoint.Win.Spread.CellType.GeneralEditor)
            Else
                Exit Sub
            End If
            If AsMove Is Nothing = False Then
                GenEditor.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
            Else
                GenEditor.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.None
            End If
        Catch Ex_Err As Exception
            GenEditor.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        End Try
    End Sub

    ''' <summary>
    ''' Replaces rng in place with concrete indexes. Nothing becomes the 1x1 active cell, and -1 in
    ''' Column or Row is expanded to start at 0 and span the sheet. With ExtendedOnly, the span
    ''' stops at NonEmptyColumnCount or NonEmptyRowCount instead of the full counts.
    ''' </summary>
    Public Sub NormalizeRange(ByRef sh As FarPoint.Win.Spread.SheetView, ByRef rng As FarPoint.Win.Spread.Model.CellRange, Optional ByRef ExtendedOnly As Boolean = False)
        If rng Is Nothing Then
            rng = New FarPoint.Win.Spread.Model.CellRange(sh.ActiveRowIndex, sh.ActiveColumnIndex, 1, 1)
        End If
        If rng.Column = -1 Then
            If ExtendedOnly = True Then
                rng = New FarPoint.Win.Spread.Model.CellRange(rng.Row, 0, rng.RowCount, sh.NonEmptyColumnCount)
            Else
                rng = New FarPoint.Win.Spread.Model.CellRange(rng.Row, 0, rng.RowCount, sh.ColumnCount)
            End If
        End If
        ' Rows are checked after columns, so a range with both at -1 is expanded twice. (-1,-1)
        ' first becomes (-1, 0, its own RowCount, sheet ColumnCount), then (0, 0, sheet RowCount,
        ' sheet ColumnCount).
        If rng.Row = -1 Then
            If ExtendedOnly = True Then
                rng = New FarPoint.Win.Spread.Model.CellRange(0, rng.Column, sh.NonEmptyRowCount, rng.ColumnCount)
            Else
                rng = New FarPoint.Win.Spread.Model.CellRange(0, rng.Column, sh.RowCount, rng.ColumnCount)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns selection number index of the sheet, or the 1x1 active cell when GetSelection gives
    ''' Nothing. The result is not normalized, so any -1 index is passed through to the caller.
    ''' </summary>
    Public Function GetSelectionOrActiveCell(ByVal sh As FarPoint.Win.Spread.SheetView, ByVal index As Integer) As FarPoint.Win.Spread.Model.CellRange
        Dim rng As FarPoint.Win.Spread.Model.CellRange
        rng = sh.GetSelection(index)
        If rng Is Nothing Then
            rng = New FarPoint.Win.Spread.Model.CellRange(sh.ActiveRowIndex, sh.ActiveColumnIndex, 1, 1)
        End If
        Return rng
    End Function

    ''' <summary>
    ''' Splits each range in rng(0..RangeCount) into runs of columns that are not locked on the
    ''' active form's sheet view, then replaces rng and RangeCount with those runs. It does nothing
    ''' unless rngBlank is True and the active form's ColumnInfoTable has rows. RangeCount is the
    ''' last index, not a count. If no unlocked column is found, rng becomes Nothing and RangeCount
    ''' becomes -1.
    ''' </summary>
    Sub RemoveLockedColumns(ByRef RangeCount As Integer, ByRef rng() As FarPoint.Win.Spread.Model.CellRange, ByVal rngBlank As Boolean)
        Dim i As Integer
        Dim tsc As Integer
        Dim started As Boolean
        Dim changeMade As Boolean
        Dim LocationCol As Integer
        Dim LenCol As Integer
        Dim RangeEnd As Integer
        Dim lockRng() As FarPoint.Win.Spread.Model.CellRange
        Dim lockRngindex As Integer

        'this portion is to catch blank columns which may result in
        'no columns which are editable
        If rngBlank = True Then
            If AppHost.Forms.GetActiveForm().ColumnInfoTable.RowCount > 0 Then
                For i = 0 To RangeCount
                    ' A ColumnCount of -1 is scanned from column 0 through
                    ' GlobalSettings.FirstRowIndex - 1.
                    If rng(i).ColumnCount = -1 Then
                        LocationCol = 0
                        RangeEnd = GlobalSettings.FirstRowIndex - 1
                    Else
                        LocationCol = rng(i).Column
                        RangeEnd = LocationCol + rng(i).ColumnCount - 1
                    End If
                    ' LenCol starts at the full width and grows with each unlocked column until a
                    ' locked one resets it, so it is a true run length only after a reset. tsc
                    ' counts the current run from zero.
                    LenCol = RangeEnd - LocationCol + 1

                    tsc = 0
                    started = False
                    changeMade = False
                    ' Example for columns 2 to 6 with column 4 locked: columns 2 and 3 raise tsc
                    ' to 2. Column 4 stores (row, 2, rows, 2) and restarts the run at column 5.
                    ' Columns 5 and 6 leave LenCol at 2, and the tail step below stores (row, 5,
                    ' rows, 2).
                    For x As Integer = LocationCol To RangeEnd
                        If AppHost.Forms.GetActiveForm().GetSheetView().Columns(x).Locked = True Then
                            started = True
                            ' A locked column at the start of the current run only moves the run
                            ' start past it, so no zero-width range is stored.
                            If x = LocationCol Then
                                tsc = 0
                                LenCol = 0
                                LocationCol = x + 1
                            Else
                                LenCol = tsc
                                ReDim Preserve lockRng(lockRngindex)
                                lockRng(lockRngindex) = New FarPoint.Win.Spread.Model.CellRange(rng(i).Row, LocationCol, rng(i).RowCount, LenCol)
                                lockRngindex += 1
                                tsc = 0
                                LenCol = 0
                                LocationCol = x + 1
                            End If
                        Else
                            changeMade = True
                            tsc += 1
                            LenCol += 1
                        End If
                    Next
                    ' The unlocked tail after the last locked column is stored here. Nothing is
                    ' stored when the range ended on a locked column (LenCol 0) or held no
                    ' unlocked column at all.
                    If LenCol <> 0 Then
                        If changeMade = True Then
                            ' If no locked column was met, LenCol still holds the starting width
                            ' plus one for every column, so it is reset to the range's own
                            ' ColumnCount.
                            If started = False Then
                                LenCol = rng(i).ColumnCount
                            End If
                            ReDim Preserve lockRng(lockRngindex)
                            lockRng(lockRngindex) = New FarPoint.Win.Spread.Model.CellRange(rng(i).Row, LocationCol, rng(i).RowCount, LenCol)
                            lockRngindex += 1
                        End If
                    End If
                Next
                ' lockRng collects the runs from every input range in order, so the output can
                ' hold more ranges than the input did.
                rng = lockRng
                RangeCount = lockRngindex - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tests v against both sides of a rule: the lower side uses LowerOperator with LowerBound, the
    ''' upper side uses UpperOperator with UpperBound, and both must pass. Comparisons are
    ''' late-bound on Object, so v and the bounds must be comparable at run time. Any operator not
    ''' listed in a Select leaves that side False. Example: a rule from [&gt;=10] has &gt;= 10 below
    ''' and the default &lt;= Double.MaxValue above, so 12 matches and 9 does not.
    ''' </summary>
    Public Function MatchesCondition(ByVal v As Object, ByVal cd As Values.NumericRule) As Boolean
        Dim blln2 As Boolean = False
        Dim blln3 As Boolean = False
        Select Case cd.LowerOperator
            Case FarPoint.Win.Spread.ComparisonOperator.GreaterThanOrEqualTo
                If v >= cd.LowerBound Then
                    blln2 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.NotEqualTo
                If v <> cd.LowerBound Then
                    blln2 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.EqualTo
                If v = cd.LowerBound Then
                    blln2 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.GreaterThan
                If v > cd.LowerBound Then
                    blln2 = True
                End If
        End Select
        Select Case cd.UpperOperator
            Case FarPoint.Win.Spread.ComparisonOperator.LessThanOrEqualTo
                If v <= cd.UpperBound Then
                    blln3 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.NotEqualTo
                If v <> cd.UpperBound Then
                    blln3 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.EqualTo
                If v = cd.UpperBound Then
                    blln3 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.LessThan
                If v < cd.UpperBound Then
                    blln3 = True
                End If
        End Select
        If blln2 = True And blln3 = True Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Runs the same two-sided test as the NumericRule overload on the bounds of a DateRule, so any
    ''' change to operator handling has to be made in both.
    ''' </summary>
    Public Function MatchesCondition(ByVal v As Object, ByVal cd As Values.DateRule) As Boolean
        Dim blln2 As Boolean = False
        Dim blln3 As Boolean = False
        Select Case cd.LowerOperator
            Case FarPoint.Win.Spread.ComparisonOperator.GreaterThanOrEqualTo
                If v >= cd.LowerBound Then
                    blln2 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.NotEqualTo
                If v <> cd.LowerBound Then
                    blln2 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.EqualTo
                If v = cd.LowerBound Then
                    blln2 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.GreaterThan
                If v > cd.LowerBound Then
                    blln2 = True
                End If
        End Select
        Select Case cd.UpperOperator
            Case FarPoint.Win.Spread.ComparisonOperator.LessThanOrEqualTo
                If v <= cd.UpperBound Then
                    blln3 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.NotEqualTo
                If v <> cd.UpperBound Then
                    blln3 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.EqualTo
                If v = cd.UpperBound Then
                    blln3 = True
                End If
            Case FarPoint.Win.Spread.ComparisonOperator.LessThan
                If v < cd.UpperBound Then
                    blln3 = True
                End If
        End Select
        If blln2 = True And blln3 = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Walks rules 1 to Priority in order, and each matching rule overwrites the color and format
    ''' text, so the last match wins. The format is General when nothing matches. Example: rule 1
    ''' [&gt;0] Red and rule 2 [&lt;100] Blue with v = 50 gives Blue and rule 2's text.
    ''' </summary>
    Public Sub ApplyConditionalFormat(ByVal v As Object, ByRef foreColor As Color, ByRef foreColorFormat As String, ByVal cdf As Values.NumberFormat2)
        foreColorFormat = "General"
        Dim savFore As Color = foreColor
        For Q As Integer = 1 To cdf.Priority
            If MatchesCondition(v, cdf.Rules(Q)) Then
                foreColor = cdf.Rules(Q).Color
                foreColorFormat = cdf.Rules(Q).Text
            End If
        Next
        ' A rule without a color holds the empty Color. If the final color is that empty value,
        ' the caller's original color is restored, even when an earlier matching rule had supplied
        ' a color.
        Dim nonColor As Color = New Color
        If foreColor = nonColor Then
            foreColor = savFore
        End If
    End Sub

    ''' <summary>
    ''' DateFormat counterpart of the routine above; it checks each rule through the DateRule
    ''' overload of MatchesCondition.
    ''' </summary>
    Public Sub ApplyConditionalFormat(ByVal v As Object, ByRef foreColor As Color, ByRef foreColorFormat As String, ByVal cdf As Values.DateFormat)
        foreColorFormat = "General"
        Dim savFore As Color = foreColor
        For Q As Integer = 1 To cdf.Priority
            If MatchesCondition(v, cdf.Rules(Q)) Then
                foreColor = cdf.Rules(Q).Color
                foreColorFormat = cdf.Rules(Q).Text
            End If
        Next
        Dim nonColor As Color = New Color
        If foreColor = nonColor Then
            foreColor = savFore
        End If
    End Sub

    ''' <summary>
    ''' Text containing "rua(" is split with SeriesModule.SplitByAnyChar, and pieces 1 to 3 are read
    ''' as red, green and blue. Any other text is looked up as a known color name. Unknown names,
    ''' non-numeric or out-of-range components, and too few pieces all return background, through
    ''' either the IsKnownColor check or the Catch.
    ''' </summary>
    Public Function ParseColor(ByVal strVal As String, ByVal background As Color) As Color

        Try
            Dim retVal As Color = background
            If InStr(strVal, "rua(") Then

                Dim ary(0) As String
                Dim blue As Integer = SeriesModule.SplitByAnyChar(strVal, "rua(", ary)
                Dim redd As Integer = CInt(ary(1))
                Dim green As Integer = CInt(ary(2))
                blue = CInt(ary(3))
                retVal = Color.FromArgb(redd, green, blue)
                Return retVal
            Else
                retVal = Color.FromName(strVal)
                If retVal.IsKnownColor = False Then retVal = background
                Return retVal
            End If
        Catch Ex_Err As Exception
            Return background
        End Try
    End Function

    ''' <summary>
    ''' Repeats s1 to fill roughly length3 at the appearance's font, with the count scaled by 1.55,
    ''' and centers the cell. Example: length3 100 with a measured width of 10 gives CInt(15.5) = 16
    ''' copies; a count below 1 gives an empty string.
    ''' </summary>
    Public Sub FillTextToWidth(ByVal s1 As String, ByVal length3 As Double, ByRef returnValue As Object, ByVal Gx3 As Graphics, ByRef AppObject As FarPoint.Win.Spread.Appearance)
        Dim strLen As Double = Gx3.MeasureString(s1, AppObject.Font).Width
        Dim numbersofchr As Integer = CInt(length3 / strLen * 1.55)
        If numbersofchr >= 1 Then
            returnValue = StrDup(numbersofchr, s1)
        Else
            returnValue = ""
        End If
        AppObject.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
    End Sub

    ''' <summary>
    ''' Builds c2f from a spec split on apostrophes by SeriesModule.SplitByAnyChar, whose return
    ''' becomes Priority. Section H becomes rule H, holding bounds, operators, a color and the
    ''' remaining format text. Example: "[&gt;=10][Red]0.00" gives LowerBound 10 with &gt;=, color
    ''' Red and text 0.00. Any exception is swallowed, leaving c2f filled only up to that point.
    ''' </summary>
    Public Sub ParseFormatSpec(ByVal s1 As String, ByRef c2f As Values.NumberFormat2)
        Dim ary(0) As String
        Dim aryOp(0) As String
        Dim colorVar As Color
        Dim parsedColor As Color
        Dim blln As Boolean
        Dim int演算子 As Integer
        Dim strFor As String
        Dim strOp As String
        Dim strComp As String
        Dim i_1 As Integer

        Try
            blln = False
            s1 = Trim(s1)
            ' blln marks a spec that holds a bracket together with a comparison sign or AND. Only
            ' specs without it get the positional prefixes below.
            If InStr(s1, "[") Or InStr(s1, "]") Then
                If InStr(s1, ">") Or InStr(s1, "<") Or InStr(s1, "=") Or InStr(UCase(s1), "AND") Then
                    blln = True
                End If
            End If
            c2f.Priority = SeriesModule.SplitByAnyChar(s1, "'", ary)

            ReDim c2f.Rules(c2f.Priority)
            ' colorVar is never assigned, so it stays the empty Color and serves throughout as the
            ' no-color value that ParseColor falls back to.
            c2f.DefaultForeColor = colorVar
            ' For a spec with several sections and no conditions, at most four sections are kept.
            ' Each gets a leading character: "[" on the first, "]" on the second and fourth, ")"
            ' on the third.
            If c2f.Priority > 1 And blln = False Then
                If c2f.Priority > 4 Then
                    c2f.Priority = 4
                    ReDim Preserve ary(4)
                End If
                Select Case c2f.Priority
                    Case 2
                        ary(1) = "[" & ary(1)
                        ary(2) = "]" & ary(2)
                    Case 3
                        ary(1) = "[" & ary(1)
                        ary(2) = "]" & ary(2)
                        ary(3) = ")" & ary(3)
                    Case 4
                        ary(1) = "[" & ary(1)
                        ary(2) = "]" & ary(2)
                        ary(3) = ")" & ary(3)
                        ary(4) = "]" & ary(4)
                End Select
            End If
            ' Every rule starts as an unconditional >= Double.MinValue and <= Double.MaxValue
            ' range, so a section with no condition accepts every numeric value.
            For H As Integer = 1 To c2f.Priority
                c2f.Rules(H).LowerBound = Double.MinValue
                c2f.Rules(H).UpperBound = Double.MaxValue
                c2f.Rules(H).LowerOperator = FarPoint.Win.Spread.ComparisonOperator.GreaterThanOrEqualTo
                c2f.Rules(H).UpperOperator = FarPoint.Win.Spread.ComparisonOperator.LessThanOrEqualTo
                c2f.Rules(H).Color = colorVar
                strFor = ary(H)
                int演算子 = InStr(strFor, "[")
                strOp = ""
                If int演算子 > 0 Then
                    ' Each pass cuts one [..] token out of strFor and appends its trimmed content
                    ' to strOp, followed by the literal text "new line" that is later passed to
                    ' SplitByAnyChar. A "[" with no "]" gives the current rule inverted bounds
                    ' that cannot both pass, then leaves the sub, so later sections stay unparsed.
                    Do While int演算子 <> 0
                        Dim endOp As Integer = InStr(strFor, "]")
                        If endOp = 0 Then
                            c2f.Rules(H).UpperBound = Double.MinValue
                            c2f.Rules(H).LowerBound = Double.MaxValue
                            Exit Sub
                        End If
                        strComp = Mid(strFor, int演算子 + 1, endOp - int演算子 - 1)
                        strOp = strOp & Trim(strComp) & "new line"
                        strFor = Trim(Replace(strFor, "[" & strComp & "]", ""))
                        int演算子 = InStr(strFor, "[")
                    Loop
                    i_1 = SeriesModule.SplitByAnyChar(strOp, "new line", aryOp) - 1
                    For j As Integer = 1 To i_1
                        ' Two-character operators are tested before the one-character ones that
                        ' would also match inside them, ">=" and "<=" before ">", "<" and "=", and
                        ' "<>" before "=". The bound is everything after the first one or two
                        ' characters, so ">=10" gives 10; this assumes the operator leads the
                        ' token.
                        If InStr(aryOp(j), ">=") <> 0 Then
                            c2f.Rules(H).LowerBound = Microsoft.VisualBasic.Right(aryOp(j), Len(aryOp(j)) - 2)
                            c2f.Rules(H).LowerOperator = FarPoint.Win.Spread.ComparisonOperator.GreaterThanOrEqualTo
                        ElseIf InStr(aryOp(j), "<=") <> 0 Then
                            c2f.Rules(H).UpperBound = Microsoft.VisualBasic.Right(aryOp(j), Len(aryOp(j)) - 2)
                            c2f.Rules(H).UpperOperator = FarPoint.Win.Spread.ComparisonOperator.LessThanOrEqualTo
                        ElseIf InStr(aryOp(j), "<>") <> 0 Then
                            c2f.Rules(H).UpperBound = Microsoft.VisualBasic.Right(aryOp(j), Len(aryOp(j)) - 2)
                            c2f.Rules(H).LowerBound = c2f.Rules(H).UpperBound
                            c2f.Rules(H).UpperOperator = FarPoint.Win.Spread.ComparisonOperator.NotEqualTo
                            c2f.Rules(H).LowerOperator = FarPoint.Win.Spread.ComparisonOperator.NotEqualTo
                        ElseIf InStr(aryOp(j), "=") <> 0 Then
                            c2f.Rules(H).UpperBound = Microsoft.VisualBasic.Right(aryOp(j), Len(aryOp(j)) - 1)
                            c2f.Rules(H).LowerBound = c2f.Rules(H).UpperBound
                            c2f.Rules(H).UpperOperator = FarPoint.Win.Spread.ComparisonOperator.EqualTo
                            c2f.Rules(H).LowerOperator = FarPoint.Win.Spread.ComparisonOperator.EqualTo
                        ElseIf InStr(aryOp(j), ">") <> 0 Then
                            c2f.Rules(H).LowerBound = Microsoft.VisualBasic.Right(aryOp(j), Len(aryOp(j)) - 1)
                            c2f.Rules(H).LowerOperator = FarPoint.Win.Spread.ComparisonOperator.GreaterThan
                        ElseIf InStr(aryOp(j), "<") <> 0 Then
                            c2f.Rules(H).UpperBound = Microsoft.VisualBasic.Right(aryOp(j), Len(aryOp(j)) - 1)
                            c2f.Rules(H).UpperOperator = FarPoint.Win.Spread.ComparisonOperator.LessThan
                        ElseIf UCase(aryOp(j)) = "WHITESPACE" Then

                            ' A WHITESPACE token gives the rule inverted bounds so it matches no
                            ' value. Any token in this section that parses as a color becomes
                            ' DefaultForeColor and clears the rule's LowerOperator.
                            c2f.Rules(H).UpperBound = Double.MinValue
                            c2f.Rules(H).LowerBound = Double.MaxValue
                            For k As Integer = 1 To i_1
                                parsedColor = ParseColor(aryOp(k), colorVar)
                                If parsedColor <> colorVar Then
                                    c2f.DefaultForeColor = parsedColor
                                    c2f.Rules(H).LowerOperator = Nothing
                                End If
                            Next
                        Else
                            ' Any other token is read as a color; an unparsable one leaves the
                            ' empty Color, which ApplyConditionalFormat treats as no color.
                            c2f.Rules(H).Color = ParseColor(aryOp(j), colorVar)
                        End If
                    Next
                End If

                ' A section made only of bracketed tokens gets the General format.
                If strFor = "" Then
                    strFor = "General"
                End If
                ' Applies only to rules whose upper bound is 0 or less. A parenthesized format is
                ' prefixed with an apostrophe and a leading minus is dropped. Example: "[<0]-0.00"
                ' gives UpperBound 0 and text 0.00.
                If c2f.Rules(H).UpperBound <= 0 Then
                    If Left(strFor, 1) = "(" And Microsoft.VisualBasic.Right(strFor, 1) = ")" Then
                        strFor = "'" & strFor
                    ElseIf Left(strFor, 1) = "-" Then
                        strFor = Microsoft.VisualBasic.Right(strFor, Len(strFor) - 1)
                    End If
                End If
                'formatting check
                Dim v452 As String
                ' Trial formats of Double.MaxValue, Double.MinValue and 0 test whether Format
                ' accepts strFor. If any of them throws, "#,##0.00" is put in front of the text;
                ' the results themselves are discarded.
                Try
                    v452 = Format(Double.MaxValue, strFor)
                    v452 = Format(Double.MinValue, strFor)
                    v452 = Format(0.0, strFor)
                Catch exi As Exception
                    strFor = "#,##0.00" & strFor
                End Try
                c2f.Rules(H).Text = strFor
            Next

        Catch Ex_Err As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Classifies only the first character of str by its code and returns 1 or 0. str must not be
    ''' empty, since Asc raises an error on an empty string. A digit returns 1 only when idx is 0.
    ''' </summary>
    Public Function IsIdentifierChar(ByRef str As String, ByRef idx As Integer) As Integer
        Dim char_code As Integer
        char_code = Asc(str)
        Select Case char_code
            Case 48 To 57
                ' Digit.
                If idx <> 0 Then
                    Return 0
                Else
                    Return 1
                End If
            Case 65 To 90
                ' Uppercase.
                Return 1
            Case 95, 97 To 122
                ' Underscore and lowercase.
                Return 1
            Case 178, 179, 181, 192 To 246, 248 To 255
                ' Accented characters.
                Return 1
            Case Else
                ' Anything else.
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Converts a raw cell value according to FmtLvl. In every branch that tests for a number,
    ''' -1.7E+308 becomes Nothing. Primary yields a Double, a ParseCellInput result, or a string,
    ''' with empty text becoming Nothing. Secondary keeps numbers as strings. Any exception returns
    ''' val converted to a string.
    ''' </summary>
    Function ConvertCellValue(ByVal val As Object, ByVal FmtLvl As Values.DataKind) As Object
        Try
            Select Case FmtLvl
                Case Values.DataKind.Primary
                    If IsNumeric(val) Then
                        val = CDbl(val)
                        If val = -1.7E+308 Then val = Nothing
                    ElseIf InStr(CStr(val), GlobalSettings.PrinterPort) > 0 Then
                        val = ParseCellInput(CStr(val), False)
                    Else
                        val = CStr(val)
                        If val = "" Then val = Nothing
                    End If
                Case Values.DataKind.Secondary
                    If IsNumeric(val) Then
                        If CDbl(val) = -1.7E+308 Then
                            val = Nothing
                        Else
                            val = CStr(val)
                        End If
                    Else
                        val = CStr(val)
                        If val = "" Then val = Nothing
                    End If
                Case Values.DataKind.Tertiary
                    ' Strings and other values are tested in opposite order. A numeric string
                    ' becomes a date through FromOADate before any date parse, while a non-string
                    ' is first tried as a date and only then as a number. A failed FromOADate
                    ' leaves val unchanged.
                    Dim Vt As VariantType = VarType(val)
                    If Vt = VariantType.String Then
                        If IsNumeric(val) Then
                            If CDbl(val) = -1.7E+308 Then
                                val = Nothing
                            Else
                                Try
                                    val = Date.FromOADate(CDbl(val))
                                Catch ex As Exception
                                End Try
                            End If
                        ElseIf ProcDataHelpers.IsDateValue(val) Then
                            val = CDate(val)
                        End If
                    Else
                        If ProcDataHelpers.IsDateValue(val) Then
                            val = CDate(val)
                        ElseIf IsNumeric(val) Then
                            If CDbl(val) = -1.7E+308 Then
                                val = Nothing
                            Else
                                Try
                                    val = Date.FromOADate(CDbl(val))
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
            End Select
        Catch Ex_Err As Exception
            val = CStr(val)
        End Try
        Return val
    End Function


    ''' <summary>
    ''' Passes v through ProcDataHelpers.StripQuotedText, then removes one
    ''' GlobalSettings.PrinterPort occurrence found at the end, at the start or right after a
    ''' leading minus. A numeric remainder is divided by 100. Example: "-", the marker, then "3"
    ''' becomes "-3" and returns -0.03; "-5" stays "-5" and returns -0.05.
    ''' </summary>
    Function ParseCellInput(ByVal v As String, ByVal treatAsNumeric As Boolean) As Object
        Dim val As String = ProcDataHelpers.StripQuotedText(v)
        Dim returnValue As Object

        Try
            If val.Length > 0 Then
                If Right(val, 1) = GlobalSettings.PrinterPort Then
                    val = Left(val, val.Length - 1)
                ElseIf Left(val, 1) = GlobalSettings.PrinterPort Then
                    val = Right(val, val.Length - 1)
                ElseIf Left(val, 1) = "-" Then
                    val = Right(val, val.Length - 1)
                    If Left(val, 1) = GlobalSettings.PrinterPort Then
                        val = "-" & Right(val, val.Length - 1)
                    Else
                        val = "-" & val
                    End If

                End If
                If IsNumeric(val) Then
                    returnValue = CDbl(val) / CDbl(100)
                Else
                    If treatAsNumeric Then
                        returnValue = -1.7E+308
                    Else
                        ' Non-numeric text is returned as the original v rather than the stripped
                        ' val, with empty text becoming Nothing.
                        returnValue = v
                        If returnValue = "" Then
                            returnValue = Nothing
                        End If
                    End If
                End If
            Else
                returnValue = Nothing
            End If

        Catch ex As Exception
            returnValue = Nothing
        End Try

        ' With treatAsNumeric, every non-numeric or Nothing result, including one set by the
        ' Catch, becomes -1.7E+308, the value ConvertCellValue maps to Nothing.
        If treatAsNumeric Then
            If IsNumeric(returnValue) = False Then returnValue = -1.7E+308
            If returnValue Is Nothing Then returnValue = -1.7E+308
        End If
        Return returnValue

    End Function

    ''' <summary>
    ''' Returns True unless the cell holds a non-empty value. row and ColTest must be above 0 and no
    ''' greater than the sheet's counts; any index outside that range, including 0, also counts as
    ''' empty. Nothing and the empty string count as empty, while any other value, such as 0, does
    ''' not.
    ''' </summary>
    Public Function IsCellEmpty(ByVal SV As FarPoint.Win.Spread.SheetView, ByVal row As Integer, ByVal ColTest As Integer) As Boolean
        Dim vt As VariantType = VariantType.Empty
        If row > 0 And ColTest > 0 And row <= SV.RowCount And ColTest <= SV.ColumnCount Then
            Dim o As Object = ProcDataHelpers.GetCellValue(SV, row, ColTest)
            If o IsNot Nothing Then
                vt = VarType(o)
                If vt = VariantType.String Then
                    If o = "" Then vt = VariantType.Empty
                End If
            Else
                vt = VariantType.Empty
            End If
            If vt <> VariantType.Empty Then Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Maps Nothing to "" and returns any other value unchanged.
    ''' </summary>
    Function NullToEmptyString(v As Object) As Object
        If v Is Nothing Then Return ""
        Return v
    End Function
    ''' <summary>
    ''' Empties both the undo and the redo history of the spread, skipping either list when it is
    ''' Nothing.
    ''' </summary>
    Friend Sub ClearUndoRedo(ByRef SP_Master As FarPoint.Win.Spread.FpSpread)
        If SP_Master.UndoManager.UndoList IsNot Nothing Then SP_Master.UndoManager.UndoList.Clear()
        If SP_Master.UndoManager.RedoList IsNot Nothing Then SP_Master.UndoManager.RedoList.Clear()
    End Sub

End Module
End Namespace
