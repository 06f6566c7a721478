Namespace Reporting
Partial Module StatTestReporter

    ''' <summary>
    ''' Reads the multiple-comparison settings of a procedure's panel into the ResultSet that this
    ''' module's writers read. The general linear model (AnalysisEngine) and ChartCalculator hand
    ''' in the slots of the same panel block: the comparison check boxes (testSlotA, testSlotB and
    ''' testSlot1 to testSlot13; a slot of 0 is a box the panel lacks), the alpha combo, the
    ''' options toggle and the notes check box beside the alpha combo. ExtraReport (read by
    ''' AnalysisEngine) and ChartEnabled (read by ChartCalculator) are 1 when any comparison box
    ''' is checked. Alpha is the comparisons' significance level, Specify switches on the method
    ''' notes that AppendTestReference writes, and the print mode is the column precision that
    ''' the three report writers read as ColumnFormat.
    ''' factorCount (10 and 7, the factors each panel holds) and optionsToggleSlot are not read.
    ''' </summary>
    Public Sub LoadParametersFromPanel(ByVal testSlotA As Integer, ByVal testSlotB As Integer, ByVal alphaSlot As Integer, _
                                       ByVal factorCount As Integer, ByVal optionsToggleSlot As Integer, _
                                       ByVal testSlot1 As Integer, ByVal testSlot2 As Integer, ByVal testSlot3 As Integer, _
                                       ByVal testSlot4 As Integer, ByVal testSlot5 As Integer, ByVal testSlot6 As Integer, _
                                       ByVal testSlot7 As Integer, ByVal testSlot8 As Integer, ByVal testSlot9 As Integer, _
                                       ByVal testSlot10 As Integer, ByVal testSlot11 As Integer, ByVal testSlot12 As Integer, _
                                       ByVal testSlot13 As Integer, ByVal notesSlot As Integer, _
                                       ByVal numberFormat As Reporting2.DecimalFormatType, ByVal printMode As Integer, _
                                       ByVal isEnabled As Boolean, ByRef panelObjects() As Reporting2.PanelObjType, _
                                       ByRef results As ResultHolder.ResultSet)
        Dim testSlots() As Integer = {testSlotA, testSlotB, testSlot1, testSlot2, testSlot3, testSlot4, testSlot5, _
                                      testSlot6, testSlot7, testSlot8, testSlot9, testSlot10, testSlot11, testSlot12, testSlot13}
        Dim anyTest As Integer = 0
        For Each slot As Integer In testSlots
            If slot > 0 Then
                If panelObjects(slot).V(0) <> 0 Then anyTest = 1
            End If
        Next
        results.ExtraReport = anyTest
        results.ChartEnabled = anyTest
        If alphaSlot > 0 Then results.Alpha = SpecialFunctions.ToDouble2(panelObjects(alphaSlot).V(0))
        If notesSlot > 0 Then results.Specify = panelObjects(notesSlot).V(0)
        results.Format = numberFormat
        results.ColumnFormat = printMode
        results.IsEnabled = isEnabled
    End Sub

End Module
End Namespace
