' Reads every filtered row into per-factor level tables, requires each factor to have at least two
' levels, sorts each factor's levels, and sizes the combination values before calling
' ComputeDistribution. Counted rows feed Matrix through PatternTables.UpdateFactorsLoop, and
' Shift2 counts them. Each factor's column of Matrix is then ranked into Cells through
' ArraySorter.RankObjectCore. Each failure sets _errorMessage and returns early.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
  Partial Friend NotInheritable Class CompatibilitySolver

    ''' <summary>
    ''' Indexed by factor, then rank position; holds each factor's levels in sorted order and is
    ''' sized once the largest level count is known.
    ''' </summary>
    Private Cells As Object(,)
    ''' <summary>
    ''' Indexed by factor, then level, and filled by UpdateFactorsLoop; its width Lane is set to 20
    ''' before any row is read.
    ''' </summary>
    Private Matrix As Object(,)
    ''' <summary>
    ''' One slot per variable number, so it is sized from the largest VarNo.
    ''' </summary>
    Private Entries As Object()
    ''' <summary>
    ''' Sort keys for the levels of the factor currently being ranked.
    ''' </summary>
    Private Items As Object()

    Private Sub BuildDesign()
      StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(33))
      ReDim Offsets(0)
      ReDim FactorLevels(7)
      ReDim Counts(7)
      ReDim Pairs(7)
      ReDim Orders(7)
      ReDim Cells(0, 0)

      Lane = 20
      ReDim Matrix(FactorCount, Lane)
      ReDim Edges(FactorCount)

      Revision = 0
      ' Entries is indexed by VarNo, so its upper bound must be the highest VarNo among the
      ' ValueCount values.
      For _rowIndex = 1 To ValueCount
        If Revision < Values(_rowIndex).VarNo Then Revision = Values(_rowIndex).VarNo
      Next

      ReDim Entries(Revision)
      Shift2 = 0
      ReDim Brackets(TotalRows)
      ReDim Spans(TotalRows)

      For Checks = 1 To TotalRows
        ' Every 1000 rows, this checks for cancellation and appends a progress line that ends with
        ' the row number.
        If Checks Mod 1000 = 0 Then
          ChartHelpers.PollForCancel()
          StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & Checks)
        End If
        If FilterEvaluator.CanShowRow(Checks, True) Then
          ProcDataHelpers.LoadRowValuesOrBlank(Checks, ValueCount, Values, Entries, Grade)
          ' Rows whose load reports a nonzero Grade are skipped and get no weight or mark.
          If Grade = 0 Then
            ' With a weight column, a row counts when its weight is positive or CellConstant is positive.
            ' Without one, every row has weight 1 and counts.
            If WeightColumn > 0 Then
              Spans(Checks) = CDbl(Entries(WeightColumn))
              If Spans(Checks) > 0 Or CellConstant > 0 Then
                Brackets(Checks) = 1
              End If
            Else
              Spans(Checks) = 1
              Brackets(Checks) = 1
            End If
            ' Brackets marks the counted rows and Shift2 counts them; only these rows add factor
            ' levels to Matrix.
            If Brackets(Checks) = 1 Then
              Shift2 = Shift2 + 1
              PatternTables.UpdateFactorsLoop(FactorCount, Lane, Factors, FactorLevels, Entries, Matrix)
            End If
          End If
        End If
      Next

      ' With no counted rows this sets the no-data message and returns before any sorting.
      If Shift2 < 1 Then
        _errorMessage = _messages(17)
        Return
      End If

      ' Turn becomes the largest level count over all factors and sets the second dimension of
      ' Cells.
      Turn = 0
      For Group = 1 To FactorCount
        If FactorLevels(Group) > Turn Then Turn = FactorLevels(Group)
      Next

      ReDim Cells(FactorCount, Turn)

      For Group = 1 To FactorCount
        Span = FactorLevels(Group)
        ' A factor with fewer than two levels stops the build, and the factor's index is appended
        ' to the message.
        If FactorLevels(Group) < 2 Then
          _errorMessage = _messages(72) & Microsoft.VisualBasic.Strings.Format(Group, "")
          Return
        End If
        If Span > 0 Then
          ChartHelpers.PollForCancel()
          StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1191749))

          ' Tertiary values that are dates sort by their OLE Automation serial number; other
          ' values get a key from a late-bound Strings member. The resulting order goes into
          ' Choices.
          Select Case Factors(Group).Var.DataType
            Case Global.Reporting.Values.DataKind.Primary, Global.Reporting.Values.DataKind.Secondary
              ReDim Items(Span)
              ReDim Choices(Span)
              For _rowIndex = 1 To Span
                Dim args As Object() = {Matrix(Group, _rowIndex)}
                Dim copyBack As Boolean() = {True}
                Items(_rowIndex) = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), args, Nothing, Nothing, copyBack)
                ' The late-bound call may change its argument by reference, so a changed value is
                ' copied back into Matrix.
                If copyBack(0) Then Matrix(Group, _rowIndex) = args(0)
              Next
              ArraySorter.RankObjectCore(1, Span, Items, Choices, Global.Reporting.Values.DataKind.Primary)
            Case Global.Reporting.Values.DataKind.Tertiary
              ReDim Items(Span)
              ReDim Choices(Span)
              For _rowIndex = 1 To Span
                If ProcDataHelpers.IsDateValue(Matrix(Group, _rowIndex)) Then
                  Items(_rowIndex) = CDate(Matrix(Group, _rowIndex)).ToOADate()
                Else
                  Dim args As Object() = {Matrix(Group, _rowIndex)}
                  Dim copyBack As Boolean() = {True}
                  Items(_rowIndex) = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), args, Nothing, Nothing, copyBack)
                  If copyBack(0) Then Matrix(Group, _rowIndex) = args(0)
                End If
              Next
              ArraySorter.RankObjectCore(1, Span, Items, Choices, Global.Reporting.Values.DataKind.Primary)
          End Select

          For _rowIndex = 1 To Span
            ' Choices(k) is the Matrix column of the k-th ranked level, so this row of Cells lists
            ' the levels in sorted order.
            Cells(Group, _rowIndex) = Matrix(Group, Choices(_rowIndex))
          Next
          CellClassifier.ApplyValueOrder(Group, Span, Cells, Factors(Group).Var)
        End If
      Next

      If Shift2 < 1 Then
        _errorMessage = _messages(17)
        Return
      End If

      ' Bound is the product of (levels + 1) over all factors; levels 2 and 3 give 3 × 4 = 12.
      Bound = 1
      ' FactorCount = 3 gives ErrorTerm = 8 and CombinationCount = 7.
      ErrorTerm = CInt(2 ^ FactorCount)
      CombinationCount = ErrorTerm - 1
      For _rowIndex = 1 To FactorCount
        Bound = Bound * (FactorLevels(_rowIndex) + 1)
      Next

      If FactorCount > 1 Then
        ' Pairs(Sides) is the product of (levels + 1) over the factors before Sides, a mixed-radix
        ' place value; with levels 2 and 3, Pairs(2) = 3.
        For Sides = 2 To FactorCount
          If FactorLevels(Sides) > 0 Then
            Pairs(Sides) = 1
            For Rounding = 1 To Sides - 1
              Pairs(Sides) = Pairs(Sides) * (FactorLevels(Rounding) + 1)
            Next
          End If
        Next
      End If

      ReDim Counts(8)
      ReDim Orders(8)
      ' Any error message that ComputeDistribution sets also ends this method.
      ComputeDistribution()
      If Len(_errorMessage) > 0 Then Return
    End Sub

  End Class
End Namespace
