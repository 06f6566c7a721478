Namespace Reporting
''' <summary>
''' Procedure 186 of the procedure window. Its panel (frmAnalysis_Child.FormLayouts, case 186) is
''' the panel of the reference intervals (399, DialogLayouts) cut down to the descriptive part,
''' and its string table (StringTable2, table 186) is theirs but for the title and slots 126 and
''' 127: 1 the variables with the transformation 4 and its value 5, 2 the group variable (the one
''' break variable ReferenceIntervals reads there), 9 the width of the number formats, 12, 14 and
''' 13 the formats of the mean, of the values and of the statistics (as ReferenceIntervals reads
''' 12 to 14), 15 the descriptive statistics (labelled as ReferenceIntervals' box 15), 17 the
''' normality tests (labelled as box 45 of procedures 24 and 331), 18 the histogram (28, 29) and 19
''' the probability plot (24, 25). Box 16 names its section only by a hidden label (slot 127 of
''' the table) and stays unread. The report is that of the descriptive statistics (PanelLoader2).
''' </summary>
Friend NotInheritable Class ReportBuilder8

    Friend Sub BuildReport(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Dim descriptives As New PanelLoader2
        descriptives.RunDescriptives(PNum, PList, PanelF1, 1, 5, 4, New Integer() {2}, 9, 12, 14, 13, 0, 15, 17, 18, 19)
    End Sub

End Class
End Namespace
