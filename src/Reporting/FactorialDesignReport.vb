Namespace Reporting
''' <summary>
''' The factorial analysis of variance that the procedure window runs as procedure 1. Its panel
''' (ScreenLayouts.BuildScreen case 1) holds the slots of the general linear model's panel
''' (AnalysisEngine, procedure 2, case 2) at the same places and of the same kinds: 1 the
''' responses, 2 to 31 the ten factors with their type and value lists, 34 to 72 their combos, 73
''' and 89 the levels, 77, 78, 80 and 81 the report sections and plots, 82 to 88 and 135 to 141 the
''' report options, 93 the design list, 110 and 111 the notes and 122 to 125 the number formats.
''' It lacks the row variable (130 there), the model choice (131 to 133) and holds the toggle of the
''' report options in 130 where the general linear model holds it in 134. Handed to the engine with
''' those slots in the general linear model's places, no row variable and the model choice left at
''' its first item (every term of the factors), the engine fits the full factorial model.
''' Its string table (StringTables2 case 1) is the general linear model's less the lines of the
''' model choice and the row variable: the lines that AnalysisEngine reads from slots 76, 78, 79, 80
''' and 90 of table 2 stand in slots 69, 74, 75, 76 and 81 of table 1. The engine reads the lines
''' by table 2's slots, so it is handed table 2. The section of check box 79 and the number format
''' of 126, which the general linear model's panel lacks, are not written.
''' </summary>
Friend NotInheritable Class FactorialDesignReport

    ''' <summary>The general linear model's procedure id, whose string table the engine reads by slot.</summary>
    Private Const ModelTableId As Integer = 2
    Private Const OwnOptionsToggleSlot As Integer = 130
    Private Const RowVariableSlot As Integer = 130
    Private Const ModelChoiceSlot As Integer = 131
    Private Const ModelTextSlot As Integer = 132
    Private Const TermListSlot As Integer = 133
    Private Const OptionsToggleSlot As Integer = 134

    Friend Sub BuildReport(ByRef procId As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        ' A copy of the panel, so that the slots given new values here leave the panel's own
        ' objects as they are; every other slot shares its values with the panel.
        Dim modelPanel() As Reporting2.PanelObjType = CType(panelObjs.Clone(), Reporting2.PanelObjType())
        modelPanel(OptionsToggleSlot).V = New Object() {panelObjs(OwnOptionsToggleSlot).V(0)}
        modelPanel(RowVariableSlot).V = New Object() {""}
        modelPanel(ModelChoiceSlot).V = New Object() {0}
        modelPanel(ModelTextSlot).V = New Object() {""}
        modelPanel(TermListSlot).V = New Object() {0}
        Dim engine As New AnalysisEngine
        engine.GenerateReport(ModelTableId, modelPanel, panelForm)
    End Sub
End Class
End Namespace
