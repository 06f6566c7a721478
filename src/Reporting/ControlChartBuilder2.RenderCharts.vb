' Writes the chart report into the panel's notes box, and the layout depends on _chartMode. In
' mode 2 it can first render the control and range charts. Then, if _rankIndexes(1) is positive,
' it writes one summary section through AutoReportModule.SyncState using _headerNames. A loop over
' bands 1 to _obsCount then builds a per-band title from that band's row range or from
' _designCode. After that title, mode 1 may write a limits report, while mode 2 may write a band
' section and an exception report. _errorCode is 1 during the pre-loop work and 2 inside the loop.
Namespace Reporting

   Friend NotInheritable Partial Class ControlChartBuilder2

      Private Sub RenderCharts()
         GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

         Dim SubS As String()
         Dim Temp9 As ZENDEZO.PanelFrm
         Dim Temp11 As System.Windows.Forms.RichTextBox

         ' The notes box is read, appended to, and assigned back through the panel property, and
         ' every caption written below uses this same pattern.
         Temp9 = Panel
         Temp11 = Temp9.RichTextBox_Notes
         StyleMapper.AppendLine(Temp11, _captions(33))
         Temp9.RichTextBox_Notes = Temp11
         Temp9 = Panel
         Temp11 = Temp9.RichTextBox_Notes
         StyleMapper.AppendLine(Temp11, _captions(46))
         Temp9.RichTextBox_Notes = Temp11

         If (_chartMode = 2) Then ' xBar/R Chart
            ' Each optional render is guarded by its own nonzero flag, and _errorCode is set to 1
            ' before each one.
            If (_parameters.ShowEwmaXbar <> 0) Then
               _errorCode = 1
               RenderControlChart()
            End If

            If (_parameters.ShowEwmaR <> 0) Then
               _errorCode = 1
               BuildRangeChart()
            End If
            _errorCode = 1

            ' _rankIndexes(1) acts both as the guard and as the first SyncState argument.
            If (_rankIndexes(1) > 0) Then
               Temp9 = Panel
               Temp11 = Temp9.RichTextBox_Notes
               StyleMapper.AppendLine(Temp11, _captions(138))
               Temp9.RichTextBox_Notes = Temp11

               _heatType.PictureSizeFlag = 1

               ' With row input, ChartRows.First=1 and Last=25 give the text at 1018398, then 1,
               ' then the text at 946523, then 25. _designCode is appended only when RowKeepMethod
               ' is nonzero, and other input types use _designCode alone.
               If (_parameters.InputType = 1) Then
                  If (_parameters.CalcRows.RowKeepMethod = 0) Then
                     _chartTitle = StringTable.ReadString(1018398) + CStr(_parameters.ChartRows.First) + StringTable.ReadString(946523) + CStr(_parameters.ChartRows.Last)
                  Else
                     _chartTitle = StringTable.ReadString(1018398) + CStr(_parameters.ChartRows.First) + StringTable.ReadString(946523) + CStr(_parameters.ChartRows.Last) + _designCode
                  End If
               Else
                  _chartTitle = _designCode
               End If

               _heatType.FirstSectionTitle = 1
               AutoReportModule.SyncState(_rankIndexes(1), _captions(129) + _chartTitle, 129, 130, 7, _headerNames, _rulerIndex, _captions, _rulers, _sectionLists, _heatType)

            End If
         End If


         ' _bandCount is a field, so it keeps its value after the loop. If _obsCount is below 1
         ' the body never runs.
         For _bandCount = 1 To _obsCount


            If (_chartMode = 1) Then

               If (_parameters.InputType = 1) Then
                  If (_parameters.CalcRows.RowKeepMethod = 0) Then
                     _currentTitle = StringTable.ReadString(1018398) + CStr(_parameters.CalcRows.rFirst(_bandCount)) + StringTable.ReadString(946523) + CStr(_parameters.CalcRows.RLast(_bandCount))
                  Else
                     _currentTitle = StringTable.ReadString(1018398) + CStr(_parameters.CalcRows.rFirst(_bandCount)) + StringTable.ReadString(946523) + CStr(_parameters.CalcRows.RLast(_bandCount)) + _designCode
                  End If
               ElseIf (_parameters.StageType = 1) Then
                  _currentTitle = _designCode + StringTable.ReadString(946955) + CStr(_bandCount)
               Else
                  _currentTitle = _designCode
               End If

               ' The limits report runs once per band, after that band's title is set.
               If (_lineIndex <> 0) Then
                  WriteLimitsReport()
               End If
            End If


            _errorCode = 2

            If (_chartMode = 2) Then ' xBar/R Chart

               If (_parameters.InputType = 1) Then
                  If (_parameters.CalcRows.RowKeepMethod = 0) Then
                     _currentTitle = StringTable.ReadString(1018398) + CStr(_parameters.CalcRows.rFirst(_bandCount)) + StringTable.ReadString(946523) + CStr(_parameters.CalcRows.RLast(_bandCount))
                  Else
                     _currentTitle = StringTable.ReadString(1018398) + CStr(_parameters.CalcRows.rFirst(_bandCount)) + StringTable.ReadString(946523) + CStr(_parameters.CalcRows.RLast(_bandCount)) + _designCode
                  End If
               ElseIf (_parameters.StageType = 1) Then
                  _currentTitle = _designCode + StringTable.ReadString(946955) + CStr(_bandCount)
               Else
                  _currentTitle = _designCode
               End If

               If (_rankIndexes(2) > 0) Then
                  Temp9 = Panel
                  Temp11 = Temp9.RichTextBox_Notes
                  StyleMapper.AppendLine(Temp11, _captions(138))
                  Temp9.RichTextBox_Notes = Temp11
                  _heatType.PictureSizeFlag = 1

                  ' ReDim SubS(1) creates indexes 0 and 1, and only index 1 is filled, with this
                  ' band's footer name.
                  ReDim SubS(1)

                  ' Only bands up to _rankIndexes(2) get a section. For example, with 3 and
                  ' _obsCount=5, bands 4 and 5 are skipped, yet the caption at index 138 is still
                  ' appended for them.
                  If (_rankIndexes(2) >= _bandCount) Then
                     SubS(1) = _footerNames(_bandCount)

                     _heatType.FirstSectionTitle = 1
                     AutoReportModule.SyncState(1, _captions(131) + _currentTitle, 131, 132, 7, SubS, _rulerIndex, _captions, _rulers, _sectionLists, _heatType)

                  End If

               End If

               ' The exception report runs for every band whenever _columnOffset is nonzero,
               ' whether or not a section was written.
               If (_columnOffset <> 0) Then
                  WriteExceptionReport()
               End If

            End If
         Next _bandCount


      End Sub

   End Class

End Namespace
