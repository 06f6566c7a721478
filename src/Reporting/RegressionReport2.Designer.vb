Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2

#Region " VARIABLE DECLARATIONS "

    Private _panelForm As ZENDEZO.PanelFrm
    Private _output As Reporting2.HeType
    Private _regression As RegressionTypes.LinRegType
    Private _tableCols As Integer
    Private _labelIndex As Integer
    Private _groupCount As Integer
    Private _fourthPictureCount As Integer
    Private _flagPictureCount As Integer
    Private _panelObjects() As Reporting2.PanelObjType
    Private _factorNames() As String
    Private _activeSectionKind As Integer
    Private _rulers() As Reporting2.RulerType
    Private _rowLimit As Integer
    Private _sectionLists() As Reporting2.SectionListType
    Private _observationWeights() As Double
    Private _columnHeaders() As String
    Private _formatStrings() As String
    Private _footnotes() As String
    Private _captions() As String
    Private _flagLabels() As String
    Private _rankedY() As Double
    Private _scoresBuffer() As Double

#End Region 'Variable Declarations

#Region " PRINT ONE - MAIN "
    Private Sub FillReportHeader()
        _output.Ptt.Title = _factorNames(1)
        _output.Ptt.Line1a = StringTable.ReadString(566546) & _regression.Collab(_regression.YPartition) & StringTable.ReadString(1159147) & _regression.Collab(_regression.XPartition)
        _output.Ptt.Line1b = ""
        If _regression.WarningValue > 0 And _regression.FVariableIndex > 0 Then
            _output.Ptt.Line2a = StringTable.ReadString(982011) & _regression.Collab(_regression.WeightProbability) & StringTable.ReadString(982030) & _regression.Collab(_regression.FPointCount)
        ElseIf _regression.WarningValue > 0 Then
            _output.Ptt.Line2a = StringTable.ReadString(982011) & _regression.Collab(_regression.WeightProbability)
        ElseIf _regression.FVariableIndex > 0 Then
            _output.Ptt.Line2a = StringTable.ReadString(982065) & _regression.Collab(_regression.FPointCount)
        End If
        If _regression.ZWarn = 0 Then
            _output.Ptt.Line3a = ""
        Else
            _output.Ptt.Line3a = AutoReportModule.BuildPageLabel()
        End If


        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        If 0 < _tableCols Then
            _output.PictureSizeFlag = _regression.PictureSizeXY
            _output.FirstSectionTitle = 1
            AutoReportModule.SyncState(_tableCols, StringTable.ReadString(1163341), 4, 4, 21, _columnHeaders, _rowLimit, _factorNames, _rulers, _sectionLists, _output)
        End If
        LifeTableCalculator.ComputeRandomizationProbability(_rankedY, _scoresBuffer, _observationWeights, _regression, _panelForm)
        If _panelObjects(16).V(0) <> 0 Then WriteReport4()
        If _panelObjects(17).V(0) <> 0 Then ConfigureTitles()
        If _panelObjects(18).V(0) <> 0 Then BuildCoefficientTable()
        If _panelObjects(21).V(0) <> 0 Then RunRegression()
        _regression.BootstrapType.Active = CDbl(_panelObjects(6).V(0))
        If 0 <> _regression.BootstrapType.Active Then
            _regression.BootstrapType.N = CInt(_regression.SampleCount)
            RegressionReport3.RunBootstrap(_rankedY, _scoresBuffer, _observationWeights, _regression, _panelForm)
            WriteSection(0)
        End If
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(922292))
        End With
        If _panelObjects(19).V(0) <> 0 Then BuildReport2()
        If _panelObjects(22).V(0) <> 0 Then WriteReport()
        If _panelObjects(20).V(0) <> 0 Then WriteReport2()
        If _panelObjects(23).V(0) <> 0 Then WriteReport5()
        If _panelObjects(25).V(0) <> 0 Then BuildReport()
        If _panelObjects(26).V(0) <> 0 Then WriteResults()
        If _panelObjects(89).V(0) <> 0 Then
            _activeSectionKind = 13
            WriteReport3()
        End If
        If _regression.BootstrapType.Active <> 0 Then WriteSection(1)
        If _panelObjects(28).V(0) <> 0 Then
            _activeSectionKind = 14
            WriteReport3()
        End If
        If _regression.BootstrapType.Active <> 0 Then WriteSection(2)

        If 0 < _flagPictureCount Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1163400))
            _output.PictureSizeFlag = _regression.PictureSizeFlag
            _output.FirstSectionTitle = 1
            Dim RType As String = StringTable.ReadString(657623)
            AutoReportModule.SyncState(_flagPictureCount, RType, 4, 4, 21, _flagLabels, _rowLimit, _factorNames, _rulers, _sectionLists, _output)
        End If

        If 0 < _labelIndex Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1163467))
            _output.PictureSizeFlag = _regression.PictureSizeFlag
            _output.FirstSectionTitle = 1
            AutoReportModule.SyncState(_labelIndex, StringTable.ReadString(1159223), 4, 4, 21, _formatStrings, _rowLimit, _factorNames, _rulers, _sectionLists, _output)
        End If

        If 0 < _groupCount Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1163510))
            _output.PictureSizeFlag = _regression.PictureSizeFlag
            _output.FirstSectionTitle = 1
            AutoReportModule.SyncState(_groupCount, StringTable.ReadString(1163549), 4, 4, 21, _footnotes, _rowLimit, _factorNames, _rulers, _sectionLists, _output)
        End If

        If 0 < _fourthPictureCount Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1163626))
            _output.PictureSizeFlag = _regression.PictureSizeFlag
            _output.FirstSectionTitle = 1
            AutoReportModule.SyncState(_fourthPictureCount, StringTable.ReadString(1159401), 4, 4, 21, _captions, _rowLimit, _factorNames, _rulers, _sectionLists, _output)
        End If

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1159630))
        If _panelObjects(29).V(0) <> 0 Then
            _activeSectionKind = 12
            WriteReport3()
        End If
        If _panelObjects(30).V(0) <> 0 Then
            _activeSectionKind = 1
            WriteReport3()
        End If
        If _panelObjects(31).V(0) <> 0 Then
            _activeSectionKind = 2
            WriteReport3()
        End If
        If _panelObjects(32).V(0) <> 0 Then
            _activeSectionKind = 11
            WriteReport3()
        End If
        If _panelObjects(35).V(0) <> 0 Then
            _activeSectionKind = 3
            WriteReport3()
        End If
        If _panelObjects(36).V(0) <> 0 Then
            _activeSectionKind = 4
            WriteReport3()
        End If
        If _panelObjects(37).V(0) <> 0 Then
            _activeSectionKind = 5
            WriteReport3()
        End If
        If _panelObjects(38).V(0) <> 0 Then
            _activeSectionKind = 6
            WriteReport3()
        End If
        If _panelObjects(39).V(0) <> 0 Then
            _activeSectionKind = 7
            WriteReport3()
        End If
        If _panelObjects(40).V(0) <> 0 Then
            _activeSectionKind = 8
            WriteReport3()
        End If
        If _panelObjects(33).V(0) <> 0 Then
            _activeSectionKind = 9
            WriteReport3()
        End If
        If _panelObjects(34).V(0) <> 0 Then
            _activeSectionKind = 10
            WriteReport3()
        End If
        ProcDataHelpers.WriteReportHeader(_panelForm, _output, "")
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(982117))
    End Sub
#End Region ' Print One - Main

End Class
End Namespace
