Namespace Reporting
Partial Friend NotInheritable Class FactorReportBuilder

    Private _panel As ZENDEZO.PanelFrm
    Private _writerState As Reporting2.HeType
    Private _pageCount As Integer
    Private _bottomMargin As Integer
    Private _headerHeight As Integer
    Private _analysis As MetaDataModel.AnalysisInput
    Private _cells() As MetaDataModel.RowItem
    Private _panelObjects() As Reporting2.PanelObjType
    Private _factorTypes() As Factors.FactorType

#Region "Procedure: WritePanelItems"

    Private Sub WritePanelItems()

        'This procedure uses the stored input data to produce a main report.

        If GlobalSettings.CurrentProcDataStorage.Active = False Then Exit Sub

        For _headerHeight = 1 To _analysis.Delay
            If _analysis.Delay > 0 Then
                With _cells(_headerHeight)
                    _bottomMargin = .Stage
                    For _pageCount = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_pageCount) Then
                            Select Case _pageCount
                                Case 1
                                    ProcDataHelpers.StoreDouble(.EndData.Tension, _bottomMargin, _pageCount, 0)
                                Case 2
                                    ProcDataHelpers.StoreDouble(.EndData.Height, _bottomMargin, _pageCount, 0)
                                Case 3
                                    ProcDataHelpers.StoreDouble(.Restraints(1).Lower, _bottomMargin, _pageCount, 0)
                                Case 4
                                    ProcDataHelpers.StoreDouble(.Restraints(1).Upper, _bottomMargin, _pageCount, 0)
                                Case 5
                                    ProcDataHelpers.StoreDouble(.Pressures(1), _bottomMargin, _pageCount, 0)
                            End Select
                        End If
                    Next
                End With
            End If
        Next

        ProcDataHelpers.WriteReportHeader(_panel, _writerState, "")

    End Sub

#End Region

#Region "Procedure: LoadProcData"
    Private Sub LoadProcData()

        Dim labels(5) As String
        labels(1) = StringTable.ReadString(1221861)
        labels(2) = StringTable.ReadString(1221880)
        labels(3) = StringTable.ReadString(1221895)
        labels(4) = StringTable.ReadString(1221912)
        labels(5) = StringTable.ReadString(835205)

        GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {110, 111, 112, 113, 114}, Nothing, 1, "", "", 142, 143, 144, 145, 146, 147, 148, 149, labels, Nothing, Nothing, _panelObjects, "")

        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _analysis.Material = GlobalSettings.CurrentProcDataStorage.FormError
        End If

    End Sub
#End Region

#Region "Procedure: WriteFactorReport"
    Private Sub WriteFactorReport()

        Dim note As String

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(881943), 0, _writerState)
        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, _writerState)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222439)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(1), _analysis.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(923314)
        _rowValues(4) = _analysis.Timeout
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writerState, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222462)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(2), _analysis.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(923356)
        _rowValues(4) = _analysis.Limit
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writerState, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222491)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(3), _analysis.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(1222516)
        _rowValues(4) = _analysis.Attempts
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writerState, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222567)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(4), _analysis.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(1222586)
        _rowValues(4) = _analysis.Retries
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writerState, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222613)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(5), _analysis.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(1150184)
        _rowValues(4) = _analysis.Precision
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writerState, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222638)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(6), _analysis.Exponent, 0)
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writerState, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(85120)
        If _analysis.Periods > 0 Then
            _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
        Else
            _rowValues(2) = StringTable.ReadString(167297)
        End If
        _rowValues(3) = StringTable.ReadString(1019114)
        _rowValues(4) = _analysis.Decimals
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writerState, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(834651)
        If _analysis.Sections > 0 Then
            _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Sections), _analysis.Exponent, 0)
        Else
            _rowValues(2) = StringTable.ReadString(167297)
        End If
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writerState, "", 0)

        If _analysis.Sweeps <> 0 Then
            note = StringTable.ReadString(1225870)
            If _analysis.Attempts > 0 Then
                note = note & StringTable.ReadString(1222865) & _analysis.Path & StringTable.ReadString(37224)
            End If
            AutoReportModule.AddFooterText(StringTable.ReadString(1222896) & note, 0, _writerState, 0)
        End If

        AutoReportModule.ScaleColumnSpacing(2, 3.0F, _writerState)
        AutoReportModule.ApplyKeepTogetherLayout(_writerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
#End Region

End Class
End Namespace
