' Declares event-bound controls of the scatter plot form and picks two string-table texts that
' depend on the plot's subtype. ApplyPlotSubTypeTexts reads PlotInput.ScatterParms.PlotSubType and
' matches it against fixed subtype numbers. Each branch, including the default, writes both
' _stringFieldC and _stringFieldD from StringTable.ReadString. The Select reads through
' PlotInput.ScatterParms without any check, so both must be available before the call.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses bind to these controls' events. Assigning a
    ''' different control to one of these fields moves those bindings to the new instance. Friend
    ''' fields can be reached from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents dropDownFillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToPoly As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToMedSmooth As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents spinLoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents panelRefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents btnLine45 As RenlevoControls.SplitButton
    Friend WithEvents checkLine45 As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownLine45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLine45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLine45Fill As RenlevoControls.SplitButton
    Friend WithEvents spinLine45FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLabelSizeOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLabelColorOverride As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' These Private WithEvents fields work the same way, but only code inside this class can reach
    ''' them.
    ''' </summary>
    Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkCancelInteractive As RenlevoControls.CheckBoxNC
    Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents checkCombineGroups As RenlevoControls.CheckBoxNC

    ''' <summary>
    ''' Finds the subtype's branch and stores two string-table entries. For example, subtype 4
    ''' stores entry 46208 in _stringFieldC and entry 46657 in _stringFieldD, while subtype 3 keeps
    ''' the same C entry but stores 46311 in D.
    ''' </summary>
    Private Sub ApplyPlotSubTypeTexts()
        Select Case PlotInput.ScatterParms.PlotSubType
            Case 3
                _stringFieldC = StringTable.ReadString(46208)
                _stringFieldD = StringTable.ReadString(46311)
            Case 5
                _stringFieldC = StringTable.ReadString(46441)
                _stringFieldD = StringTable.ReadString(46530)
            Case 2
                _stringFieldC = StringTable.ReadString(46208)
                _stringFieldD = StringTable.ReadString(46530)
            ' Subtypes 2, 27 and 29 all produce the same pair, so changing only one of these
            ' branches gives those subtypes different texts.
            Case 27, 29
                _stringFieldC = StringTable.ReadString(46208)
                _stringFieldD = StringTable.ReadString(46530)
            Case 4
                _stringFieldC = StringTable.ReadString(46208)
                _stringFieldD = StringTable.ReadString(46657)
            Case 6
                _stringFieldC = StringTable.ReadString(46778)
                _stringFieldD = StringTable.ReadString(46530)
            ' Subtypes 12 and 37 get identical entries from two separate branches, so an edit must
            ' be made in both to keep them matching.
            Case 12
                _stringFieldC = StringTable.ReadString(46948)
                _stringFieldD = StringTable.ReadString(46981)
            Case 37
                _stringFieldC = StringTable.ReadString(46948)
                _stringFieldD = StringTable.ReadString(46981)
            Case 22
                _stringFieldC = StringTable.ReadString(356525)
                _stringFieldD = StringTable.ReadString(356616)
            ' Any unlisted subtype falls to this default pair, so each call overwrites both fields
            ' whatever the subtype value.
            Case Else
                _stringFieldC = StringTable.ReadString(47014)
                _stringFieldD = StringTable.ReadString(47146)
        End Select
    End Sub
End Class
End Namespace
