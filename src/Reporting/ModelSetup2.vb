' Turns the values held in a dialog's panels into a log-linear model record and derives the
' display labels for its terms. ConfigureModel picks twelve panel indices by model type and reads
' the response, classification, coded, frequency and T variables from those panels. It lays them
' out in model.Vars, builds or reads the term string, and passes the record to
' ModelFitting.ParseModelFormula. ParseVariables normalizes a free-text variable list and expands
' its ranges into a FactorType array, and BuildInModel writes the term string from MaxOrder and
' each variable's Fixed code. BuildLabels is not called in this module and expects model.df, NumXs
' and VLab to be filled already; configuration errors go to model.FormError, while ParseVariables
' can also raise error 33000.
Namespace Reporting
Module ModelSetup2
    ''' <summary>
    ''' Fills each df term's Label and single LSMean label, lays out XLab with or without a leading
    ''' constant slot depending on noIntercept, splits every XLab entry into the two display lines
    ''' XLab1/XLab2, and lists the variables whose CatVarIdUsed flag is 1.
    ''' </summary>
    Public Sub BuildLabels(ByRef noIntercept As Integer, ByRef responseIndex As Integer, ByRef labelOption As Integer, ByRef model As LogLinearModels.MdlModelType)
        Dim termIndex As Integer
        Dim labelIndex As Integer
        Dim lastLabel As Integer
        Dim varIndex As Integer
        Dim count As Integer
        Dim termLabel As String
        Dim meanLabel As String
        Dim separator As String
        ' Terms with no variables take the same fixed string that ConfigureModel stores in
        ' VLab(0); every other term gets both its label and its mean label from
        ' ModelBuilder2.BuildTermLabel through the ByRef arguments.
        For termIndex = 1 To model.NumXs
            termLabel = ""
            If model.df(termIndex).NumVars = 0 Then
                termLabel = StringTable.ReadString(341265)
                meanLabel = termLabel
            Else
                Call ModelBuilder2.BuildTermLabel(termIndex, labelOption, model, termLabel, meanLabel)
            End If
            model.df(termIndex).Label = termLabel
            ' The ReDim drops any earlier LSMean entries and leaves one slot, index 0, to carry
            ' the mean label.
            ReDim model.df(termIndex).LSMean(0)
            model.df(termIndex).LSMean(0).Ls.Label = meanLabel
        Next termIndex
        ' With noIntercept 0, XLab has NumXs+1 slots: slot 0 holds the fixed string, slots 1 to
        ' NumXs-1 take df(2) to df(NumXs), and the last slot holds the response label. With NumXs
        ' = 3 this gives XLab(0) fixed, XLab(1) = df(2), XLab(2) = df(3) and XLab(3) =
        ' VLab(responseIndex). df(1)'s label is not copied.
        If noIntercept = 0 Then
            lastLabel = model.NumXs
            ReDim model.XLab(lastLabel)
            ReDim model.XLab1(lastLabel)
            ReDim model.XLab2(lastLabel)
            ' When NumXs is 0 the arrays have only slot 0, which is left unset; in the split loop
            ' it has length 0 and takes the short-label branch.
            If model.NumXs > 0 Then
                model.XLab(0) = StringTable.ReadString(341265)
                model.XLab(lastLabel) = model.VLab(responseIndex)
                For labelIndex = 1 To model.NumXs - 1
                    model.XLab(labelIndex) = model.df(labelIndex + 1).Label
                Next labelIndex
            End If
        Else
            ' Without the constant, the arrays get NumXs+2 slots. Slot 0 is left unset, slots 1 to
            ' NumXs copy df(1) to df(NumXs) one-to-one, and slot NumXs+1 holds the response label;
            ' with NumXs = 2, XLab(3) is the response.
            lastLabel = model.NumXs + 1
            ReDim model.XLab(lastLabel)
            ReDim model.XLab1(lastLabel)
            ReDim model.XLab2(lastLabel)
            model.XLab(lastLabel) = model.VLab(responseIndex)
            For labelIndex = 1 To model.NumXs
                model.XLab(labelIndex) = model.df(labelIndex).Label
            Next labelIndex
        End If
        ' Each label is split for two-line display. A label that contains the first separator is
        ' split there whatever its length. Labels of up to 12 characters stay whole in XLab1 with
        ' XLab2 blank. Longer labels are split at the second separator if they contain it, and
        ' otherwise SplitInHalf gets an empty separator.
        For labelIndex = 0 To lastLabel
            If InStr(model.XLab(labelIndex), StringTable.ReadString(195739)) <> 0 Then
                separator = StringTable.ReadString(195739)
                Call ListSamples.SplitInHalf(separator, model.XLab(labelIndex), model.XLab1(labelIndex), model.XLab2(labelIndex))
            ElseIf Len(model.XLab(labelIndex)) <= 12 Then
                model.XLab1(labelIndex) = model.XLab(labelIndex)
                model.XLab2(labelIndex) = ""
            Else
                If InStr(model.XLab(labelIndex), StringTable.ReadString(241810)) <> 0 Then
                    separator = StringTable.ReadString(241810)
                    Call ListSamples.SplitInHalf(separator, model.XLab(labelIndex), model.XLab1(labelIndex), model.XLab2(labelIndex))
                Else
                    separator = ""
                    Call ListSamples.SplitInHalf(separator, model.XLab(labelIndex), model.XLab1(labelIndex), model.XLab2(labelIndex))
                End If
            End If
        Next labelIndex
        ' The count is added to whatever NumCatVarIdUsed already holds, and the array below is
        ' sized from that total.
        For varIndex = 1 To model.NumXVars
            If model.Vars(varIndex).CatVarIdUsed = 1 Then
                model.NumCatVarIdUsed = model.NumCatVarIdUsed + 1
            End If
        Next varIndex
        ReDim model.CatVarIdUsed(model.NumCatVarIdUsed)
        count = 0
        ' Slots are filled from index 1 in variable order. If variables 2 and 5 are flagged and
        ' the count started at 0, CatVarIdUsed(1) = 2 and CatVarIdUsed(2) = 5.
        For varIndex = 1 To model.NumXVars
            If model.Vars(varIndex).CatVarIdUsed = 1 Then
                count = count + 1
                model.CatVarIdUsed(count) = varIndex
            End If
        Next varIndex
    End Sub

    ''' <summary>
    ''' Reads a free-text list of variable numbers or ranges, each term optionally carrying a
    ''' reference value, and counts the variables into numVars. factorList is rebuilt only when
    ''' quiet is False and at least one variable was found, so a quiet call only counts and reports
    ''' errors through errorMessage.
    ''' </summary>
    Public Sub ParseVariables(ByRef variableList As Object, ByRef option1 As Integer, ByRef option2 As Integer, ByRef numVars As Integer, ByRef factorList As Factors.FactorType() _
                    , Optional quiet As Boolean = False, Optional ByRef errorMessage As String = "")
        Dim refText As String
        Dim terms As String()
        Dim refValues() As Object
        Dim termTypes() As Integer
        Dim specText As String
        Dim termType As Integer
        Dim firstVar As Integer
        Dim lastVar As Integer
        Dim numTerms As Integer
        Dim termNo As Integer
        Dim capacity As Integer
        Dim varNo As Integer
        Dim varNumbers() As Integer
        Dim markerA As String
        Dim markerB As String
        ReDim terms(0)
        ReDim refValues(0)
        ReDim termTypes(0)
        ReDim varNumbers(0)
        specText = Trim(variableList)
        ' A blank list is not an error: it returns zero variables and leaves factorList untouched.
        If PanelLoader.IsBlank(specText) = True Then
            numVars = 0
            Exit Sub
        End If
        markerA = StringTable.ReadString(121311)
        markerB = StringTable.ReadString(50523)
        ' The first two rewrites produce the tokens at 50523 and 37525, which
        ' RemoveDelimitedSection then uses as its bounds, so they must run before it. Each later
        ' pair maps further alternative tokens onto one canonical form.
        specText = ListSamples.ReplaceUntilStable(specText, markerA, markerB)
        markerB = StringTable.ReadString(49839)
        markerA = StringTable.ReadString(37525)
        specText = ListSamples.ReplaceUntilStable(specText, markerB, markerA)
        markerB = StringTable.ReadString(493421)
        markerA = StringTable.ReadString(244243)
        specText = ListSamples.ReplaceUntilStable(specText, markerB, markerA)
        markerB = StringTable.ReadString(437982)
        markerA = StringTable.ReadString(244243)
        specText = ListSamples.ReplaceUntilStable(specText, markerB, markerA)
        markerB = StringTable.ReadString(493426)
        markerA = StringTable.ReadString(295317)
        specText = ListSamples.ReplaceUntilStable(specText, markerB, markerA)
        markerB = StringTable.ReadString(493431)
        markerA = StringTable.ReadString(295317)
        specText = ListSamples.ReplaceUntilStable(specText, markerB, markerA)
        markerB = StringTable.ReadString(50523)
        markerA = StringTable.ReadString(37525)
        Dim markerC As String
        markerC = StringTable.ReadString(37224)
        specText = SeriesModule.RemoveDelimitedSection(specText, markerB, markerA, markerC)
        markerC = StringTable.ReadString(37484)
        Dim replacement1 As String
        replacement1 = StringTable.ReadString(493436)
        markerB = StringTable.ReadString(37525)
        markerA = StringTable.ReadString(37224)
        ' Within the sections bounded by the 37525 and 37224 tokens, four calls turn 37484, 78222,
        ' Values.SecondaryText and Values.PrimaryText into the 493436 placeholder. Outside those
        ' sections, 37484 and 78222 then become Values.PrimaryText, and finally every placeholder
        ' becomes Values.SecondaryText. As a result, the split on Values.PrimaryText below does
        ' not cut through a bounded section.
        specText = SeriesModule.ReplaceDelimitedSection(specText, markerC, replacement1, markerB, markerA)
        markerC = StringTable.ReadString(78222)
        Dim replacement2 As String
        replacement2 = StringTable.ReadString(493436)
        markerB = StringTable.ReadString(37525)
        markerA = StringTable.ReadString(37224)
        specText = SeriesModule.ReplaceDelimitedSection(specText, markerC, replacement2, markerB, markerA)
        Dim replacement3 As String
        replacement3 = StringTable.ReadString(493436)
        markerC = StringTable.ReadString(37525)
        markerB = StringTable.ReadString(37224)
        specText = SeriesModule.ReplaceDelimitedSection(specText, Values.SecondaryText, replacement3, markerC, markerB)
        Dim replacement4 As String
        replacement4 = StringTable.ReadString(493436)
        markerC = StringTable.ReadString(37525)
        markerB = StringTable.ReadString(37224)
        specText = SeriesModule.ReplaceDelimitedSection(specText, Values.PrimaryText, replacement4, markerC, markerB)
        markerC = StringTable.ReadString(37484)
        specText = ListSamples.ReplaceUntilStable(specText, markerC, Values.PrimaryText)
        markerC = StringTable.ReadString(78222)
        specText = ListSamples.ReplaceUntilStable(specText, markerC, Values.PrimaryText)
        markerC = StringTable.ReadString(493436)
        specText = ListSamples.ReplaceUntilStable(specText, markerC, Values.SecondaryText)
        ' If the rewrites leave nothing, the call again returns zero variables without an error.
        If Len(specText) < 1 Then
            numVars = 0
            Exit Sub
        End If
        ReDim terms(1)
        ' The three parallel arrays are 1-based and start with room for 100 variables; they grow
        ' in steps of 100 as the expansion below needs.
        capacity = 100
        ReDim varNumbers(capacity)
        ReDim refValues(capacity)
        ReDim termTypes(capacity)
        refText = ""
        ' If Values.PrimaryText appears anywhere, the whole list is split on it; otherwise it is
        ' split on spaces.
        If InStr(specText, Values.PrimaryText) > 0 Then
            numTerms = SeriesModule.SplitByAnyChar(specText, Values.PrimaryText, terms)
        Else
            numTerms = SeriesModule.SplitOnSpaces(specText, terms)
        End If
        numVars = 0
        ' A FirstRowIndex of 0 is replaced with 256 in the global setting itself, so the change
        ' outlasts this call. That value is the highest variable number a range may reach.
        If GlobalSettings.FirstRowIndex = 0 Then
            GlobalSettings.FirstRowIndex = 256
        End If
        For termNo = 1 To numTerms
            ' ParseTermSpec returns the range bounds, any reference text and the term type. A
            ' firstVar of 0 or less marks the term as unreadable.
            Call ModelBuilder2.ParseTermSpec(terms(termNo), firstVar, lastVar, refText, termType, option1, option2)
            If firstVar > 0 Then
                ' Reversed ranges are swapped, so a term covering 5 down to 3 expands to 3, 4, 5.
                If firstVar > lastVar Then
                    Call SpecialFunctions.Swap(firstVar, lastVar)
                End If
                ' A range with either end outside 1 to FirstRowIndex is skipped whole without an
                ' error. With the bound at 256, a range from 250 to 260 adds no variables.
                If firstVar > 0 And lastVar <= GlobalSettings.FirstRowIndex And firstVar <= GlobalSettings.FirstRowIndex And lastVar > 0 Then
                    For varNo = firstVar To lastVar
                        numVars = numVars + 1
                        ' When the 101st variable arrives, capacity becomes 200 and Preserve keeps
                        ' the 100 entries already stored.
                        If numVars > capacity Then
                            capacity = capacity + 100
                            ReDim Preserve varNumbers(capacity)
                            ReDim Preserve refValues(capacity)
                            ReDim Preserve termTypes(capacity)
                        End If
                        varNumbers(numVars) = varNo
                        ' A type and reference are recorded only when the term carried reference
                        ' text. Otherwise those slots keep their initial values, which the factor
                        ' loop reads as no reference.
                        If Len(refText) > 0 Then
                            termTypes(numVars) = termType
                            If IsNumeric(refText) = True Then
                                refValues(numVars) = SpecialFunctions.ToDouble2(refText)
                            Else
                                refValues(numVars) = refText
                            End If
                        End If
                    Next varNo
                End If
            Else
                ' The message is the quoted term followed by a fixed text. In quiet mode the call
                ' returns with errorMessage set and numVars holding the variables counted so far.
                ' Otherwise it raises error 33000 with that description.
                errorMessage = ListSamples.Quote(terms(termNo), False) + StringTable.ReadString(1273914)
                If quiet = True Then
                    Exit Sub
                Else
                    Err.Description = errorMessage
                    Err.Raise(33000)
                End If
            End If
        Next termNo
        ReDim terms(0)
        specText = ""
        ' After the work arrays are cleared, a quiet or empty result ends the call here, before
        ' factorList is touched.
        If numVars <= 0 Or quiet = True Then Exit Sub
        ' factorList is 1-based; slot 0 is allocated but not filled.
        ReDim factorList(numVars)
        For termNo = 1 To numVars
            factorList(termNo).Var.VarNo = varNumbers(termNo)
            factorList(termNo).VarName = ProcDataHelpers.FormatValueLabel(0, 0, 0, factorList(termNo).Var.VarNo)
            factorList(termNo).VarLabel = ProcDataHelpers.GetLabelText(factorList(termNo).Var.VarNo)
            factorList(termNo).VarNameLabel = ProcDataHelpers.GetVarDisplayName(factorList(termNo), GlobalSettings.PrimaryFontInfo, 0)
            factorList(termNo).C_Type = termTypes(termNo)
            ' An unset or empty reference gives RefFlag 0 and an empty Ref. Any other reference
            ' sets RefFlag 1 and is stored as a Double when numeric, or kept as given when not.
            If Len(refValues(termNo)) = 0 Then
                factorList(termNo).RefFlag = 0
                factorList(termNo).Ref = ""
            Else
                factorList(termNo).RefFlag = 1
                If IsNumeric(refValues(termNo)) = True Then
                    factorList(termNo).Ref = SpecialFunctions.ToDouble2(refValues(termNo))
                Else
                    factorList(termNo).Ref = refValues(termNo)
                End If
            End If
        Next termNo
    End Sub

    ''' <summary>
    ''' Builds model.InModel by joining the variable names with the separator string. Only MaxOrder
    ''' values 0 to 4 are handled; any other value leaves InModel unchanged.
    ''' </summary>
    Public Sub BuildInModel(ByRef model As LogLinearModels.MdlModelType)
        Dim varIndex As Integer
        Select Case model.MaxOrder
            ' MaxOrder 0 is changed to 10000 and otherwise gives the same plain name list as
            ' MaxOrder 1.
            Case 0
                If model.MaxOrder = 0 Then
                    model.MaxOrder = 10000
                End If
                model.InModel = ""
                For varIndex = 1 To model.NumXVars
                    model.InModel = model.InModel & model.Vars(varIndex).VarName
                    If varIndex < model.NumXVars Then model.InModel = model.InModel & StringTable.ReadString(244252)
                Next varIndex
            Case 1
                model.InModel = ""
                For varIndex = 1 To model.NumXVars
                    model.InModel = model.InModel & model.Vars(varIndex).VarName
                    If varIndex < model.NumXVars Then model.InModel = model.InModel & StringTable.ReadString(244252)
                Next varIndex
            ' For orders 2 to 4, a variable whose Fixed code is 1 has its name written MaxOrder
            ' times in all. With A at Fixed 1, B at Fixed 2 and order 3, the result is A, A, A, B
            ' joined by the separator.
            Case 2
                model.InModel = ""
                For varIndex = 1 To model.NumXVars
                    model.InModel = model.InModel & model.Vars(varIndex).VarName
                    If model.Vars(varIndex).Fixed = 1 Then
                        model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                    End If
                    If varIndex < model.NumXVars Then model.InModel = model.InModel & StringTable.ReadString(244252)
                Next varIndex
            Case 3
                model.InModel = ""
                For varIndex = 1 To model.NumXVars
                    model.InModel = model.InModel & model.Vars(varIndex).VarName
                    If model.Vars(varIndex).Fixed = 1 Then
                        model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                        model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                    End If
                    If varIndex < model.NumXVars Then model.InModel = model.InModel & StringTable.ReadString(244252)
                Next varIndex
            Case 4
                model.InModel = ""
                For varIndex = 1 To model.NumXVars
                    model.InModel = model.InModel & model.Vars(varIndex).VarName
                    If model.Vars(varIndex).Fixed = 1 Then
                        model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                        model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                        model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                    End If
                    If varIndex < model.NumXVars Then model.InModel = model.InModel & StringTable.ReadString(244252)
                Next varIndex
        End Select
    End Sub

    ''' <summary>
    ''' Only modelType 0 and 1 assign panelIndex. Positions 1 to 11 select the response,
    ''' classification variables, two parse options, coded-variable list, frequency, T variable,
    ''' order choice, custom term text, custom order and intercept panels; position 0 is not read
    ''' here.
    ''' </summary>
    Public Sub ConfigureModel(ByVal modelType As Integer, ByRef model As LogLinearModels.MdlModelType, ByRef panels As Reporting2.PanelObjType())
        Dim panelIndex() As Integer
        Dim option1 As Integer
        Dim option2 As Integer
        Dim position As Integer
        Dim xIndex As Integer
        Dim cIndex As Integer
        Dim resetIndex As Integer
        Dim varIndex As Integer
        Dim orderChoice As Object
        model.MyType = modelType
        Select Case model.MyType
            Case 0
                Dim ids(11) As Integer
                ids(0) = 14
                ids(1) = 1
                ids(2) = 3
                ids(3) = 203
                ids(4) = 204
                ids(5) = 98
                ids(6) = 4
                ids(7) = 2
                ids(8) = 110
                ids(9) = 148
                ids(10) = 128
                ids(11) = 6
                panelIndex = ids
            Case 1
                Dim ids(11) As Integer
                ids(0) = 14
                ids(1) = 1
                ids(2) = 70
                ids(3) = 203
                ids(4) = 204
                ids(5) = 71
                ids(6) = 4
                ids(7) = 2
                ids(8) = 161
                ids(9) = 164
                ids(10) = 162
                ids(11) = 166
                panelIndex = ids
        End Select
        ' The intercept flag is |V-1|, so a panel value of 1 gives Intercept 0 and NoInt 1, and a
        ' value of 0 gives the reverse.
        model.Intercept = CInt(Math.Abs(panels(panelIndex(11)).V(0) - 1))
        model.NoInt = Math.Abs(1 - model.Intercept)
        Call ListSamples.LoadDefaultSizes(model.VariableNames, 0)
        ' Only the first response variable is kept. With none, FormError is set and the model is
        ' left only partly built.
        Call ProcDataHelpers.InitializeFactors(panels(panelIndex(1)).V(0), 0, 0, model.NumYVars, model.YVars)
        If model.NumYVars > 1 Then
            model.NumYVars = 1
        ElseIf model.NumYVars = 0 Then
            model.FormError = StringTable.ReadString(1112390)
            Exit Sub
        End If
        Call ProcDataHelpers.InitializeFactors(panels(panelIndex(2)).V(0), 0, 0, model.NumNXVars, model.XVars)
        option1 = CInt(panels(panelIndex(3)).V(0))
        option2 = CInt(panels(panelIndex(4)).V(0))
        ' ParseVariables is called without quiet here, so an unreadable term raises error 33000
        ' out of this method instead of setting FormError.
        Call ParseVariables(panels(panelIndex(5)).V(0), option1, option2, model.NumCXVars, model.CVars)
        model.NumXVars = model.NumNXVars + model.NumCXVars
        Call ProcDataHelpers.InitializeFactors(panels(panelIndex(6)).V(0), 0, 0, model.NumFreqs, model.FVars)
        If model.NumFreqs > 1 Then
            model.NumFreqs = 1
        End If
        Call ProcDataHelpers.InitializeFactors(panels(panelIndex(7)).V(0), 0, 0, model.NumTVars, model.TVars)
        If model.NumTVars > 1 Then
            model.NumTVars = 1
        End If
        ' The layout puts classification variables first with Fixed 1, then coded variables with
        ' Fixed 2, then the response at YPos. An optional frequency variable (Fixed 4) and T
        ' variable (Fixed 1) follow. For example, two classification variables and one coded
        ' variable put the response at 4, the frequency at 5 and T at 6.
        model.NumVars = model.NumXVars + 1
        model.YPos = model.NumVars
        model.YVarNo = model.YVars(1).Var.VarNo
        model.YName = ProcDataHelpers.GetVarDisplayName(model.YVars(1), model.VariableNames, 0)
        ReDim model.Vars(model.NumVars)
        position = 0
        For xIndex = 1 To model.NumNXVars
            position = position + 1
            model.Vars(position) = model.XVars(xIndex).Clone
            model.Vars(position).Fixed = 1
            ' A predictor that is the response variable stops configuration with FormError set,
            ' leaving Vars only partly filled.
            If model.XVars(xIndex).Var.VarNo = model.YVarNo Then
                model.FormError = StringTable.ReadString(1112439)
                Exit Sub
            End If
        Next xIndex
        For cIndex = 1 To model.NumCXVars
            position = position + 1
            model.Vars(position) = model.CVars(cIndex).Clone
            model.Vars(position).Fixed = 2
            ' Coded variables are forced to the TextOrNumeric internal type whatever their source
            ' type.
            model.Vars(position).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            If model.CVars(cIndex).Var.VarNo = model.YVarNo Then
                model.FormError = StringTable.ReadString(1112439)
                Exit Sub
            End If
        Next cIndex

        position = position + 1
        model.Vars(position) = model.YVars(1).Clone
        model.Vars(position).Fixed = 1

        If model.NumFreqs > 0 Then
            model.NumVars = model.NumVars + 1
            ReDim Preserve model.Vars(model.NumVars)
            model.FPos = model.NumVars
            model.Vars(model.FPos) = model.FVars(1).Clone
            model.FVarNo = model.FVars(1).Var.VarNo
            model.FName = ProcDataHelpers.GetVarDisplayName(model.FVars(1), model.VariableNames, 0)
            model.Vars(model.FPos).Fixed = 4
        Else
            model.FPos = 0
        End If
        If model.NumTVars > 0 Then
            model.NumVars = model.NumVars + 1
            ReDim Preserve model.Vars(model.NumVars)
            model.TPos = model.NumVars
            model.TName = ProcDataHelpers.GetVarDisplayName(model.TVars(1), model.VariableNames, 0)
            model.Vars(model.NumVars) = model.TVars(1).Clone
            model.TVarNo = model.TVars(1).Var.VarNo
            model.Vars(model.TPos).Fixed = 1
        Else
            model.TPos = 0
        End If
        ' The coded variables sit at NumNXVars+1 to NumNXVars+NumCXVars, so the loop resets
        ' exactly those slots along with the response.
        Call ProcDataHelpers.ResetVariable(model.Vars(model.YPos))
        For resetIndex = 1 To model.NumCXVars
            Call ProcDataHelpers.ResetVariable(model.Vars(resetIndex + model.NumNXVars))
        Next resetIndex
        ' VLab(0) gets the fixed string that BuildLabels also uses. MaxColumnUsed ends as the
        ' largest VarNo among all model variables.
        ReDim model.VLab(model.NumVars)
        model.VLab(0) = StringTable.ReadString(341265)
        ReDim model.Vt(model.NumVars)
        model.MaxColumnUsed = 0
        For varIndex = 1 To model.NumVars
            model.VLab(varIndex) = ProcDataHelpers.GetVarDisplayName(model.Vars(varIndex), model.VariableNames, 0)
            model.Vt(varIndex) = model.Vars(varIndex).Var.Clone
            If model.MaxColumnUsed < model.Vars(varIndex).Var.VarNo Then model.MaxColumnUsed = model.Vars(varIndex).Var.VarNo
        Next varIndex

        ' Choices 0 to 3 map to orders 1 to 4, choice 4 maps to 0 (which BuildInModel turns into
        ' 10000), and choice 5 maps to 5. Any other value leaves MaxOrder as it was.
        orderChoice = panels(panelIndex(8)).V(0)
        If orderChoice = 0 Then
            model.MaxOrder = 1
        ElseIf orderChoice = 1 Then
            model.MaxOrder = 2
        ElseIf orderChoice = 2 Then
            model.MaxOrder = 3
        ElseIf orderChoice = 3 Then
            model.MaxOrder = 4
        ElseIf orderChoice = 4 Then
            model.MaxOrder = 0
        ElseIf orderChoice = 5 Then
            model.MaxOrder = 5
        End If
        Select Case model.MaxOrder
            Case 0, 1, 2, 3, 4
                Call BuildInModel(model)
            ' Order 5, or any order left outside 0 to 4, takes the term text and the numeric
            ' maximum order directly from the custom panels.
            Case Else
                model.InModel = panels(panelIndex(9)).V(0)
                model.MaxOrder = CInt(SpecialFunctions.ToDouble2(panels(panelIndex(10)).V(0)))
        End Select
        ' The term string is uppercased and two alternative tokens are rewritten to the 50523
        ' token before it is parsed into model terms.
        model.InModel = UCase(model.InModel)
        model.InModel = ListSamples.ReplaceUntilStable(model.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))
        model.InModel = ListSamples.ReplaceUntilStable(model.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))
        Call ModelFitting.ParseModelFormula(model)
        If Len(model.FormError) > 0 Then
            Exit Sub
        End If
    End Sub
End Module
End Namespace
