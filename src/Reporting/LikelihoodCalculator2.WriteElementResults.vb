' Sets up a twelve-item per-row results table and fills it from the entries of this calculator.
' WriteHeaders builds column widths and captions from the model's X labels and the first block
' factor, then hands them to the shared CurrentProcDataStorage. WriteElementResults then writes
' one row per entry, deriving interval and scaled values from Factor, and finally writes item 12
' as a NumXs by NumXs matrix from XXI. Both methods share class fields such as _rowIndex and
' _tickCount, which serve as loop counters, and WriteElementResults writes nothing unless the
' storage reports Active.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class LikelihoodCalculator2


    Private Sub WriteHeaders()
        ' Index 0 is never set, so it stays zero. Items 1 to 10 hold one column each, while items
        ' 11 and 12 hold one column per X.
        Dim ColumnSpacing(0 To 12) As Integer
        Dim ThisVar As String
        Dim TCaption(12) As String
        Dim LblCaptionOut(12) As String

        ColumnSpacing(1) = 1
        ColumnSpacing(2) = 1
        ColumnSpacing(3) = 1
        ColumnSpacing(4) = 1
        ColumnSpacing(5) = 1
        ColumnSpacing(6) = 1
        ColumnSpacing(7) = 1
        ColumnSpacing(8) = 1
        ColumnSpacing(9) = 1
        ColumnSpacing(10) = 1
        ' With NumXs = 4 and Intercept = 1, item 11 gets 3 columns and item 12 gets 4.
        ColumnSpacing(11) = _context.Model.NumXs - _context.Model.Intercept
        ColumnSpacing(12) = _context.Model.NumXs

        ' Only the first block factor's name goes into the item 1 captions.
        ThisVar = _blockFactors(1).VarName

        TCaption(1) = StringTable.ReadString(1050160) & ThisVar
        LblCaptionOut(1) = StringTable.ReadString(1050181) & ThisVar
        TCaption(2) = StringTable.ReadString(1113338)
        TCaption(3) = StringTable.ReadString(1113363)
        TCaption(4) = StringTable.ReadString(1113390)

        Dim I As Integer
        For I = 1 To _context.Model.NumXs - _context.Model.Intercept
            TCaption(11) = TCaption(11) & StringTable.ReadString(989400) & _context.Model.XLab(I) & StringTable.ReadString(279731)
            LblCaptionOut(11) = LblCaptionOut(11) & _panelObjects(52).LblCaptionOut & StringTable.ReadString(437982) & _context.Model.XLab(I) & StringTable.ReadString(279731)
        Next I
        For I = 1 To _context.Model.NumXs
            ' Because the index is shifted by Intercept, Intercept = 1 reads labels XLab(0)
            ' through XLab(NumXs - 1).
            TCaption(12) = TCaption(12) & StringTable.ReadString(1113417) & _context.Model.XLab(I - _context.Model.Intercept) & StringTable.ReadString(279731)
            LblCaptionOut(12) = LblCaptionOut(12) & _panelObjects(195).LblCaptionOut & StringTable.ReadString(437982) & _context.Model.XLab(I - _context.Model.Intercept) & StringTable.ReadString(279731)
        Next I

        With GlobalSettings.CurrentProcDataStorage
            .InitializeStorage(New Integer() {53, 57, 55, 56, 54, 58, 59, 192, 193, 194, 52, 195}, ColumnSpacing, 1, "", "", 281, 282, 283, 284, 285, 286, 287, 288, TCaption, LblCaptionOut, Nothing, _panelObjects, "")

            ' A storage error is only copied into the notes and does not stop the caller.
            If .FormError <> "" Then
                _context.Notes = .FormError
            End If
        End With
    End Sub

    Private Sub WriteElementResults()
        If Not GlobalSettings.CurrentProcDataStorage.Active Then
            Exit Sub
        End If

        ' _rowIndex is a class field, so its value after this loop is visible to other members.
        For _rowIndex = 1 To _context.CountKind.Total
            ' Checks for cancellation once every 50 rows, for example at rows 50 and 100.
            If _rowIndex Mod 50 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            If _context.CountKind.Total > 0 Then
                With Entries(_rowIndex)
                    ' Factor, as left by this call, drives every derived value in the row.
                    MatrixRoutines.SumIndexedQuadratic(_subModel.NumActiveXs, _subModel.IXD, .UpperBounds, _subModel.XXI, Factor)
                    If _context.Width = 0 Then
                        ' Abs keeps Sqrt defined when Factor is negative. For example, Upper = 2
                        ' and Factor = 0.25 give 2 × 0.5 = 1.
                        _axisMax = .Upper * Sqrt(Abs(Factor))
                    Else
                        _axisMax = .Upper * Sqrt(Abs(Factor * _context.Eta))
                    End If
                    ' With _axisMax = 1, Upper = 2 and Tolerance = 1.96, the two bounds are 0.04
                    ' and 3.96.
                    _lowerBound = .Upper - _context.Tolerance * _axisMax
                    _tStatistic = .Upper + _context.Tolerance * _axisMax
                    Product = .Upper * Factor
                    ' Abs keeps Sqrt defined whenever Product exceeds 1.
                    Root = Sqrt(Abs(1.0 - Product))
                    _offsetValue = -1.7E+308
                    _axisMin = -1.7E+308
                    ' When Product equals exactly 1, Root is 0, so the divisions are skipped and
                    ' both values keep -1.7E+308.
                    If Root > 0.0 Then
                        ' When Gamma or Center already equals -1.7E+308, it is passed through
                        ' instead of being scaled.
                        If .Gamma <> -1.7E+308 Then
                            _offsetValue = .Gamma * _context.Sensitivity / Root
                        End If
                        If .Center <> -1.7E+308 Then
                            _axisMin = .Center / Root
                        End If
                    End If

                    ' Only active items are written. Item 12 falls outside this Select and is
                    ' written after the row loop.
                    For CurrentVar = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(CurrentVar) Then
                            Select Case CurrentVar
                                Case 1
                                    ProcDataHelpers.StoreDouble(.Upper, _rowIndex, CurrentVar, 0)
                                Case 2
                                    ProcDataHelpers.StoreDouble(_axisMax, _rowIndex, CurrentVar, 0)
                                Case 3
                                    ProcDataHelpers.StoreDouble(_lowerBound, _rowIndex, CurrentVar, 0)
                                Case 4
                                    ProcDataHelpers.StoreDouble(_tStatistic, _rowIndex, CurrentVar, 0)
                                Case 5
                                    ' Items 5 to 9 carry real values only when Group, Mode and
                                    ' Flag are all zero. Otherwise -1.7E+308 is stored.
                                    If .Group = 0 And .Mode = 0 And .Flag = 0 Then
                                        ProcDataHelpers.StoreDouble(.Rho, _rowIndex, CurrentVar, 0)
                                    Else
                                        ProcDataHelpers.StoreDouble(-1.7E+308, _rowIndex, CurrentVar, 0)
                                    End If
                                Case 6
                                    If .Group = 0 And .Mode = 0 And .Flag = 0 Then
                                        ProcDataHelpers.StoreDouble(If(.Gamma <> -1.7E+308, .Gamma * _context.Sensitivity, -1.7E+308), _rowIndex, CurrentVar, 0)
                                    Else
                                        ProcDataHelpers.StoreDouble(-1.7E+308, _rowIndex, CurrentVar, 0)
                                    End If
                                Case 7
                                    If .Group = 0 And .Mode = 0 And .Flag = 0 Then
                                        ProcDataHelpers.StoreDouble(.Center, _rowIndex, CurrentVar, 0)
                                    Else
                                        ProcDataHelpers.StoreDouble(-1.7E+308, _rowIndex, CurrentVar, 0)
                                    End If
                                Case 8
                                    If .Group = 0 And .Mode = 0 And .Flag = 0 Then
                                        ProcDataHelpers.StoreDouble(_offsetValue, _rowIndex, CurrentVar, 0)
                                    Else
                                        ProcDataHelpers.StoreDouble(-1.7E+308, _rowIndex, CurrentVar, 0)
                                    End If
                                Case 9
                                    If .Group = 0 And .Mode = 0 And .Flag = 0 Then
                                        ProcDataHelpers.StoreDouble(_axisMin, _rowIndex, CurrentVar, 0)
                                    Else
                                        ProcDataHelpers.StoreDouble(-1.7E+308, _rowIndex, CurrentVar, 0)
                                    End If
                                Case 10
                                    ProcDataHelpers.StoreDouble(Product, _rowIndex, CurrentVar, 0)
                                Case 11
                                    ' Skips the intercept slot. With Intercept = 1,
                                    ' UpperBounds(2..NumXs) go to columns 0 to NumXs - 2.
                                    For _tickCount = 1 To _context.Model.NumXs - _context.Model.Intercept
                                        ProcDataHelpers.StoreDouble(.UpperBounds(_tickCount + _context.Model.Intercept), _rowIndex, CurrentVar, _tickCount - 1)
                                    Next _tickCount
                            End Select
                        End If
                    Next CurrentVar
                End With
            End If
        Next _rowIndex

        ' The matrix depends on the model rather than on the entries, so it is written once. Its
        ' row index is the matrix row, which fills rows 1 to NumXs of item 12.
        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(12) AndAlso _context.Model.NumXs > 0 Then
            For _rowIndex = 1 To _context.Model.NumXs
                For _tickCount = 1 To _context.Model.NumXs
                    ProcDataHelpers.StoreDouble(_subModel.XXI(_rowIndex, _tickCount), _rowIndex, 12, _tickCount - 1)
                Next _tickCount
            Next _rowIndex
        End If
    End Sub
End Class
End Namespace
