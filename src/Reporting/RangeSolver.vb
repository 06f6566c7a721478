' Opens analysis windows and panels by procedure number, turns range or list text into numeric
' value arrays, builds delimited key strings, and drives the enable, disable and hide logic of
' dynamic panel controls. OpenPanel counts open procedures through TotalChildCount and
' GlobalSettings.ProcedureEntries, then either reuses a factory form or builds a PanelFrm kept in
' GlobalSettings.OpenPanels. For panels, ParsePanelChildren must run first: it fills each object's
' per-option ChildIndex tables and links every child back to its parents. HandlePanelAction then
' picks an option from a control's value and calls ApplyPanelState, which recurses through the
' children and uses SaveOrRestoreEnabled to push a disabled or hidden state down and put the
' stored settings back. Values, Parts, Items, ChildIndex, Item and Parent are used from index 1.
Imports ZENDEZO

Namespace Reporting
    Module RangeSolver

        ''' <summary>
        ''' Procedure numbers that OpenPanel sends to dedicated factory forms instead of a generic
        ''' PanelFrm, and that HasPanelName rejects.
        ''' </summary>
        Public Enum FormCode As Integer
            ProbCalc = 72
            Sigma = 137
            ChiSquare = 138
            OddsRatio = 144
            Survive = 139
            Grd = 140
            Macro = 200
        End Enum

        ''' <summary>
        ''' Sums OpenCount over procedure slots 1 to MaxProcedureCount; OpenPanel compares the sum
        ''' against its limit of six. When each open procedure's OpenCount is 1, as OpenPanel sets
        ''' it, the sum equals the number of open procedures.
        ''' </summary>
        Public Function TotalChildCount() As Integer
            Dim Total As Integer = 0
            Dim I As Integer
            For I = 1 To GlobalSettings.MaxProcedureCount
                Total = Total + GlobalSettings.ProcedureEntries(I).OpenCount
            Next I
            Return Total
        End Function

        ''' <summary>
        ''' Shows the window for ProcId, creating it if needed. Returns False when ProcId is not
        ''' positive, when six procedures are already counted open and this one is not, or when a
        ''' generic procedure has no panel name.
        ''' </summary>
        Public Function OpenPanel(ByRef ProcId As Integer) As Boolean
            ShowWaitCursor()
            ' Zero or negative ids return at once, before any table lookup.
            If ProcId <= 0 Then
                Return False
            End If
            Dim Result As Boolean = True
            ' The limit applies only to a procedure whose OpenCount is 0. With six procedures
            ' open, reopening one of them passes, while a seventh is refused.
            If TotalChildCount() >= 6 And GlobalSettings.ProcedureEntries(ProcId).OpenCount = 0 Then
                ' The cursor is reset before the message box so the warning is not shown under the
                ' wait cursor.
                Cursor.Current = Cursors.Default
                MsgBox(StringTable.ReadString(533380), MsgBoxStyle.Exclamation, StringTable.ReadString(533600))
                Result = False
            Else
                ' The panel-opened event is logged only on the first opening, not when an already
                ' open window is brought forward again.
                If GlobalSettings.ProcedureEntries(ProcId).OpenCount = 0 Then
                    GlobalSettings.CurrentLicenseInfo.ErrorLog.Record(ErrorCodes.ErrorCategory.PanelOpened, ProcId)
                End If
                Dim Factory As AppHost.FormFactory
                Dim Frm As Form
                ' Each dedicated form goes through the same steps in order. The slot is marked
                ' open, the form is fetched from AppHost.Forms and shown through
                ' ShowAndRestoreForm, and then the same instance is passed back to the matching
                ' factory setter.
                Select Case ProcId
                    Case FormCode.ProbCalc
                        GlobalSettings.ProcedureEntries(ProcId).OpenCount = 1
                        Factory = AppHost.Forms
                        Frm = Factory.GetProbCalcForm()
                        ChartHelpers.ShowAndRestoreForm(Frm)
                        Factory.SetProbCalcForm(CType(Frm, ProbCalcFrm))
                    Case FormCode.Sigma
                        GlobalSettings.ProcedureEntries(ProcId).OpenCount = 1
                        Factory = AppHost.Forms
                        Frm = Factory.GetSigmaForm()
                        ChartHelpers.ShowAndRestoreForm(Frm)
                        Factory.SetSigmaForm(CType(Frm, SigmaFrm))
                    Case FormCode.ChiSquare
                        GlobalSettings.ProcedureEntries(ProcId).OpenCount = 1
                        Factory = AppHost.Forms
                        Frm = Factory.GetChiSquareForm()
                        ChartHelpers.ShowAndRestoreForm(Frm)
                        Factory.SetChiSquareForm(CType(Frm, ChiSquareFrm))
                    Case FormCode.OddsRatio
                        GlobalSettings.ProcedureEntries(ProcId).OpenCount = 1
                        Factory = AppHost.Forms
                        Frm = Factory.GetOddsRatioForm()
                        ChartHelpers.ShowAndRestoreForm(Frm)
                        Factory.SetOddsRatioForm(CType(Frm, OddsRatioFrm))
                    Case FormCode.Survive
                        GlobalSettings.ProcedureEntries(ProcId).OpenCount = 1
                        Factory = AppHost.Forms
                        Frm = Factory.GetSurviveForm()
                        ChartHelpers.ShowAndRestoreForm(Frm)
                        Factory.SetSurviveForm(CType(Frm, SurviveFrm))
                    Case FormCode.Grd
                        GlobalSettings.ProcedureEntries(ProcId).OpenCount = 1
                        Factory = AppHost.Forms
                        Frm = Factory.GetGrdForm()
                        ChartHelpers.ShowAndRestoreForm(Frm)
                        Factory.SetGrdForm(CType(Frm, GrdFrm))
                        ' Only the Grd procedure also opens the data-entry dialog, after its form
                        ' is shown.
                        AppHost.Forms.GetDataEntryToolForm().ShowEntryDialog()
                    Case FormCode.Macro
                        GlobalSettings.ProcedureEntries(ProcId).OpenCount = 1
                        Factory = AppHost.Forms
                        Frm = Factory.GetMacroForm()
                        ChartHelpers.ShowAndRestoreForm(Frm)
                        Factory.SetMacroForm(CType(Frm, MacroFrm))
                    ' For generic procedures, a PanelFrm is built and initialised only when the
                    ' slot is not yet open and the procedure has a panel name. An already open
                    ' slot skips construction and shows the form already stored in
                    ' GlobalSettings.OpenPanels.
                    Case Else
                        If GlobalSettings.ProcedureEntries(ProcId).OpenCount = 0 Then
                            If HasPanelName(ProcId) Then
                                GlobalSettings.ProcedureEntries(ProcId).OpenCount = 1
                                GlobalSettings.OpenPanels(ProcId) = New PanelFrm()
                                ' After each DoEvents the wait cursor is set again, because
                                ' processing pending messages can put the normal cursor back.
                                Application.DoEvents()
                                ShowWaitCursor()
                                With GlobalSettings.OpenPanels(ProcId)
                                    ' ProcIdNum is assigned before Panel_Init, so initialisation
                                    ' runs with the procedure number already set.
                                    .ProcIdNum = ProcId
                                    Application.DoEvents()
                                    ShowWaitCursor()
                                    .Panel_Init()
                                    Application.DoEvents()
                                    ShowWaitCursor()
                                End With
                            Else
                                ' Without a panel name nothing is created or shown, and OpenCount
                                ' stays 0.
                                Result = False
                            End If
                        End If
                        If Result Then
                            ChartHelpers.ShowAndRestoreForm(GlobalSettings.OpenPanels(ProcId))
                        End If
                End Select
            End If
            ' Restores the normal cursor after the window is shown or the open is refused.
            ShowDefaultCursor()
            Return Result
        End Function

        Public Sub ShowWaitCursor()
            Cursor.Current = Cursors.WaitCursor
        End Sub

        Public Sub ShowDefaultCursor()
            Cursor.Current = Cursors.Default
        End Sub

        ''' <summary>
        ''' Applies the lower bound first and the upper bound second, so with crossed bounds the
        ''' maximum wins. For example, Value 5 with MinValue 10 and MaxValue 3 becomes 10 and then
        ''' 3. The arguments are ByRef, but none of them is written.
        ''' </summary>
        Public Function ClampValue(ByRef Value As Double, ByRef MinValue As Double, ByRef MaxValue As Double) As Double
            Dim Result As Double = Value
            If Result < MinValue Then
                Result = MinValue
            End If
            If Result > MaxValue Then
                Result = MaxValue
            End If
            Return Result
        End Function

        ''' <summary>
        ''' Fills Values(1..n) from ValueText and returns n, or returns 0 with ErrMsg set on
        ''' failure; note that MaxValue comes before MinValue in the parameter list. When Abs(Mode)
        ''' equals SingleMode, the text is ignored and one value is produced. Otherwise the text is
        ''' either a plain list or a start, end and step range marked by two table keywords. A
        ''' negative Mode keeps the entered order instead of sorting.
        ''' </summary>
        Public Function ComputeStepValues(ByRef ValueText As String, ByRef MaxValue As Double, ByRef MinValue As Double, ByRef Values() As Double, ByRef Mode As Integer, ByRef SingleMode As Integer, ByRef ErrMsg As String) As Integer
            Dim ErrFlag As Integer
            Dim StepValue As Double
            Dim StepCount As Integer
            Dim EndValue, StartValue As Double
            Dim ByPos, Count, X As Integer
            Dim StepText As String
            Dim TextLen, MaxSteps As Integer
            Dim LastText, FirstText As String
            Dim NumValues As Integer

            ' In single mode the value is the midpoint: MinValue 0 and MaxValue 10 give 5. If the
            ' midpoint exceeds 1e50, as with MaxValue 1e300, MinValue + 10 is used instead, giving
            ' 10 for MinValue 0. ErrMsg is not cleared on this path.
            If Math.Abs(Mode) = SingleMode Then
                NumValues = 1
                ' ReDim gives indices 0..NumValues, and slot 0 stays unused.
                ReDim Values(NumValues)
                Values(1) = (MinValue + MaxValue) / 2
                If Values(1) > 1.0E+50 Then
                    Values(1) = MinValue + 10
                End If
                Count = NumValues
            Else
                Dim OrigText As String = ValueText
                ' Keywords are searched in the uppercased copy, while OrigText keeps the user's
                ' spelling for error messages.
                Dim UText As String = UCase(ValueText)
                Count = 0
                ErrMsg = ""
                ByPos = InStr(UText, StringTable.ReadString(533681))
                Dim ToPos As Integer = InStr(UText, StringTable.ReadString(533686))
                Dim Current As Double
                Dim DotPos, Decimals As Integer
                Dim Trunc As String
                ' Either keyword selects range syntax. Text with only one of the two keywords is
                ' rejected with the input quoted.
                If ByPos + ToPos > 0 Then
                    If ByPos = 0 Or ToPos = 0 Then
                        ErrMsg = ListSamples.Quote(OrigText, False) & StringTable.ReadString(533691)
                        Return Count
                    End If
                    ' FirstText is everything before the ToPos keyword. LastText runs from two
                    ' characters past that keyword up to the ByPos keyword, and StepText is
                    ' everything from two characters past the ByPos keyword. Each keyword is
                    ' therefore treated as two characters wide. If the ByPos keyword comes before
                    ' the ToPos keyword, LastText comes out empty and the text is rejected below.
                    TextLen = Len(UText)
                    If ToPos > 1 Then
                        FirstText = Left(UText, ToPos - 1)
                    Else
                        FirstText = ""
                    End If
                    If ByPos > ToPos + 2 Then
                        LastText = Mid(UText, ToPos + 2, ByPos - ToPos - 2)
                    Else
                        LastText = ""
                    End If
                    If TextLen > ByPos + 1 Then
                        StepText = Right(UText, TextLen - ByPos - 1)
                    Else
                        StepText = ""
                    End If
                    If FirstText = "" Or LastText = "" Or StepText = "" Then
                        ErrMsg = StringTable.ReadString(533774) & ListSamples.Quote(OrigText, False)
                        Return Count
                    End If
                    ' A step that parses to zero is rejected here; otherwise the loop below would
                    ' never move past StartValue.
                    If SpecialFunctions.ParseDouble(StepText) = 0 Then
                        ErrMsg = StringTable.ReadString(533819) & ListSamples.Quote(OrigText, False)
                        Return Count
                    End If
                    SpecialFunctions.ParseNumber(FirstText, StartValue, ErrFlag)
                    SpecialFunctions.ParseNumber(LastText, EndValue, ErrFlag)
                    ' Equal ends are rejected, so a range must span a nonzero width.
                    If EndValue = StartValue Then
                        ErrMsg = StringTable.ReadString(533874) & ListSamples.Quote(OrigText, False) & StringTable.ReadString(201514)
                        Return Count
                    End If
                    SpecialFunctions.ParseNumber(StepText, StepValue, ErrFlag)
                    ' Reversed ends are swapped and the step is made positive. For example, start
                    ' 10, end 1 and step -2 are handled as 1 to 10 by 2.
                    If StartValue > EndValue Then
                        SpecialFunctions.Swap(StartValue, EndValue)
                    End If
                    StepValue = Math.Abs(StepValue)
                    ' The loop counts how many steps it takes to reach or pass EndValue, capped at
                    ' 2010 iterations; StepCount starts at 0 by the VB default. For 1 to 2 by 0.5,
                    ' Current takes the values 1, 1.5 and 2, and StepCount ends at 3.
                    MaxSteps = 2010
                    Current = StartValue
                    Do
                        Current = StartValue + StepValue * StepCount
                        StepCount = StepCount + 1
                    Loop Until StepCount >= MaxSteps Or Current >= EndValue
                    ' Reaching the cap rejects ranges with 2010 or more points. For example, 0 to
                    ' 2009 by 1 is refused, while 0 to 2008 by 1 gives 2009 values.
                    If StepCount = MaxSteps Then
                        ErrMsg = StringTable.ReadString(533917) & ListSamples.Quote(OrigText, False) & StringTable.ReadString(201514)
                        Return Count
                    End If
                    ' If the last computed point overshot EndValue, it is dropped. For 1 to 2 by
                    ' 0.3, the loop stops at 2.2 with StepCount 5, so NumValues is 4: 1, 1.3, 1.6
                    ' and 1.9. An exact hit is kept, so 1 to 2 by 0.5 gives 3 values; the 1e-15
                    ' tolerance absorbs only tiny floating-point differences.
                    If Math.Abs(Current - EndValue) > 1.0E-15 Then
                        NumValues = StepCount - 1
                    Else
                        NumValues = StepCount
                    End If
                    Current = StartValue
                    Decimals = 0
                    ' Each of the three texts that contains GlobalSettings.PrinterName passes the
                    ' number of characters after that match, together with the running Decimals,
                    ' to SpecialFunctions.MeasureWidth. The result is capped at 16 and then
                    ' selects the format entry from GlobalSettings.RowHeaders.
                    DotPos = InStr(Trim(FirstText), GlobalSettings.PrinterName)
                    If DotPos > 0 Then
                        Decimals = SpecialFunctions.MeasureWidth(Trim(FirstText).Substring(DotPos).Length, Decimals)
                    End If
                    DotPos = InStr(Trim(LastText), GlobalSettings.PrinterName)
                    If DotPos > 0 Then
                        Decimals = SpecialFunctions.MeasureWidth(Trim(LastText).Substring(DotPos).Length, Decimals)
                    End If
                    DotPos = InStr(Trim(StepText), GlobalSettings.PrinterName)
                    If DotPos > 0 Then
                        Decimals = SpecialFunctions.MeasureWidth(Trim(StepText).Substring(DotPos).Length, Decimals)
                    End If
                    Decimals = SpecialFunctions.MinOf(Decimals, 16)
                    ' The generated points are rendered as text joined by a table separator. They
                    ' then go through the same split, parse, bounds and sort steps as a typed
                    ' list, so both syntaxes get the same validation.
                    UText = ""
                    For X = 1 To NumValues
                        ' Each point is computed from StartValue and its index rather than by
                        ' repeated addition, so rounding error does not build up across as many as
                        ' 2009 points.
                        Current = StartValue + StepValue * (X - 1)
                        UText = UText & ListSamples.FormatNumberValue(Current, GlobalSettings.RowHeaders(Decimals)) & StringTable.ReadString(50523)
                    Next X
                End If
                Dim List(0) As String
                ' NormalizeAndSplit returns the token count and fills List from index 1. Zero
                ' tokens, for example from blank text, give the empty-list message.
                NumValues = SeriesModule.NormalizeAndSplit(Trim(UText), List)
                If NumValues < 1 Then
                    ErrMsg = StringTable.ReadString(534002)
                Else
                    ReDim Values(NumValues)
                    For X = 1 To NumValues
                        ' The first token that fails to parse stops the method with a message
                        ' naming that token and quoting the whole input. Values has already been
                        ' resized at that point, but Count is still 0.
                        SpecialFunctions.ParseNumber(List(X), Values(X), ErrFlag)
                        If ErrFlag = 1 Then
                            ErrMsg = StringTable.ReadString(534079) & List(X) & StringTable.ReadString(534106) & ListSamples.Quote(OrigText, False) & StringTable.ReadString(201514)
                            Return Count
                        End If
                    Next X
                    For X = 1 To NumValues
                        ' Any value outside MinValue..MaxValue, bounds included, stops the method.
                        ' The message quotes the input only when there is more than one value, and
                        ' cuts it to 20 characters plus a table suffix, so a 30-character list
                        ' shows only its first 20.
                        If Math.Abs(Mode) <> SingleMode AndAlso (Values(X) < MinValue Or Values(X) > MaxValue) AndAlso OrigText IsNot Nothing Then
                            Trunc = OrigText
                            If Trunc.Length > 20 Then
                                Trunc = Left(Trunc, 20) & StringTable.ReadString(526554)
                            End If
                            ErrMsg = StringTable.ReadString(534115) & CStr(Values(X)) & StringTable.ReadString(534134) & If(NumValues > 1, StringTable.ReadString(534106) & ListSamples.Quote(Trunc, False) & StringTable.ReadString(201514), StringTable.ReadString(201514))
                            Return Count
                        End If
                    Next X
                    ' Sorting runs only when there are two or more values and Mode is not
                    ' negative; with a negative Mode the entered order is kept.
                    If NumValues > 1 And Mode >= 0 Then
                        ArraySorter.SortLeadingDoubles(NumValues, Values)
                    End If
                    Count = NumValues
                End If
            End If
            ' Count is still 0 on every error return, so callers must check the result or ErrMsg
            ' before reading Values.
            Return Count
        End Function

        ''' <summary>
        ''' Returns True only for a generic procedure id in 1..MaxProcedureCount whose PanelName is
        ''' not empty. The FormCode ids and out-of-range ids return False.
        ''' </summary>
        Public Function HasPanelName(ByVal ProcId As Integer) As Boolean
            Select Case ProcId
                Case FormCode.ProbCalc, FormCode.Sigma, FormCode.ChiSquare, FormCode.OddsRatio, FormCode.Survive, FormCode.Macro, FormCode.Grd
                    Return False
            End Select
            If ProcId > 0 And ProcId <= GlobalSettings.MaxProcedureCount Then
                If GlobalSettings.ProcedureEntries(ProcId).PanelName <> "" Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function

        ''' <summary>
        ''' Splits a trailing five-character style code off a label caption. Caption starts as the
        ''' full text with Bold and ColorIndex at 0, and a code is recognised only when the last
        ''' five characters begin with the table marker. Once recognised, those five characters are
        ''' removed from Caption.Text even if they turn out not to be numeric.
        ''' </summary>
        Public Sub ReadLabelCaption(ByRef Obj As Reporting2.PanelObjType, ByRef Caption As Reporting2.CaptionHolder)
            Dim Suffix As String
            Dim LabelText As String = Obj.LblCaption
            Caption.Text = LabelText
            Caption.Bold = 0
            Caption.ColorIndex = 0
            If Len(LabelText) > 0 Then
                If InStr(LabelText, StringTable.ReadString(534167)) <> 0 Then
                    Suffix = Right(LabelText, 5)
                    If Left(Suffix, 2) = StringTable.ReadString(534167) Then
                        Dim Code As Integer
                        ' Before the numeric test, every occurrence of another table string is
                        ' removed from the suffix.
                        ListSamples.RemoveAllOccurrences(Suffix, StringTable.ReadString(244246))
                        Caption.Text = Left(LabelText, Len(LabelText) - 5)
                        If IsNumeric(Suffix) Then
                            Code = CInt(SpecialFunctions.ParseDouble(Suffix))
                            ' A code of 205 gives ColorIndex 5 and Bold -1 (VB True), while 112
                            ' gives ColorIndex 12 and Bold 0. In both cases the raw code is stored
                            ' in Obj.LblColor, which ApplyPanelState later passes to
                            ' PanelLoader.GetStatusColor. Codes outside 100–120 and 200–220 leave
                            ' colour and bold at 0 and LblColor unchanged.
                            Select Case Code
                                Case 100 To 120
                                    Caption.ColorIndex = Code - 100
                                    Obj.LblColor = Code
                                    Caption.Bold = 0
                                Case 200 To 220
                                    Caption.ColorIndex = Code - 200
                                    Obj.LblColor = Code
                                    Caption.Bold = -1
                            End Select
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reads one or two integers from space-separated text: "5" sets both to 5, "3 7" gives 3
        ''' and 7, and tokens after the second are ignored. Tokens are parsed as doubles and
        ''' converted with CInt, so "2.6" becomes 3.
        ''' </summary>
        Public Sub ParseIntRange(ByRef RangeText As String, ByRef FirstValue As Integer, ByRef LastValue As Integer)
            Dim Count As Integer
            Dim Parts() As String
            Count = SeriesModule.SplitOnSpaces(RangeText, Parts)
            If Count = 1 Then
                FirstValue = CInt(SpecialFunctions.ParseDouble(RangeText))
                LastValue = FirstValue
            Else
                FirstValue = CInt(SpecialFunctions.ParseDouble(Parts(1)))
                LastValue = CInt(SpecialFunctions.ParseDouble(Parts(2)))
            End If
        End Sub

        ''' <summary>
        ''' Builds a key from ItemId, the fixed type number 79, Arg1 to Arg3, and Kind as an
        ''' integer, with each numeric field after ItemId preceded by the table separator. The fixed
        ''' table strings between Arg3 and Kind form the same tail used by FormatEqualsKey,
        ''' FormatSlashKey and FormatLessKey. Code that matches keys must reproduce this exact field
        ''' order.
        ''' </summary>
        Public Function FormatTypedKey(ByVal ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Kind As KMPlotFileModule.PlotKind) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(79)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534192)
            Key = Key & StringTable.ReadString(78222) & CStr(CInt(Kind))
            Return Key
        End Function

        ''' <summary>
        ''' Uses the same layout as FormatTypedKey, but with type number 61 and no trailing field.
        ''' ItemId is ByRef here but is only read.
        ''' </summary>
        Public Function FormatEqualsKey(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(61)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534192)
            Return Key
        End Function

        ''' <summary>
        ''' Uses type number 47. Arg4 is appended after the common tail and defaults to 0, so
        ''' leaving it out still produces a trailing separator followed by 0.
        ''' </summary>
        Public Function FormatSlashKey(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, Optional ByVal Arg4 As Integer = 0) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(47)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534192)
            Key = Key & StringTable.ReadString(78222) & Arg4.ToString()
            Return Key
        End Function

        ''' <summary>
        ''' Uses type number 83, with a tail that ends in table string 534215 instead of 534192;
        ''' nothing follows that tail.
        ''' </summary>
        Public Function FormatSumKey(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(83)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534215)
            Return Key
        End Function

        ''' <summary>
        ''' Shares the prefix and tail of FormatSumKey and adds a separator and Arg4, so for the
        ''' same arguments the two keys are identical up to that extra field.
        ''' </summary>
        Public Function FormatSumKeyExtended(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Arg4 As Integer) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(83)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534215)
            Key = Key & StringTable.ReadString(78222) & Arg4.ToString()
            Return Key
        End Function

        ''' <summary>
        ''' Uses type number 80 with the same 534215 tail as FormatSumKey, so the type number alone
        ''' tells the two apart.
        ''' </summary>
        Public Function FormatMeanKey(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(80)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534215)
            Return Key
        End Function

        ''' <summary>
        ''' Uses type number 84 rather than FormatMeanKey's 80, followed by the 534192 tail and
        ''' Arg4, so its keys differ from FormatMeanKey's from the type number on.
        ''' </summary>
        Public Function FormatMeanKeyExtended(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Arg4 As Integer) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(84)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534192)
            Key = Key & StringTable.ReadString(78222) & Arg4.ToString()
            Return Key
        End Function

        ''' <summary>
        ''' Uses type number 94. A nonzero Arg6 replaces table string 534181 with a separator and
        ''' Arg6, so Arg6 = 3 puts 3 where the other keys have that fixed string. Arg4 and Arg5
        ''' follow the tail and default to 0.
        ''' </summary>
        Public Function FormatCellKey(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, Optional ByVal Arg4 As Integer = 0, Optional ByVal Arg5 As Integer = 0, Optional ByVal Arg6 As Integer = 0) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(94)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            If Arg6 = 0 Then
                Key &= StringTable.ReadString(534181)
            Else
                Key = Key & StringTable.ReadString(78222) & Arg6.ToString()
            End If
            Key &= StringTable.ReadString(534192)
            Key = Key & StringTable.ReadString(78222) & Arg4.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg5.ToString()
            Return Key
        End Function

        ''' <summary>
        ''' Uses type number 60. Arg4 and Arg5 follow the common tail and are both 0 when left out.
        ''' </summary>
        Public Function FormatLessKey(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, Optional ByVal Arg4 As Integer = 0, Optional ByVal Arg5 As Integer = 0) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(60)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534192)
            Key = Key & StringTable.ReadString(78222) & Arg4.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg5.ToString()
            Return Key
        End Function

        ''' <summary>
        ''' Uses type number 78. The tail adds table string 534240 after 534215, before Arg4.
        ''' </summary>
        Public Function FormatCountKey(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Arg4 As Integer) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(78)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534172)
            Key &= StringTable.ReadString(534181)
            Key &= StringTable.ReadString(534215)
            Key &= StringTable.ReadString(534240)
            Key = Key & StringTable.ReadString(78222) & Arg4.ToString()
            Return Key
        End Function

        ''' <summary>
        ''' Uses type number 2 with its own tail strings. Unlike the other builders, it ends with a
        ''' separator after Arg4.
        ''' </summary>
        Public Function FormatTwoKey(ByRef ItemId As Integer, ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Arg4 As Integer) As String
            Dim Key As String = ItemId.ToString()
            Key = Key & StringTable.ReadString(78222) & CStr(2)
            Key = Key & StringTable.ReadString(78222) & Arg1.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg2.ToString()
            Key = Key & StringTable.ReadString(78222) & Arg3.ToString()
            Key &= StringTable.ReadString(534247)
            Key &= StringTable.ReadString(534247)
            Key &= StringTable.ReadString(534254)
            Key = Key & StringTable.ReadString(78222) & Arg4.ToString()
            Key &= StringTable.ReadString(78222)
            Return Key
        End Function

        ''' <summary>
        ''' Derives the selected option from the first value V(0) when the object has children: 2
        ''' selects the second ChildIndex set, 1 the first, and 0 none. ChildType 0 compares the
        ''' trimmed, uppercased text to a table string, ChildType 1 tests for non-empty text, and
        ''' ChildType 2 also requires Val to be nonzero. So "0" and "abc" give 1, while "3.5" gives
        ''' 2. Any other ChildType, or NChild 0, gives 0.
        ''' </summary>
        Public Sub UpdateCurrentOption(ByRef Obj As Reporting2.PanelObjType)
            If Obj.NChild > 0 Then
                Select Case Obj.ChildType
                    Case 0
                        If UCase(Trim(CStr(Obj.V(0)))) = StringTable.ReadString(534265) Then
                            Obj.CurrentOption = 2
                        Else
                            Obj.CurrentOption = 1
                        End If
                    Case 1
                        If Len(Trim(CStr(Obj.V(0)))) > 0 Then
                            Obj.CurrentOption = 2
                        Else
                            Obj.CurrentOption = 1
                        End If
                    Case 2
                        If Len(Trim(CStr(Obj.V(0)))) > 0 Then
                            If Val(Obj.V(0)) <> 0 Then
                                Obj.CurrentOption = 2
                            Else
                                Obj.CurrentOption = 1
                            End If
                        Else
                            Obj.CurrentOption = 1
                        End If
                    Case Else
                        Obj.CurrentOption = 0
                End Select
            Else
                Obj.CurrentOption = 0
            End If
        End Sub

        ''' <summary>
        ''' Parses an object's dependency text into per-option child tables. An optional first
        ''' section, split on the 306732 characters, lists child numbers to hide. The body is split
        ''' on the 37484 characters into one part per option and may start with a header giving
        ''' ChildType. Every option gets an entry for each distinct child number mentioned anywhere,
        ''' and each child is then linked back to this object as a parent.
        ''' </summary>
        Public Sub ParsePanelChildren(ByRef PanelText As String, ByRef Index As Integer, ByRef Objs() As Reporting2.PanelObjType)
            Dim Parts() As String
            Dim Items() As String
            Dim M As Integer
            Dim ChildIdx As Short
            Dim R, X, Y, NumValues, NumSections, NumDistinct As Integer
            Dim Body As String
            Dim Sections() As String
            Dim Distinct() As Double
            ' AllValues holds at most 5000 tokens across all options, at indices 1..5000.
            Dim AllValues(5000) As Double
            NumSections = SeriesModule.SplitByAnyChar(PanelText, StringTable.ReadString(306732), Sections)
            Dim Value As Double
            Dim NumHide As Integer
            Dim HideParts() As String
            Dim NumHidden, K As Integer
            ' Only exactly two sections turn on the hide list. With one section, or with three or
            ' more, the whole text is used as the body.
            If NumSections = 2 Then
                Body = Trim(Sections(2))
                NumHide = SeriesModule.SplitOnSpaces(Trim(Sections(1)), HideParts)
                If NumHide >= 1 Then
                    Objs(Index).XHideFlag = True
                    ReDim Objs(Index).XHide(NumHide)
                    NumHidden = 0
                    ' Non-numeric tokens are skipped, negative numbers are stored as positive, and
                    ' XHide is then shrunk to the count kept; "4 x -6" keeps 4 and 6. XHideFlag
                    ' stays True even if no token was kept.
                    For K = 1 To NumHide
                        If IsNumeric(HideParts(K)) Then
                            NumHidden = NumHidden + 1
                            Objs(Index).XHide(NumHidden) = CInt(Math.Abs(Val(HideParts(K))))
                        End If
                    Next K
                    Objs(Index).NumXHide = NumHidden
                    ReDim Preserve Objs(Index).XHide(Objs(Index).NumXHide)
                End If
            Else
                Body = Trim(PanelText)
            End If
            ' An empty body leaves NChild at 0 and creates no ChildIndex tables, although a hide
            ' list may already have been stored.
            If Len(Body) = 0 Then
                Objs(Index).NChild = 0
                Exit Sub
            End If
            Objs(Index).NChild = SeriesModule.SplitByAnyChar(Body, StringTable.ReadString(37484), Parts)
            ReDim Objs(Index).ChildIndex(Objs(Index).NChild)
            If Objs(Index).NChild > 0 Then
                ' A leading header marker means the first part is the ChildType rather than an
                ' option. Both marker strings are stripped, Val gives the type, and the remaining
                ' parts are shifted down one so that Parts(1) is the first option.
                If Left(Body, 1) = StringTable.ReadString(306726) Then
                    ListSamples.RemoveAllOccurrences(Parts(1), StringTable.ReadString(306726))
                    ListSamples.RemoveAllOccurrences(Parts(1), StringTable.ReadString(383035))
                    Objs(Index).ChildType = CInt(Val(Parts(1)))
                    Objs(Index).NChild = Objs(Index).NChild - 1
                    ReDim Items(Objs(Index).NChild)
                    For M = 1 To Objs(Index).NChild
                        Items(M) = Parts(M + 1)
                    Next M
                    ReDim Parts(Objs(Index).NChild)
                    For M = 1 To Objs(Index).NChild
                        Parts(M) = Items(M)
                    Next M
                Else
                    Objs(Index).ChildType = 0
                End If
            End If
            NumValues = 0
            ' Collects every token of every option as an absolute integer, so a child written as
            ' -4 in one option and 4 in another is one child.
            For M = 1 To Objs(Index).NChild
                Y = SeriesModule.SplitOnSpaces(Parts(M), Items)
                For R = 1 To Y
                    NumValues = NumValues + 1
                    X = CInt(Math.Abs(Val(Items(R))))
                    AllValues(NumValues) = X
                Next R
            Next M
            ReDim Preserve AllValues(NumValues)
            ' ExtractDistinctValues reduces the collected tokens to NumDistinct child numbers in
            ' Distinct.
            ChartHelpers.ExtractDistinctValues(NumValues, AllValues, NumDistinct, Distinct)
            For M = 1 To Objs(Index).NChild
                With Objs(Index).ChildIndex(M)
                    Y = SeriesModule.SplitOnSpaces(Parts(M), Items)
                    .NItem = NumDistinct
                    ' Each option gets its own new array with one item per distinct child, all
                    ' starting with Enabled 1, so editing one option's flags leaves the others
                    ' unchanged.
                    .Item = New Reporting2.ChildDetailType(NumDistinct) {}
                    For R = 1 To NumDistinct
                        .Item(R).Index = CShort(Distinct(R))
                        .Item(R).Enabled = 1
                    Next R
                    ' Tokens in an option mark their child: a positive number sets Enabled to 0, a
                    ' negative one sets -1, and children not mentioned keep 1. For options "3 -4"
                    ' and "5", option 1 gives 3→0, 4→-1, 5→1, and option 2 gives 3→1, 4→1, 5→0.
                    ' The slot changed is the one FindUpperBracket returns for the value in
                    ' Distinct.
                    For R = 1 To Y
                        Value = Val(Items(R))
                        If Value < 0 Then
                            Value = -Value
                            X = DuplicateChecker.FindUpperBracket(NumDistinct, Distinct, Value)
                            .Item(X).Enabled = -1
                        Else
                            X = DuplicateChecker.FindUpperBracket(NumDistinct, Distinct, Value)
                            .Item(X).Enabled = 0
                        End If
                    Next R
                End With
            Next M
            ' Only option 1 is walked, because every option's table lists the same distinct
            ' children, so each child gets this object added once. Parent grows by one slot when
            ' NParent reaches MParent. Calling this twice for the same Index adds the same parent
            ' twice.
            For M = 1 To 1
                For R = 1 To Objs(Index).ChildIndex(M).NItem
                    ChildIdx = Objs(Index).ChildIndex(M).Item(R).Index
                    If Objs(ChildIdx).NParent >= Objs(ChildIdx).MParent Then
                        Objs(ChildIdx).MParent = Objs(ChildIdx).MParent + 1
                        ReDim Preserve Objs(ChildIdx).Parent(Objs(ChildIdx).MParent)
                    End If
                    Objs(ChildIdx).NParent = Objs(ChildIdx).NParent + 1
                    X = Objs(ChildIdx).NParent
                    Objs(ChildIdx).Parent(X).Index = CShort(Index)
                Next R
            Next M
        End Sub

        ''' <summary>
        ''' With Mode 0, copies each item's Enabled into Saved, resized to NItem, and overwrites it
        ''' with NewState. With any other Mode, copies Saved back. A restore must use the Saved
        ''' array filled by the matching Mode 0 call on the same child table. ApplyPanelState wraps
        ''' its recursive calls in this pair, so a child's state reaches the child's own children
        ''' and their stored per-option values return afterwards.
        ''' </summary>
        Public Sub SaveOrRestoreEnabled(ByRef Mode As Integer, ByRef NewState As Integer, ByRef Child As Reporting2.ChildIndexType, ByRef Saved() As Integer)
            Dim J As Integer
            If Mode = 0 Then
                ReDim Saved(Child.NItem)
                For J = 1 To Child.NItem
                    Saved(J) = Child.Item(J).Enabled
                    Child.Item(J).Enabled = NewState
                Next J
            Else
                For J = 1 To Child.NItem
                    Child.Item(J).Enabled = Saved(J)
                Next J
            End If
        End Sub

        ''' <summary>
        ''' Applies the current option of object ObjIdx to its children, and recursively to theirs.
        ''' Enabled 1 means shown and usable, 0 means shown but disabled, and -1 means hidden. The
        ''' method returns at once for index 0, for no selected option, or for no children. Each
        ''' call has its own Saved array, so nested calls made between a save and a restore do not
        ''' overwrite it.
        ''' </summary>
        Public Sub ApplyPanelState(ByRef ObjIdx As Short, ByRef Objs() As Reporting2.PanelObjType, ByRef Frm As PanelFrm)
            If ObjIdx = 0 Then
                Exit Sub
            End If
            If Objs(ObjIdx).CurrentOption = 0 Then
                Exit Sub
            End If
            If Objs(ObjIdx).NChild = 0 Then
                Exit Sub
            End If
            ' From here on, a runtime error in any statement continues at the next statement
            ' instead of leaving the method, so one failing control update does not stop the rest.
            On Error Resume Next
            ' Both colour pairs are OLE colour values indexed by Math.Abs(State): slot 0 for
            ' disabled or hidden children and slot 1 for enabled ones.
            Dim BackColors(1) As Integer
            Dim J, M As Integer
            Dim Saved() As Integer
            Dim State As Integer
            Dim ForeColors(1) As Integer
            BackColors(0) = &H8000000F
            ForeColors(0) = &H80000011
            BackColors(1) = &H80000005
            ForeColors(1) = &H80000012
            Dim X, Y, Z As Integer
            Dim ChildIdx, ParentIdx As Short
            Dim Hidden As Boolean
            Dim H1, H2, H3 As Integer
            For X = 1 To Objs(ObjIdx).ChildIndex(Objs(ObjIdx).CurrentOption).NItem
                ChildIdx = Objs(ObjIdx).ChildIndex(Objs(ObjIdx).CurrentOption).Item(X).Index
                Hidden = False
                ' The hide list is checked only when this object is itself hidden (Enabled -1). A
                ' listed child has ChildIdx set to 0 and is skipped entirely, so it keeps its
                ' previous state.
                If Objs(ObjIdx).Enabled = -1 Then
                    If Objs(ObjIdx).XHideFlag Then
                        For H1 = 1 To Objs(ObjIdx).NumXHide
                            If ChildIdx = Objs(ObjIdx).XHide(H1) Then
                                ChildIdx = 0
                                Hidden = True
                                Exit For
                            End If
                        Next H1
                    End If
                End If
                If ChildIdx > 0 Then
                    ' State starts from this object's option table, and Disabled records whether
                    ' that state is anything other than fully enabled.
                    State = Objs(ObjIdx).ChildIndex(Objs(ObjIdx).CurrentOption).Item(X).Enabled
                    If State <> 1 Then
                        Objs(ChildIdx).Disabled = 1
                    Else
                        Objs(ChildIdx).Disabled = 0
                    End If
                    ' Every parent of the child, including ObjIdx itself, can make the state
                    ' stricter. A parent that is not enabled passes its own Enabled value down,
                    ' unless the child appears in that parent's hide list.
                    For Y = 1 To Objs(ChildIdx).NParent
                        ParentIdx = Objs(ChildIdx).Parent(Y).Index
                        If Objs(ParentIdx).Enabled <> 1 Then
                            Hidden = False
                            If Objs(ParentIdx).XHideFlag Then
                                For H2 = 1 To Objs(ParentIdx).NumXHide
                                    If ChildIdx = Objs(ParentIdx).XHide(H2) Then
                                        Hidden = True
                                        Exit For
                                    End If
                                Next H2
                            End If
                            If Not Hidden Then
                                State = Objs(ParentIdx).Enabled
                            End If
                        Else
                            ' An enabled parent is checked through its current option. A child
                            ' still enabled takes that parent's 0 or -1 setting, unless both that
                            ' parent and ObjIdx have hide lists and the child is in the parent's
                            ' list. A child disabled so far becomes hidden if that parent hides
                            ' it. The scan stops once the child is found.
                            M = Objs(ParentIdx).CurrentOption
                            For Z = 1 To Objs(ParentIdx).ChildIndex(M).NItem
                                If ChildIdx = Objs(ParentIdx).ChildIndex(M).Item(Z).Index Then
                                    If State = 1 Then
                                        If Objs(ParentIdx).ChildIndex(M).Item(Z).Enabled <> 1 Then
                                            Hidden = False
                                            If Objs(ParentIdx).XHideFlag And Objs(ObjIdx).XHideFlag Then
                                                For H3 = 1 To Objs(ParentIdx).NumXHide
                                                    If ChildIdx = Objs(ParentIdx).XHide(H3) Then
                                                        Hidden = True
                                                        Exit For
                                                    End If
                                                Next H3
                                            End If
                                            If Not Hidden Then
                                                State = Objs(ParentIdx).ChildIndex(M).Item(Z).Enabled
                                            End If
                                        End If
                                    ElseIf State = 0 Then
                                        If Objs(ParentIdx).ChildIndex(M).Item(Z).Enabled = -1 Then
                                            State = -1
                                        End If
                                    End If
                                    Exit For
                                End If
                            Next Z
                        End If
                    Next Y
                    ' The layout step for the child's page (Steps index Page + 1) is checked when
                    ' the child becomes hidden, or when a child that was hidden becomes enabled.
                    ' Objs(ChildIdx).Enabled still holds the old state here, which is why it is
                    ' written only afterwards.
                    If State = -1 Then
                        Frm.Layout2.Steps(Objs(ChildIdx).Page + 1).IsChecked = True
                    ElseIf State = 1 And Objs(ChildIdx).Enabled = -1 Then
                        Frm.Layout2.Steps(Objs(ChildIdx).Page + 1).IsChecked = True
                    End If
                    ' Enabled is written before the control loop because the recursive calls read
                    ' it, both for the hide-list test and when this child is a parent of others.
                    Objs(ChildIdx).Enabled = State
                    ' Each control record of the child is updated by its type. Wherever a branch
                    ' sets them, Enabled means State is not 0, Visible means State is not -1, and
                    ' colours come from slot Math.Abs(State).
                    For J = 1 To Objs(ChildIdx).NumControls
                        Select Case Objs(ChildIdx).ControlType(J)
                            Case 0
                                Frm.Combobox1(ChildIdx).BackColor = ColorTranslator.FromOle(BackColors(Math.Abs(State)))
                                Frm.Combobox1(ChildIdx).Enabled = State <> 0
                                Frm.Combobox1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                ' For a child that is not fully enabled, its own child table is
                                ' forced to the same State, applied, and then restored, so hiding
                                ' or disabling reaches its children without losing their
                                ' per-option settings. An enabled child is applied again with its
                                ' stored settings, and ApplyPanelState returns at once if that
                                ' child has no children.
                                If State <> 1 Then
                                    If Objs(ChildIdx).NChild > 0 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    End If
                                Else
                                    ApplyPanelState(ChildIdx, Objs, Frm)
                                End If
                            ' Makes the same visual updates as type 0, but recurses only when the
                            ' child has children of its own.
                            Case 1
                                Frm.Combobox1(ChildIdx).BackColor = ColorTranslator.FromOle(BackColors(Math.Abs(State)))
                                Frm.Combobox1(ChildIdx).Enabled = State <> 0
                                Frm.Combobox1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                If Objs(ChildIdx).NChild > 0 Then
                                    If State <> 1 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    Else
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                    End If
                                End If
                            Case 2
                                Frm.Textbox1(ChildIdx).BackColor = ColorTranslator.FromOle(BackColors(Math.Abs(State)))
                                Frm.Textbox1(ChildIdx).Enabled = State <> 0
                                Frm.Textbox1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                If Objs(ChildIdx).NChild > 0 Then
                                    If State <> 1 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    Else
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                    End If
                                End If
                            Case 20
                                Frm.CheckedListbox1(ChildIdx).BackColor = ColorTranslator.FromOle(BackColors(Math.Abs(State)))
                                Frm.CheckedListbox1(ChildIdx).Enabled = State <> 0
                                Frm.CheckedListbox1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                If Objs(ChildIdx).NChild > 0 Then
                                    If State <> 1 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    Else
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                    End If
                                End If
                            ' First recomputes the child's option from its value, so V(0) 0
                            ' selects option 1 and V(0) 1 selects option 2. It then runs the same
                            ' save, apply and restore cascade.
                            Case 3
                                Frm.Checkbox1(ChildIdx).Enabled = State <> 0
                                Frm.Checkbox1(ChildIdx).Visible = Not (State = -1)
                                Objs(ChildIdx).CurrentOption = CInt(Objs(ChildIdx).V(0) + 1)
                                If State <> 1 Then
                                    If Objs(ChildIdx).NChild > 0 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    End If
                                Else
                                    ApplyPanelState(ChildIdx, Objs, Frm)
                                End If
                            ' Recomputes the option and runs the cascade in the same way as type
                            ' 3, for the radio control.
                            Case 16
                                Frm.RadioButton1(ChildIdx).Enabled = State <> 0
                                Frm.RadioButton1(ChildIdx).Visible = Not (State = -1)
                                Objs(ChildIdx).CurrentOption = CInt(Objs(ChildIdx).V(0) + 1)
                                If State <> 1 Then
                                    If Objs(ChildIdx).NChild > 0 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    End If
                                Else
                                    ApplyPanelState(ChildIdx, Objs, Frm)
                                End If
                            ' Colours are left unchanged for a read-only text box, so only
                            ' editable ones change shade with State.
                            Case 4
                                Frm.Textbox1(ChildIdx).Enabled = State <> 0
                                Frm.Textbox1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                If Not Frm.Textbox1(ChildIdx).ReadOnly Then
                                    Frm.Textbox1(ChildIdx).BackColor = ColorTranslator.FromOle(BackColors(Math.Abs(State)))
                                    Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                End If
                                If Objs(ChildIdx).NChild > 0 Then
                                    If State <> 1 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    Else
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                    End If
                                End If
                            Case 19
                                Frm.DateTime1(ChildIdx).Enabled = State <> 0
                                Frm.DateTime1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                If Objs(ChildIdx).NChild > 0 Then
                                    If State <> 1 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    Else
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                    End If
                                End If
                            ' The spreadsheet panel, its label and its button all follow State.
                            Case 18
                                Frm.SpreadsheetPanel(ChildIdx).Enabled = State <> 0
                                Frm.SpreadsheetPanel(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                Frm.Button1(ChildIdx).Enabled = State <> 0
                                Frm.Button1(ChildIdx).Visible = Not (State = -1)
                                If Objs(ChildIdx).NChild > 0 Then
                                    If State <> 1 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    Else
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                    End If
                                End If
                            Case 5
                                Frm.Textbox1(ChildIdx).BackColor = ColorTranslator.FromOle(BackColors(Math.Abs(State)))
                                Frm.Textbox1(ChildIdx).Enabled = State <> 0
                                Frm.Textbox1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                If Objs(ChildIdx).NChild > 0 Then
                                    If State <> 1 Then
                                        SaveOrRestoreEnabled(0, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                        SaveOrRestoreEnabled(1, State, Objs(ChildIdx).ChildIndex(Objs(ChildIdx).CurrentOption), Saved)
                                    Else
                                        ApplyPanelState(ChildIdx, Objs, Frm)
                                    End If
                                End If
                            ' Handles a label-only type. A fully enabled label with a stored
                            ' LblColor, such as one set by ReadLabelCaption, is coloured by
                            ' PanelLoader.GetStatusColor; otherwise the ForeColors pair applies.
                            Case 6
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                If State <> 1 Then
                                    Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                Else
                                    If Objs(ChildIdx).LblColor = 0 Then
                                        Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                                    Else
                                        Frm.Label1(ChildIdx).ForeColor = PanelLoader.GetStatusColor(Objs(ChildIdx).LblColor)
                                    End If
                                End If
                            ' Types 7 and 10 change appearance only and never recurse.
                            Case 7
                                Frm.Textbox1(ChildIdx).BackColor = ColorTranslator.FromOle(BackColors(Math.Abs(State)))
                                Frm.Textbox1(ChildIdx).Enabled = State <> 0
                                Frm.Textbox1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                            ' Types 9 and 13 take no action.
                            Case 9
                            Case 10
                                Frm.Picturebox1(ChildIdx).BackColor = ColorTranslator.FromOle(BackColors(Math.Abs(State)))
                                Frm.Picturebox1(ChildIdx).Enabled = State <> 0
                                Frm.Picturebox1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).Visible = Not (State = -1)
                                Frm.Label1(ChildIdx).ForeColor = ColorTranslator.FromOle(ForeColors(Math.Abs(State)))
                            ' Button types 11, 14 and 23 all drive Button1, while 15, 21 and 22
                            ' drive Button2, Button3 and Button4 respectively.
                            Case 11
                                Frm.Button1(ChildIdx).Enabled = State <> 0
                                Frm.Button1(ChildIdx).Visible = Not (State = -1)
                            ' The heading type uses HeadingPanel1 when the caption contains one
                            ' table string or equals another, and HeadingPanel2 otherwise.
                            Case 12
                                If InStr(Objs(ChildIdx).LblCaption, StringTable.ReadString(290736)) Or Objs(ChildIdx).LblCaption = StringTable.ReadString(534276) Then
                                    Frm.HeadingPanel1(ChildIdx).Enabled = State <> 0
                                    Frm.HeadingPanel1(ChildIdx).Visible = Not (State = -1)
                                Else
                                    Frm.HeadingPanel2(ChildIdx).Enabled = State <> 0
                                    Frm.HeadingPanel2(ChildIdx).Visible = Not (State = -1)
                                End If
                            Case 13
                            Case 14
                                Frm.Button1(ChildIdx).Enabled = State <> 0
                                Frm.Button1(ChildIdx).Visible = Not (State = -1)
                            Case 15
                                Frm.Button2(ChildIdx).Enabled = State <> 0
                                Frm.Button2(ChildIdx).Visible = Not (State = -1)
                            Case 21
                                Frm.Button3(ChildIdx).Enabled = State <> 0
                                Frm.Button3(ChildIdx).Visible = Not (State = -1)
                            Case 22
                                Frm.Button4(ChildIdx).Enabled = State <> 0
                                Frm.Button4(ChildIdx).Visible = Not (State = -1)
                            Case 23
                                Frm.Button1(ChildIdx).Enabled = State <> 0
                                Frm.Button1(ChildIdx).Visible = Not (State = -1)
                        End Select
                    Next J
                End If
            Next X
        End Sub

        ''' <summary>
        ''' Runs after a control value changes. It sets the object's CurrentOption from the new
        ''' value according to CtlType and applies the dependency state for that object again. It
        ''' then calls ArrangeControls if the form is initialised, including for control types that
        ''' have no case here.
        ''' </summary>
        Public Sub HandlePanelAction(ByRef CtlType As Integer, ByRef ObjIdx As Short, ByRef Objs() As Reporting2.PanelObjType, ByRef Frm As PanelFrm)
            Select Case CtlType
                ' Type 0 maps V(0) to option V(0) + 1 and applies it only if that option exists.
                ' For example, V(0) 2 gives option 3, which is applied only when NChild is at
                ' least 3.
                Case 0
                    Objs(ObjIdx).CurrentOption = CInt(Objs(ObjIdx).V(0) + 1)
                    If Objs(ObjIdx).NChild > 0 Then
                        If Objs(ObjIdx).CurrentOption <= Objs(ObjIdx).NChild Then
                            ApplyPanelState(ObjIdx, Objs, Frm)
                        End If
                    End If
                ' Type 1 hands the choice to UpdateCurrentOption, whose result depends on
                ' ChildType.
                Case 1
                    If Objs(ObjIdx).NChild > 0 Then
                        UpdateCurrentOption(Objs(ObjIdx))
                        If Objs(ObjIdx).CurrentOption > 0 Then
                            ApplyPanelState(ObjIdx, Objs, Frm)
                        End If
                    End If
                ' Types 3 and 16 set option V(0) + 1 directly, as ApplyPanelState also does for
                ' them during a cascade.
                Case 3
                    If Objs(ObjIdx).NChild > 0 Then
                        Objs(ObjIdx).CurrentOption = CInt(Objs(ObjIdx).V(0) + 1)
                        ApplyPanelState(ObjIdx, Objs, Frm)
                    End If
                Case 16
                    If Objs(ObjIdx).NChild > 0 Then
                        Objs(ObjIdx).CurrentOption = CInt(Objs(ObjIdx).V(0) + 1)
                        ApplyPanelState(ObjIdx, Objs, Frm)
                    End If
                ' Types 2, 20 and 5 choose option 2 only for text that is non-empty after trimming
                ' and not blank according to PanelLoader.IsBlank; anything else selects option 1.
                Case 2
                    If Objs(ObjIdx).NChild > 0 Then
                        If Len(Trim(CStr(Objs(ObjIdx).V(0)))) > 0 And Not PanelLoader.IsBlank(CStr(Objs(ObjIdx).V(0))) Then
                            Objs(ObjIdx).CurrentOption = 2
                        Else
                            Objs(ObjIdx).CurrentOption = 1
                        End If
                        If Objs(ObjIdx).CurrentOption > 0 Then
                            ApplyPanelState(ObjIdx, Objs, Frm)
                        End If
                    End If
                Case 20
                    If Objs(ObjIdx).NChild > 0 Then
                        If Len(Trim(CStr(Objs(ObjIdx).V(0)))) > 0 And Not PanelLoader.IsBlank(CStr(Objs(ObjIdx).V(0))) Then
                            Objs(ObjIdx).CurrentOption = 2
                        Else
                            Objs(ObjIdx).CurrentOption = 1
                        End If
                        If Objs(ObjIdx).CurrentOption > 0 Then
                            ApplyPanelState(ObjIdx, Objs, Frm)
                        End If
                    End If
                Case 5
                    If Objs(ObjIdx).NChild > 0 Then
                        If Len(Trim(CStr(Objs(ObjIdx).V(0)))) > 0 And Not PanelLoader.IsBlank(CStr(Objs(ObjIdx).V(0))) Then
                            Objs(ObjIdx).CurrentOption = 2
                        Else
                            Objs(ObjIdx).CurrentOption = 1
                        End If
                        If Objs(ObjIdx).CurrentOption > 0 Then
                            ApplyPanelState(ObjIdx, Objs, Frm)
                        End If
                    End If
                ' Types 4 and 19 test only whether the trimmed text is non-empty.
                Case 4
                    If Objs(ObjIdx).NChild > 0 Then
                        If Len(Trim(CStr(Objs(ObjIdx).V(0)))) > 0 Then
                            Objs(ObjIdx).CurrentOption = 2
                        Else
                            Objs(ObjIdx).CurrentOption = 1
                        End If
                        If Objs(ObjIdx).CurrentOption > 0 Then
                            ApplyPanelState(ObjIdx, Objs, Frm)
                        End If
                    End If
                Case 19
                    If Objs(ObjIdx).NChild > 0 Then
                        If Len(Trim(CStr(Objs(ObjIdx).V(0)))) > 0 Then
                            Objs(ObjIdx).CurrentOption = 2
                        Else
                            Objs(ObjIdx).CurrentOption = 1
                        End If
                        If Objs(ObjIdx).CurrentOption > 0 Then
                            ApplyPanelState(ObjIdx, Objs, Frm)
                        End If
                    End If
                ' Type 18 applies whatever option is already selected again, without reading V(0).
                Case 18
                    If Objs(ObjIdx).NChild > 0 AndAlso Objs(ObjIdx).CurrentOption > 0 Then
                        ApplyPanelState(ObjIdx, Objs, Frm)
                    End If
            End Select
            ' The visibility changes above are followed by a relayout, which is skipped while the
            ' form is not yet initialised.
            If Frm.IsInitialized Then
                Frm.ArrangeControls()
            End If
        End Sub

    End Module
End Namespace
