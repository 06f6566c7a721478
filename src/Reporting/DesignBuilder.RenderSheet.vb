' Builds one tabulated report sheet per entry from shared class state. DecodeLabelFactors fills
' TermDF with a count derived from the letters of each TermNames entry. RenderSheet turns those
' counts and the Tensor sums into rows of label, count, sum, sum per count, ratio against a linked
' term and its upper-tail F probability. ProcessAllSections writes the section list, then calls
' RenderSheet once for each Offset from 1 to LastIndex, so TermDF must be filled first. The
' methods pass values through shared fields such as ColCursor, CurrentCount, Offset and Row rather
' than through arguments, so one method can overwrite what another left behind.
Namespace Reporting
Partial NotInheritable Class DesignBuilder
#Region " Variable Declarations "
#End Region

   Private Sub DecodeLabelFactors()
      ' Terms run from 1 to Config.StartIndex, and each count is built as a product over the
      ' letters of the term's name.
      For TokenCursor = 1 To Config.StartIndex
         ' TermNames containing this string keep the count TermDF already holds; only the clamp below
         ' applies to them.
         If InStr(TermNames(TokenCursor, 0), StringTable.ReadString(37525)) = 0 Then
            _intValue13 = Len(TermNames(TokenCursor, 0))
            CharCode = 0
            ColCursor = 1
            CurrentCount = 1
            ' Each letter multiplies the running product by its FirstSeen entry less ColCursor,
            ' where Asc minus 64 maps A to 1; for two letters whose entries are 3 and 4, the
            ' product is (3-1)*(4-1) = 6. A matching marker character resets ColCursor for the
            ' letters after it.
            Do
               CharCode = CharCode + 1
               _textValue05 = Mid(TermNames(TokenCursor, 0), CharCode, 1)
               If _textValue05 = StringTable.ReadString(37525) Then
                  ColCursor = 0
               ElseIf _textValue05 = StringTable.ReadString(37224) Then
                  ColCursor = 1
               Else
                  CurrentCount = CurrentCount * (FirstSeen(Asc(_textValue05) - 64) - ColCursor)
               End If
            Loop Until CharCode = _intValue13
            TermDF(TokenCursor) = CurrentCount
         End If
         ' The clamp runs for every term, including those skipped above, so no count reaching
         ' RenderSheet is below zero.
         If TermDF(TokenCursor) < 0 Then
            TermDF(TokenCursor) = 0
         End If
      Next
   End Sub

   Private Sub SetTitleBlock()
      ' Resets the title counter and the anchored and active flags, and takes both title lines
      ' from the message table.
      TitlesWritten = 1
      GlobalSettings.CurrentSheetFormat.Anchored = 0
      Style.Ptt.Title = _messages(1)
      Style.Ptt.Line1a = _messages(24)
      GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
   End Sub

   Private Sub ProcessAllSections()
      AutoReportModule.WriteSectionList(95, 12, _intValue102, _sectionLists)
      ' RenderSheet reads Offset as a field rather than a parameter, so this loop variable is what
      ' selects each sheet.
      For Offset = 1 To LastIndex
         RenderSheet()
      Next
   End Sub

   Private Sub RenderSheet()
      ' The diagonal (Offset, Offset) is mapped into the triangular indices used to read Tensor,
      ' and SlotIndex and LayerIndex stay fixed for every row of this sheet.
      MatrixPrintHelpers.MapTriangularIndex(Offset, Offset, SlotIndex, LayerIndex)
      Config.Width = TermDF(ErrorTerm)
      ' The error term's sum per count becomes the default denominator; a Tensor value of 40 with
      ' a count of 8 gives 5. A zero count leaves it at 0 and avoids dividing by zero.
      If TermDF(ErrorTerm) > 0 Then
         LoadFactor = Tensor(ErrorTerm, SlotIndex, LayerIndex) / TermDF(ErrorTerm)
      Else
         LoadFactor = 0
      End If
      MatrixPrintHelpers.MapTriangularIndex(MatrixSize + Offset, MatrixSize + Offset, RowIndex2, ColumnIndex2)
      ' Config.Height less one divides the total, and heights of 0 or 1 give 0.
      If Config.Height - 1 > 0 Then
         MeanSpacing = Distances(RowIndex2, ColumnIndex2) / (Config.Height - 1)
      Else
         MeanSpacing = 0
      End If
      ActiveCount = 0
      For ColCursor = 1 To Config.StartIndex
         If ActiveFlags(ColCursor) = 1 Then
            ActiveCount = ActiveCount + 1
            ' The ruler, title and both heading rows are written only before the first active
            ' term, so a sheet with no active term gets no heading.
            If ActiveCount = 1 Then
               AutoReportModule.ApplyRulerJustifications(_rulers(5), Style)
               AutoReportModule.SetReportTitleOnly(_messages(12) & StringTable.ReadString(50523) & ProcDataHelpers.GetVarDisplayName(PrimaryFactors(Offset), VarNameMode, 0), 0, Style)
               AutoReportModule.Invoke(_messages(20), 0, "", 0, _messages(28), 0, _messages(37), 0, "", 0, _messages(97), 0, _messages(39), 0, Style)
               AutoReportModule.Invoke(_messages(30), 0, _messages(21), 0, _messages(25), 0, _messages(26), 0, _messages(27), 0, _messages(98), 0, _messages(44) & Suffix & StringTable.ReadString(37224), 0, Style)
            End If
            Row = New Object(7) {}
            CurrentLabel = TermNames(ColCursor, 0)
            CurrentCount = TermDF(ColCursor)
            ' Single-letter labels, and labels with the marker in second place, get the display
            ' name of their first letter's factor appended.
            If InStr(CurrentLabel, StringTable.ReadString(37525)) = 2 Then
               CurrentLabel = CurrentLabel & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(FactorTypes(Asc(CurrentLabel) - 64), VarNameMode, 0)
            ElseIf Len(CurrentLabel) = 1 Then
               CurrentLabel = CurrentLabel & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(FactorTypes(Asc(CurrentLabel) - 64), VarNameMode, 0)
            End If
            Row(1) = CurrentLabel
            Row(2) = CurrentCount
            ' Terms with a zero count keep only their label and count, and columns 3 onward stay
            ' empty.
            If CurrentCount > 0 Then
               RawValue = Tensor(ColCursor, SlotIndex, LayerIndex)
               Row(3) = RawValue
               UnitValue = RawValue / CurrentCount
               Row(4) = UnitValue
               If LinkedIndices(ColCursor) > 0 Then
                  ' A link to ErrorTerm reuses LoadFactor, while any other link divides that
                  ' term's Tensor value by its own count.
                  If LinkedIndices(ColCursor) = ErrorTerm Then
                     LocalLoad = LoadFactor
                     LastWeight = Config.Width
                     If LastWeight = 0 Then
                        LocalLoad = 0
                     End If
                  Else
                     LastWeight = TermDF(LinkedIndices(ColCursor))
                     If LastWeight > 0 Then
                        LocalLoad = Tensor(LinkedIndices(ColCursor), SlotIndex, LayerIndex) / LastWeight
                     Else
                        LocalLoad = 0
                     End If
                  End If
                  If LocalLoad > 0 Then
                     ' Deviation is this term's sum per count over the linked term's, so 20
                     ' against 5 gives 4. It is tested with CurrentCount and LastWeight as the two
                     ' degrees of freedom.
                     Deviation = UnitValue / LocalLoad
                     CurrentWeight = CurrentCount
                     ComplementRatio = DistributionFunctions.FDistributionCdf(Deviation, CurrentWeight, LastWeight)
                     ' The upper tail is 1 minus the CDF, and a ratio of zero or less reports 1.
                     If Deviation > 0 Then
                        ComplementRatio = 1 - ComplementRatio
                     Else
                        ComplementRatio = 1
                     End If
                     Row(5) = ListSamples.FormatNumberValue(Deviation, StringTable.ReadString(933700))
                     Row(6) = ListSamples.FormatNumberValue(ComplementRatio, StringTable.ReadString(917582))
                     ' Probabilities below MinimumLimit get a marker string appended to their
                     ' formatted text.
                     If ComplementRatio < MinimumLimit Then
                        Row(6) = Row(6) & StringTable.ReadString(195739)
                     End If
                     ' The power column is filled only for terms with Modes 0 while
                     ' UpdateDownloadCount is nonzero; otherwise Row(7) stays empty.
                     If Modes(ColCursor) = 0 And GlobalSettings.UpdateDownloadCount <> 0 Then
                        Row(7) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(Deviation, CurrentWeight, LastWeight, Config.Height, MinimumLimit), StringTable.ReadString(917563))
                     End If
                  End If
               End If
            End If
            AutoReportModule.AppendValues(Row(1), 0, Row(2), 0, Row(3), ValuePrecision, Row(4), ValuePrecision, Row(5), ValuePrecision, Row(6), ValuePrecision, Row(7), ValuePrecision, Style, "", 0)
         End If
      Next
      ' The error row holds the count, the Tensor sum and, only for a positive count, the value
      ' per count.
      Row = New Object(4) {}
      Row(1) = _messages(40)
      Row(2) = Config.Width
      Row(3) = Tensor(ErrorTerm, SlotIndex, LayerIndex)
      If Config.Width > 0 Then
         Row(4) = LoadFactor
      End If
      AutoReportModule.AppendValues(Row(1), 0, Row(2), 0, Row(3), ValuePrecision, Row(4), ValuePrecision, Style, "", 0)
      Row = New Object(3) {}
      Row(1) = _messages(32)
      Row(2) = Config.Height - 1
      ' The diagonal indices for MatrixSize + Offset are mapped again, so the total row reads the
      ' same Distances cell used for MeanSpacing.
      MatrixPrintHelpers.MapTriangularIndex(MatrixSize + Offset, MatrixSize + Offset, RowIndex2, ColumnIndex2)
      Row(3) = Distances(RowIndex2, ColumnIndex2)
      AutoReportModule.AppendValues(Row(1), 0, Row(2), ValuePrecision, Row(3), ValuePrecision, Style, "", 0)
      ' The final row shows Config.Height itself, while the row above shows it less one.
      AutoReportModule.AppendValues(_messages(43), 0, CStr(Config.Height), ValuePrecision, Style, "", 0)
      AutoReportModule.AddFooterText(_messages(42) & StringTable.ReadString(50523) & Suffix, 0, Style, 0)
      AutoReportModule.ApplyKeepTogetherLayout(Style, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
   End Sub
End Class
End Namespace
