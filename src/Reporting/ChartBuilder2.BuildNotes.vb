' Builds the notes text and the chart sections of the report, branching on _reportMode. In mode 2
' it first calls BuildXbarChart and BuildRangeChart when enabled, then, if _cellOrder(1) is
' positive, makes a title from the chart row range or the file name and passes it to
' AutoReportModule.SyncState. It then loops over each subgroup and makes a label from the
' calculated row range, from the file name with a stage suffix, or from the file name alone. Mode
' 1 may call BreakStage for each subgroup, while mode 2 may sync a section for each level and call
' Condlines. The fields _currentIndex, _labelA and _heSettings carry state between these calls.
Namespace Reporting
Partial Friend NotInheritable Class ChartBuilder2


    Private Sub BuildNotes()
		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        'Put in Notes
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(33))

        'Put in Notes
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(46))

        ' Only mode 2 gets this opening section; any other mode goes straight to the subgroup
        ' loop.
        Select Case _reportMode
            Case 2
                If (_parameters.ShowXBARplot) Then
                    _currentIndex = 1
                    BuildXbarChart()
                End If
                If (_parameters.ShowRplot) Then
                    _currentIndex = 1
                    BuildRangeChart()
                End If

                ' Set to 1 again after the optional chart builds, before the first section is
                ' synced.
                _currentIndex = 1

                If (_cellOrder(1) > 0) Then
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(138))

                    _heSettings.PictureSizeFlag = 1

                    If (_parameters.InputType = 1) Then
                        If (_parameters.CalcRows.RowKeepMethod = 0) Then
                            _chartTitle = StringTable.ReadString(1018398) & CType(_parameters.ChartRows.First, String) & StringTable.ReadString(946523) & CType(_parameters.ChartRows.Last, String)

                        Else
                            ' A nonzero RowKeepMethod appends the file name after the row range;
                            ' the range itself is the same in both branches.
                            _chartTitle = StringTable.ReadString(1018398) & CType(_parameters.ChartRows.First, String) & StringTable.ReadString(946523) & CType(_parameters.ChartRows.Last, String) & _fileName
                        End If

                    Else
                        _chartTitle = _fileName
                    End If

                    _heSettings.FirstSectionTitle = 1
                    Call AutoReportModule.SyncState(_cellOrder(1), _messages(129) & _chartTitle, 129, 130, 7, _factorNames, _rulerCount2, _messages, _rulers, _sectionLists, _heSettings)
                End If
        End Select

        ' The loop counter CurrentIndex is separate from the field _currentIndex. If
        ' LastSubgroupIndex is below 1, the body does not run.
        For CurrentIndex = 1 To LastSubgroupIndex
            If (_reportMode = 1) Then
                If (_parameters.InputType = 1) Then
                    If (_parameters.CalcRows.RowKeepMethod = 0) Then
                        _labelA = StringTable.ReadString(1018398) & CType(_parameters.CalcRows.rFirst(CurrentIndex), String) & StringTable.ReadString(946523) & CType(_parameters.CalcRows.RLast(CurrentIndex), String)

                    Else
                        _labelA = StringTable.ReadString(1018398) & CType(_parameters.CalcRows.rFirst(CurrentIndex), String) & StringTable.ReadString(946523) & CType(_parameters.CalcRows.RLast(CurrentIndex), String) & _fileName
                    End If

                ElseIf (_parameters.StageType = 1) Then
                    ' For example, subgroup 3 gives the file name, then the separator string, then
                    ' "3".
                    _labelA = _fileName & StringTable.ReadString(946955) & CType(CurrentIndex, String)

                Else
                    _labelA = _fileName
                End If

                If (_sectionEnd <> 0) Then Call BreakStage()
            End If

            ' This is set to 2 on every pass, whatever the mode.
            _currentIndex = 2
            If (_reportMode = 2) Then
                If (_parameters.InputType = 1) Then
                    If (_parameters.CalcRows.RowKeepMethod = 0) Then
                        _labelA = StringTable.ReadString(1018398) & CType(_parameters.CalcRows.rFirst(CurrentIndex), String) & StringTable.ReadString(946523) & CType(_parameters.CalcRows.RLast(CurrentIndex), String)

                    Else
                        _labelA = StringTable.ReadString(1018398) & CType(_parameters.CalcRows.rFirst(CurrentIndex), String) & StringTable.ReadString(946523) & CType(_parameters.CalcRows.RLast(CurrentIndex), String) & _fileName
                    End If

                ElseIf (_parameters.StageType = 1) Then
                    _labelA = _fileName & StringTable.ReadString(946955) & CType(CurrentIndex, String)

                Else
                    _labelA = _fileName
                End If

                If (_cellOrder(2) > 0) Then
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(138))

                    _heSettings.PictureSizeFlag = 1
                    ' The array has two slots, and only slot 1 is filled and passed on.
                    Dim levelTitle(1) As String

                    ' Only subgroups numbered up to _cellOrder(2) get a level section. With
                    ' _cellOrder(2) = 2, subgroups 1 and 2 sync and subgroup 3 onward do not.
                    If (_cellOrder(2) >= CurrentIndex) Then
                        levelTitle(1) = _levelNames(CurrentIndex)
                        _heSettings.FirstSectionTitle = 1
                        Call AutoReportModule.SyncState(1, _messages(131) & _labelA, 131, 132, 7, levelTitle, _rulerCount2, _messages, _rulers, _sectionLists, _heSettings)
                    End If
                End If

                ' When _sectionStep is nonzero, Condlines runs for every mode 2 subgroup, whether
                ' or not a section was synced.
                If (_sectionStep <> 0) Then Call Condlines()
            End If
        Next
    End Sub


End Class
End Namespace
