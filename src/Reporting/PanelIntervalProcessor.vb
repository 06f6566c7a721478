' Turns each data row's start, end and event dates into an interval length and an event flag, and
' writes both back to per-row result storage. LoadPanelData reads the panel settings (time units,
' default dates, up to three date variables), checks that an output is requested, prepares storage
' through InitializeProcData, then walks rows 1 to NRows. The fields carry state between the two
' methods: PanelObjects is handed on to the storage, and ErrorText is set there on failure. Setup
' problems leave through L3 with a message, and runtime faults leave through L2.
Namespace Reporting

    Friend NotInheritable Class PanelIntervalProcessor

        Private RowStatus As Integer
        Private Row As Integer
        Private NRows As Integer
        Private VarIndex As Integer
        Private MaxVarNo As Integer
        Private ErrorText As String
        Private Vars() As Values.ValueType
        Private RowValues() As Object
        Private FactorList() As Factors.FactorType
        Private TempFactor() As Factors.FactorType
        Private EventVar As Integer
        Private DefaultEndDate As Integer
        Private FactorCount As Integer
        Private NFactors As Integer
        Private DefaultStartDate As Integer
        Private StartVar As Integer
        Private EndVar As Integer
        Private EventStatus As Integer
        Private EndDate As Integer
        Private StartDate As Integer
        Private EventDate As Integer
        Private TimeUnits As Integer
        Private Interval As Double
        Private ResultValue As Object
        Private PanelObjects() As Reporting2.PanelObjType
        Private PanelForm As ZENDEZO.PanelFrm

        ''' <summary>
        ''' Must run with the panel filled in, because every setting is read by fixed index from
        ''' PanelObj.
        ''' </summary>
        Friend Sub LoadPanelData(ByRef ProcNo As Integer, ByRef PanelObj() As Reporting2.PanelObjType, ByRef Panel As ZENDEZO.PanelFrm)

            PanelObjects = PanelObj
            PanelForm = Panel
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            On Error GoTo L2

            ReDim FactorList(5)
            ReDim TempFactor(1)
            ' Selects the divisor applied to each interval further down: 1 weeks, 2 months, 3
            ' years, and any other value leaves days.
            TimeUnits = CInt(PanelObjects(8).V(0))

            ' Dates are kept as whole OLE Automation day serials. A value that is not a date gives
            ' 0, which the row loop treats as "no default".
            If ProcDataHelpers.IsDateValue(PanelObjects(4).V(0)) Then
                DefaultStartDate = CInt(CDate(PanelObjects(4).V(0)).ToOADate())
            Else
                DefaultStartDate = 0
            End If
            If ProcDataHelpers.IsDateValue(PanelObjects(5).V(0)) Then
                DefaultEndDate = CInt(CDate(PanelObjects(5).V(0)).ToOADate())
            Else
                DefaultEndDate = 0
            End If

            'Start date variable
            FactorCount = 0
            ' Factor slots 1, 2 and 3 are start, end and event. Each one found takes the next
            ' FactorList position, so EndVar is 1 when no start variable was chosen.
            CellClassifier.AddFactorVariable(TempFactor, 1, 0, FactorCount, PanelObjects)
            If FactorCount > 0 Then
                StartVar = 1
                NFactors = 1
                TempFactor(1).Var.InternalType = ZENDEZO.Enums._InternalType.Date
                ' TempFactor(1) is reused for every slot, so its entry is cloned into FactorList
                ' before the next AddFactorVariable call.
                FactorList(StartVar) = CType(TempFactor(1).Clone(), Factors.FactorType)
            Else
                StartVar = 0
                NFactors = 0
            End If

            'End date variable
            FactorCount = 0
            CellClassifier.AddFactorVariable(TempFactor, 2, 0, FactorCount, PanelObjects)
            If FactorCount > 0 Then
                NFactors += 1
                EndVar = NFactors
                TempFactor(1).Var.InternalType = ZENDEZO.Enums._InternalType.Date
                FactorList(NFactors) = CType(TempFactor(1).Clone(), Factors.FactorType)
            Else
                EndVar = 0
            End If

            'Event date variable
            FactorCount = 0
            CellClassifier.AddFactorVariable(TempFactor, 3, 0, FactorCount, PanelObjects)
            If FactorCount > 0 Then
                NFactors += 1
                EventVar = NFactors
                TempFactor(1).Var.InternalType = ZENDEZO.Enums._InternalType.Date
                FactorList(NFactors) = CType(TempFactor(1).Clone(), Factors.FactorType)
            Else
                EventVar = 0
            End If

            ' Objects 16 and 17 are the same IDs that InitializeProcData registers as outputs. If
            ' both are 0, no output would be written, so the run stops.
            If PanelObjects(16).V(0) = 0 And PanelObjects(17).V(0) = 0 Then
                ErrorText = StringTable.ReadString(1392536)
                GoTo L3
            End If

            ReDim Vars(NFactors)
            MaxVarNo = 0
            ' MaxVarNo is tracked because RowValues is indexed by each variable's VarNo, not by
            ' its factor position.
            For VarIndex = 1 To NFactors
                Vars(VarIndex) = CType(FactorList(VarIndex).Var.Clone(), Values.ValueType)
                If MaxVarNo < FactorList(VarIndex).Var.VarNo Then
                    MaxVarNo = FactorList(VarIndex).Var.VarNo
                End If
            Next

            ChartHelpers.PollForCancel()
            ReDim RowValues(MaxVarNo)

            NRows = ProcDataHelpers.GetNonEmptyRowCount()
            If NRows > 0 Then
                InitializeProcData()
                If ErrorText <> "" Then GoTo L3
            Else
                ErrorText = StringTable.ReadString(1392704)
                GoTo L3
            End If

            For Row = 1 To NRows
                If Row Mod 10 = 0 Then
                    StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & Row)
                End If

                ' Fills RowValues for this row; a variable left as IsMissing is skipped below and
                ' keeps its date at 0.
                ProcDataHelpers.LoadRowValuesOrBlank(Row, NFactors, Vars, RowValues, RowStatus)

                StartDate = 0
                If StartVar > 0 Then
                    If Vars(StartVar).IsMissing = False Then
                        ' A numeric cell is taken as a day serial as it stands, and CInt rounds
                        ' any fraction. A date cell is converted to its serial.
                        If IsNumeric(RowValues(Vars(StartVar).VarNo)) Then
                            StartDate = CInt(RowValues(Vars(StartVar).VarNo))
                        ElseIf ProcDataHelpers.IsDateValue(RowValues(Vars(StartVar).VarNo)) Then
                            StartDate = CInt(CDate(RowValues(Vars(StartVar).VarNo)).ToOADate())
                        End If
                    End If
                End If

                EndDate = 0
                If EndVar > 0 Then
                    If Vars(EndVar).IsMissing = False Then
                        If IsNumeric(RowValues(Vars(EndVar).VarNo)) Then
                            EndDate = CInt(RowValues(Vars(EndVar).VarNo))
                        ElseIf ProcDataHelpers.IsDateValue(RowValues(Vars(EndVar).VarNo)) Then
                            EndDate = CInt(CDate(RowValues(Vars(EndVar).VarNo)).ToOADate())
                        End If
                    End If
                End If

                EventDate = 0
                If EventVar > 0 Then
                    If Vars(EventVar).IsMissing = False Then
                        If IsNumeric(RowValues(Vars(EventVar).VarNo)) Then
                            EventDate = CInt(RowValues(Vars(EventVar).VarNo))
                        ElseIf ProcDataHelpers.IsDateValue(RowValues(Vars(EventVar).VarNo)) Then
                            EventDate = CInt(CDate(RowValues(Vars(EventVar).VarNo)).ToOADate())
                        End If
                    End If
                End If

                ' A 0 here means missing or unreadable, so the panel default fills in. If the
                ' default is also 0, the row may fail the next check.
                If StartDate = 0 Then
                    StartDate = DefaultStartDate
                End If
                If EndDate = 0 Then
                    EndDate = DefaultEndDate
                End If

                ' A row needs a start and at least one of end or event; rows that fail this get
                ' nothing stored.
                If StartDate > 0 And (EndDate > 0 Or EventDate > 0) Then
                    Interval = 0
                    EventStatus = 0
                    If EndDate <> 0 Then
                        If EndDate >= StartDate Then
                            Interval = EndDate - StartDate
                        End If
                    End If
                    ' An event on or after the start replaces the end-based interval. An earlier
                    ' event still sets EventStatus to 1 but leaves the interval at end minus
                    ' start, or 0. For example, start 45000, end 45030 and event 45010 give 10
                    ' days and status 1.
                    If EventDate <> 0 Then
                        EventStatus = 1
                        If EventDate >= StartDate Then
                            Interval = EventDate - StartDate
                        End If
                    End If

                    ' Example: 30 days becomes 30/7 ≈ 4.29 weeks, 30/(365/12) ≈ 0.99 months, or
                    ' 30/365 ≈ 0.082 years.
                    Select Case TimeUnits
                        Case 1
                            Interval /= 7
                        Case 2
                            Interval /= 30.416666666666668
                        Case 3
                            Interval /= 365
                    End Select

                    ' Only storage items that are switched on receive values. Item 1 takes the
                    ' interval and item 2 takes the event flag.
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                        ProcDataHelpers.StoreDouble(Interval, Row, 1, 0)
                    End If
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                        ProcDataHelpers.StoreDouble(EventStatus, Row, 2, 0)
                    End If
                End If
            Next

            StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(923217))

L1:
            Cursor.Current = Cursors.Default
            Exit Sub

' Runtime errors from anywhere after On Error land here. After the generic message, control
' resumes at L1 so the sub exits normally.
L2:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L1

' Reached for setup failures; it shows ErrorText and then falls through to End Sub.
L3:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(ErrorText)

        End Sub

        ''' <summary>
        ''' Registers objects 16 and 17 as the outputs. Only Titles(2) is filled in. Any FormError
        ''' is copied to ErrorText so LoadPanelData stops before the row loop.
        ''' </summary>
        Private Sub InitializeProcData()
            Dim Titles(2) As String
            Titles(2) = StringTable.ReadString(991514)
            Dim ObjIDs(1) As Integer
            ObjIDs(0) = 16
            ObjIDs(1) = 17
            GlobalSettings.CurrentProcDataStorage.InitializeStorage(ObjIDs, Nothing, 1, "", "", 18, 19, 20, 21, 22, 23, 24, 0, Titles, Nothing, Nothing, PanelObjects, "")
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                ErrorText = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub

    End Class

End Namespace
