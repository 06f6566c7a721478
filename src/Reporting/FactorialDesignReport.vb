Namespace Reporting
''' <summary>
''' The factorial analysis of variance that the procedure window runs as procedure 1. Its panel
''' (ScreenLayouts.BuildScreen case 1) holds the slots of the general linear model's panel
''' (AnalysisEngine, procedure 2, case 2) at the same places: 1 the responses, 2 to 31 the ten
''' factors with their type lists, 73 and 89 the alphas, 77 to 88 and 135 to 141 the report
''' sections, 81 the plots, 93 the design list, 110 the notes and 122 to 125 the number formats.
''' It lacks the row variable (130) and the model choice (131 to 133), so the engine fits every
''' term of the factors (the model choice left at 0) with no row variable, which is the full
''' factorial model. Its string table (StringTables2 case 1) is the general linear model's less the
''' lines of the model choice and the row variable: the header lines that AnalysisEngine reads
''' from slots 76, 78, 79, 80 and 90 of table 2 stand in slots 69, 74, 75, 76 and 81 of table 1.
''' The engine reads the lines by table 2's slots, so it is handed table 2.
''' </summary>
Friend NotInheritable Class FactorialDesignReport

    ''' <summary>The general linear model's procedure id, whose string table the engine reads by slot.</summary>
    Private Const ModelTableId As Integer = 2

    Friend Sub BuildReport(ByRef procId As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        Dim engine As New AnalysisEngine
        engine.GenerateReport(ModelTableId, panelObjs, panelForm)
    End Sub
End Class
End Namespace
