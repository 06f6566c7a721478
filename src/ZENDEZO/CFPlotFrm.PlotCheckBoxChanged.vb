' Applies the form's option check boxes to the scatter plot settings and then redraws the preview.
' The handler finds which box raised the event by comparing its Name with each known box. It then
' passes that box, the panel, button or spin box it governs, and the matching setting on
' _scatterPlot to a PlotRenderer3 helper, and stores the controls back into their typed fields.
' Some branches then refresh dependent state through UpdateGridControlsState,
' PlotFormFactory.BuildExtraLines or PopulateSeriesList. Legend label branches first turn the
' selected row of a checked list into a label index through an ordering array. Every change made
' while _initialized is True ends in StartBackgroundRedraw.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the standard EventHandler signature, so one method can serve every option box; e is
    ''' never read. The sender must be a CheckBox, because DirectCast throws InvalidCastException
    ''' for any other type, including Nothing being compared by Name after the cast fails.
    ''' </summary>
    Private Sub PlotCheckBoxChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' While _initialized is False, a check change does nothing at all: no setting is touched,
        ' no dependent control is refreshed and no redraw is started. Check state can therefore be
        ' set programmatically before this flag is raised without feeding back into the plot.
        If _initialized Then
            ' GroupIndex, TLabOrder, VLabOrder and SLabOrder are set only by the legend branches
            ' that edit one label entry. Each is recomputed from the current list selection inside
            ' its own branch, so no value carries over between events; as Integer locals they
            ' start at 0.
            Dim GroupIndex As Integer
            Dim TLabOrder As Integer
            Dim VLabOrder As Integer
            Dim SLabOrder As Integer
            ' These are working references handed to the renderer helpers. Each branch assigns the
            ' ones it passes before the call. Any that a branch does not use stay Nothing and are
            ' never read in that branch.
            Dim MovingCheckBox As CheckBox
            Dim SecondCheckBox As CheckBox
            Dim MovingPanel As Control
            Dim SecondPanel As Control
            Dim ThirdPanel As Control
            '
            Select Case DirectCast(sender, CheckBox).Name
                'Background frame, background fill and interior fill
                Case OptionCheckBox1.Name
                    ' Select Case tests the sender's Name against each Case in the order written
                    ' and runs only the first match. Method calls such as CheckBoxEight() or
                    ' GetCheckBox022() run as their Case is reached. Matching is by Name, so two
                    ' controls sharing a Name would always take the earlier branch. A Name that
                    ' matches no Case runs no branch but still reaches the redraw below.
                    MovingCheckBox = OptionCheckBox1
                    MovingPanel = ContentPanel3
                    ' Most branches use the same three steps. First they copy the box and its
                    ' dependent control into the CheckBox and Control locals. Next they pass those
                    ' locals, with the plot setting the box governs, to ToggleControlAndFlag. Last
                    ' they cast the locals back with CType into the PanelNC, ButtonNC or
                    ' CheckBoxNC fields, and CType throws InvalidCastException if a local no
                    ' longer holds that type. The three frame and fill options here map to flags
                    ' on _scatterPlot.PD.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.PD.ShowBackgroundFrame)
                    ContentPanel3 = CType(MovingPanel, PanelNC)
                    OptionCheckBox1 = CType(MovingCheckBox, CheckBoxNC)
                Case OptionCheckBox2.Name
                    MovingCheckBox = OptionCheckBox2
                    MovingPanel = ContentPanel6
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.PD.ShowBackgroundFill)
                    ContentPanel6 = CType(MovingPanel, PanelNC)
                    OptionCheckBox2 = CType(MovingCheckBox, CheckBoxNC)
                Case OptionCheckBox3.Name
                    MovingCheckBox = OptionCheckBox3
                    MovingPanel = ContentPanel5
                    ' The interior fill setting follows the same steps as the frame and background
                    ' fill above. Each box has its own panel, so turning one off leaves the other
                    ' two panels as they are.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.PD.ShowInteriorFill)
                    ContentPanel5 = CType(MovingPanel, PanelNC)
                    OptionCheckBox3 = CType(MovingCheckBox, CheckBoxNC)
                    'Axis Labels
                Case CheckBox05.Name
                    ' The axis sections index _scatterPlot.Axis from 0 to 3, and the Label, Line,
                    ' Ref, TickMajor, TickMinor, GridMajor and GridMinor flags all live on the
                    ' same Axis entry. Within the label, line, reference and tick sections, the
                    ' four boxes take Axis 0, 1, 2 and 3 in that order. For example, CheckBox25
                    ' edits Axis(2).Label.Active and CheckBox032 edits Axis(3).Label.Active.
                    MovingCheckBox = CheckBox05
                    MovingPanel = Panel033
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).Label.Active)
                    Panel032 = CType(MovingPanel, PanelNC)
                    CheckBox052 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox04.Name
                    MovingCheckBox = CheckBox04
                    MovingPanel = Panel83
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).Label.Active)
                    Panel82 = CType(MovingPanel, PanelNC)
                    CheckBox04 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox25.Name
                    MovingCheckBox = CheckBox25
                    MovingPanel = Panel2
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).Label.Active)
                    Panel22 = CType(MovingPanel, PanelNC)
                    CheckBox25 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox032.Name
                    MovingCheckBox = CheckBox032
                    MovingPanel = Panel72
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).Label.Active)
                    Panel72 = CType(MovingPanel, PanelNC)
                    CheckBox032 = CType(MovingCheckBox, CheckBoxNC)
                    'Axis Lines
                Case CheckBox07.Name
                    MovingCheckBox = CheckBox07
                    MovingPanel = Panel04
                    ' Axis line toggles change only Line.Active on the chosen axis and refresh
                    ' nothing else before the redraw. Unlike the reference, tick and grid
                    ' branches, they do not call UpdateGridControlsState.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).Line.Active)
                    Panel043 = CType(MovingPanel, PanelNC)
                    CheckBox07 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox06.Name
                    MovingCheckBox = CheckBox06
                    MovingPanel = Panel9
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).Line.Active)
                    Panel9 = CType(MovingPanel, PanelNC)
                    CheckBox06 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox18.Name
                    MovingCheckBox = CheckBox18
                    MovingPanel = PanelNcSlot05
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).Line.Active)
                    PanelNcSlot05 = CType(MovingPanel, PanelNC)
                    CheckBox18 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox17.Name
                    MovingCheckBox = CheckBox17
                    MovingPanel = PanelNcSlot04
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).Line.Active)
                    PanelNcSlot04 = CType(MovingPanel, PanelNC)
                    CheckBox172 = CType(MovingCheckBox, CheckBoxNC)
                    'Show reference numbers
                Case CheckBox16.Name
                    MovingCheckBox = CheckBox16
                    MovingPanel = Panel053
                    ' Reference numbers keep their label flag in step with the reference flag. For
                    ' each of the four axes, the toggle call is followed by copying Ref.Active
                    ' into Ref.Label.Active and then refreshing the grid-related controls.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).Ref.Active)
                    Panel052 = CType(MovingPanel, PanelNC)
                    CheckBox162 = CType(MovingCheckBox, CheckBoxNC)
                    ' The copy reads Ref.Active after the toggle call returns, so it has to stay
                    ' after that call to pick up the value the call left behind. Without it,
                    ' turning reference numbers off could leave their labels flagged active.
                    _scatterPlot.Axis(0).Ref.Label.Active = _scatterPlot.Axis(0).Ref.Active
                    ' UpdateGridControlsState is called after every reference, major tick, minor
                    ' tick and axis grid toggle. This keeps the controls it manages in line with
                    ' the flag just changed, and it runs before the redraw.
                    Call UpdateGridControlsState()
                Case CheckBox15.Name
                    MovingCheckBox = CheckBox15
                    MovingPanel = Panel102
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).Ref.Active)
                    Panel102 = CType(MovingPanel, PanelNC)
                    CheckBox152 = CType(MovingCheckBox, CheckBoxNC)
                    _scatterPlot.Axis(1).Ref.Label.Active = _scatterPlot.Axis(1).Ref.Active
                    Call UpdateGridControlsState()
                Case CheckBox20.Name
                    MovingCheckBox = CheckBox20
                    MovingPanel = Panel11
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).Ref.Active)
                    Panel112 = CType(MovingPanel, PanelNC)
                    CheckBox20 = CType(MovingCheckBox, CheckBoxNC)
                    _scatterPlot.Axis(2).Ref.Label.Active = _scatterPlot.Axis(2).Ref.Active
                    Call UpdateGridControlsState()
                Case CheckBox19.Name
                    MovingCheckBox = CheckBox19
                    MovingPanel = panel12
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).Ref.Active)
                    Panel1 = CType(MovingPanel, PanelNC)
                    CheckBox19 = CType(MovingCheckBox, CheckBoxNC)
                    _scatterPlot.Axis(3).Ref.Label.Active = _scatterPlot.Axis(3).Ref.Active
                    Call UpdateGridControlsState()
                    'Axis Ticks
                Case CheckBox12.Name
                    MovingCheckBox = CheckBox12
                    MovingPanel = PanelNcSlot01
                    ' The major tick boxes take Axis 0 to 3 in order: CheckBox12, CheckBox11,
                    ' CheckBox22 and CheckBox21. Each ends with the same grid-control refresh as
                    ' the reference branches.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).TickMajor.Active)
                    PanelNcSlot01 = CType(MovingPanel, PanelNC)
                    CheckBox12 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBox11.Name
                    MovingCheckBox = CheckBox11
                    MovingPanel = PanelSlot54
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).TickMajor.Active)
                    PanelSlot54 = CType(MovingPanel, PanelNC)
                    CheckBox11 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBox22.Name
                    MovingCheckBox = CheckBox22
                    MovingPanel = PanelNcSlot09
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).TickMajor.Active)
                    PanelNcSlot09 = CType(MovingPanel, PanelNC)
                    CheckBox22 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBox21.Name
                    MovingCheckBox = CheckBox21
                    MovingPanel = PanelNcSlot07
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).TickMajor.Active)
                    PanelNcSlot07 = CType(MovingPanel, PanelNC)
                    CheckBox21 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBox14.Name
                    MovingCheckBox = CheckBox14
                    MovingPanel = PanelSlot55
                    ' The minor tick branches mirror the major ones but set TickMinor.Active.
                    ' CheckBox14, CheckBox132, CheckBox24 and CheckBox23 take Axis 0 to 3 in that
                    ' order.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).TickMinor.Active)
                    PanelNcSlot00 = CType(MovingPanel, PanelNC)
                    CheckBox14 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBox132.Name
                    MovingCheckBox = CheckBox132
                    MovingPanel = PanelSlot53
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).TickMinor.Active)
                    PanelSlot53 = CType(MovingPanel, PanelNC)
                    CheckBox13 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBox24.Name
                    MovingCheckBox = CheckBox24
                    MovingPanel = PanelNcSlot08
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).TickMinor.Active)
                    PanelNcSlot08 = CType(MovingPanel, PanelNC)
                    CheckBox24 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBox23.Name
                    MovingCheckBox = CheckBox23
                    MovingPanel = PanelNcSlot06
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).TickMinor.Active)
                    PanelNcSlot06 = CType(MovingPanel, PanelNC)
                    CheckBox23 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                    'Data Lines
                Case CheckBoxNC48.Name
                    MovingCheckBox = CheckBoxNC48
                    MovingPanel = panel12
                    ' The data series sections index _scatterPlot.DataLine, DataBar and DataTick
                    ' from 0 to 3. Each box changes one Active flag and refreshes nothing else
                    ' before the redraw.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataLine(0).Active)
                    panel12 = CType(MovingPanel, PanelNC)
                    CheckBoxNC48 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox012.Name
                    MovingCheckBox = CheckBox012
                    MovingPanel = Panel13
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataLine(1).Active)
                    Panel13 = CType(MovingPanel, PanelNC)
                    CheckBox012 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxNC49.Name
                    MovingCheckBox = CheckBoxNC49
                    MovingPanel = Panel11
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataLine(2).Active)
                    Panel11 = CType(MovingPanel, PanelNC)
                    CheckBoxNC49 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox02.Name
                    MovingCheckBox = CheckBox02
                    MovingPanel = Panel10
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataLine(3).Active)
                    Panel10 = CType(MovingPanel, PanelNC)
                    CheckBox02 = CType(MovingCheckBox, CheckBoxNC)
                    'Draw Data Bar
                Case CheckBoxNC43.Name
                    MovingCheckBox = CheckBoxNC43
                    MovingPanel = Panel32
                    ' The data bar branches set DataBar(n).Active with the boxes CheckBoxNC43 to
                    ' CheckBoxNC46 mapping to n = 0 to 3.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataBar(0).Active)
                    Panel32 = CType(MovingPanel, PanelNC)
                    CheckBoxNC43 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxNC44.Name
                    MovingCheckBox = CheckBoxNC44
                    MovingPanel = Panel4
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataBar(1).Active)
                    Panel44 = CType(MovingPanel, PanelNC)
                    CheckBoxNC44 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxNC45.Name
                    MovingCheckBox = CheckBoxNC45
                    MovingPanel = Panel23
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataBar(2).Active)
                    Panel23 = CType(MovingPanel, PanelNC)
                    CheckBoxNC45 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxNC46.Name
                    MovingCheckBox = CheckBoxNC46
                    MovingPanel = Panel13
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataBar(3).Active)
                    Panel14 = CType(MovingPanel, PanelNC)
                    CheckBoxNC46 = CType(MovingCheckBox, CheckBoxNC)
                    'Show Value Numbers
                Case CheckBoxNC47.Name
                    MovingCheckBox = CheckBoxNC47
                    MovingPanel = Panel14
                    ' These value-number boxes drive _scatterPlot.DataTick(0) to DataTick(3). Here
                    ' the box order is CheckBoxNC47, CheckBox09, CheckBox08 and CheckBox10.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataTick(0).Active)
                    Panel14 = CType(MovingPanel, PanelNC)
                    CheckBoxNC47 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox09.Name
                    MovingCheckBox = CheckBox09
                    MovingPanel = Panel17
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataTick(1).Active)
                    Panel17 = CType(MovingPanel, PanelNC)
                    CheckBox09 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox08.Name
                    MovingCheckBox = CheckBox08
                    MovingPanel = Panel16
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataTick(2).Active)
                    Panel16 = CType(MovingPanel, PanelNC)
                    CheckBox08 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox10.Name
                    MovingCheckBox = CheckBox10
                    MovingPanel = Panel15
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataTick(3).Active)
                    Panel15 = CType(MovingPanel, PanelNC)
                    CheckBox10 = CType(MovingCheckBox, CheckBoxNC)
                    'Show Grid Lines
                Case CheckBoxNC35.Name
                    MovingCheckBox = CheckBoxNC35
                    MovingPanel = PanelNcSlot11
                    ' The grid line boxes are not listed in axis order. CheckBoxNC35 and
                    ' CheckBoxNC36 set the major and minor grids of Axis(3), while CheckBoxNC39
                    ' and CheckBoxNC41 set those of Axis(0). All four then call
                    ' UpdateGridControlsState.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).GridMajor.Active)
                    PanelNcSlot11 = CType(MovingPanel, PanelNC)
                    CheckBoxNC35 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBoxNC36.Name
                    MovingCheckBox = CheckBoxNC36
                    MovingPanel = PanelNcSlot10
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).GridMinor.Active)
                    PanelNcSlot10 = CType(MovingPanel, PanelNC)
                    CheckBoxNC36 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBoxNC39.Name
                    MovingCheckBox = CheckBoxNC39
                    MovingPanel = PanelNcSlot03
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).GridMajor.Active)
                    PanelNcSlot03 = CType(MovingPanel, PanelNC)
                    CheckBoxNC39 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBoxNC41.Name
                    MovingCheckBox = CheckBoxNC41
                    MovingPanel = PanelNcSlot02
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).GridMinor.Active)
                    PanelNcSlot02 = CType(MovingPanel, PanelNC)
                    CheckBoxNC41 = CType(MovingCheckBox, CheckBoxNC)
                    Call UpdateGridControlsState()
                Case CheckBoxNC40.Name
                    MovingCheckBox = CheckBoxNC40
                    MovingPanel = PanelNcSlot15
                    ' The four extra-line boxes each toggle one of GridLine1(0), GridLine2(0),
                    ' GridLine1(1) or GridLine2(1). CheckBoxNC37 and CheckBoxNC42 handle index 0,
                    ' and CheckBoxNC40 and CheckBoxNC38 handle index 1.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.GridLine1(1).Active)
                    PanelNcSlot15 = CType(MovingPanel, PanelNC)
                    CheckBoxNC40 = CType(MovingCheckBox, CheckBoxNC)
                    ' After any one of the four extra-line toggles, BuildExtraLines is called with
                    ' all four GridLine entries plus NumExtraLines, ExtraLines and
                    ' ExtraLineAddEnds. Because it runs after the toggle, it reads the flag values
                    ' as that call left them, and the redraw that follows uses whatever it built.
                    Call PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                Case CheckBoxNC38.Name
                    MovingCheckBox = CheckBoxNC38
                    MovingPanel = PanelNcSlot14
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.GridLine2(1).Active)
                    PanelNcSlot14 = CType(MovingPanel, PanelNC)
                    CheckBoxNC38 = CType(MovingCheckBox, CheckBoxNC)
                    Call PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                Case CheckBoxNC37.Name
                    MovingCheckBox = CheckBoxNC37
                    MovingPanel = PanelNcSlot13
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.GridLine1(0).Active)
                    PanelNcSlot13 = CType(MovingPanel, PanelNC)
                    CheckBoxNC37 = CType(MovingCheckBox, CheckBoxNC)
                    Call PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                Case CheckBoxNC42.Name
                    MovingCheckBox = CheckBoxNC42
                    MovingPanel = PanelNcSlot16
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.GridLine2(0).Active)
                    PanelNcSlot16 = CType(MovingPanel, PanelNC)
                    CheckBoxNC42 = CType(MovingCheckBox, CheckBoxNC)
                    Call PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    'Legend
                Case CheckBoxNC21.Name
                    MovingCheckBox = CheckBoxNC21
                    ' Turning the legend on or off has no dependent panel here.
                    ' SetFlagFromCheckBox receives only the box and Legend.Active, so no control
                    ' is enabled or disabled by this branch.
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.Active)
                    CheckBoxNC21 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxEight().Name
                    MovingCheckBox = CheckBoxEight()
                    MovingPanel = PanelFive()
                    ' The legend label boxes are reached through method calls such as
                    ' CheckBoxEight() and PanelFive(). Those calls run each time Select Case
                    ' reaches these Cases, even when the sender matches a later one.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.Label.Active)
                    PanelFive = CType(MovingPanel, PanelNC)
                    CheckBoxEight = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxSeven().Name
                    MovingCheckBox = CheckBoxSeven()
                    MovingPanel = PanelSix()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.Label2.Active)
                    PanelSix = CType(MovingPanel, PanelNC)
                    CheckBoxSeven = CType(MovingCheckBox, CheckBoxNC)
                Case GridCheckBox2.Name
                    MovingCheckBox = GridCheckBox2
                    MovingPanel = PlotPanel
                    ' GridCheckBox2 and LegendCheckBox govern the legend frame and fill flags.
                    ' Their dependent controls are PlotPanel and ToolPanel.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ShowFrame)
                    PlotPanel = CType(MovingPanel, PanelNC)
                    GridCheckBox = CType(MovingCheckBox, CheckBoxNC)
                Case LegendCheckBox.Name
                    MovingCheckBox = LegendCheckBox
                    MovingPanel = ToolPanel
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ShowFill)
                    ToolPanel = CType(MovingPanel, PanelNC)
                    LegendCheckBox = CType(MovingCheckBox, CheckBoxNC)
                    'New column
                Case CheckBoxSix().Name
                    ' The checked list's SelectedIndex is 0-based, and 1 is added before it
                    ' indexes the ordering array. For example, with the third row selected
                    ' (SelectedIndex 2), GroupOrder(3) gives the group whose GroupLabels entry is
                    ' edited. With no row selected, SelectedIndex is -1 and element 0 is read.
                    GroupIndex = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    MovingCheckBox = CheckBoxSix()
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.GroupLabels(GroupIndex).NewColumn)
                    CheckBoxSix = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxNine().Name
                    ' Text label branches map the row selected in CheckedList1 through _groupIds.
                    ' If _groupIds(3) held 5, selecting the third row would set
                    ' TextLabels(5).NewColumn, not TextLabels(3).
                    TLabOrder = _groupIds(CheckedList1.SelectedIndex + 1)
                    MovingCheckBox = CheckBoxNine()
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.TextLabels(TLabOrder).NewColumn)
                    CheckBoxNine = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxTwo().Name
                    ' Value label branches use CheckedList3 with _groupValues, and symbol label
                    ' branches use CheckedList2 with _sLabIndex. The same plus-one shift applies,
                    ' so the edited entry is chosen by the ordering array, not by the row number
                    ' itself.
                    VLabOrder = _groupValues(CheckedList3.SelectedIndex + 1)
                    MovingCheckBox = CheckBoxTwo()
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.ValueLabels2(VLabOrder).NewColumn)
                    CheckBoxTwo = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxThree().Name
                    SLabOrder = _sLabIndex(CheckedList2.SelectedIndex + 1)
                    MovingCheckBox = CheckBoxThree()
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.SymbolLabels(SLabOrder).NewColumn)
                    CheckBoxThree = CType(MovingCheckBox, CheckBoxNC)
                    'Vertical space
                Case CheckBox1.Name
                    ' The vertical-space options apply to one entry of each legend label kind,
                    ' picked from the current list selection. Unlike the new-column options above,
                    ' they also switch a dependent panel.
                    GroupIndex = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    MovingCheckBox = CheckBox1
                    MovingPanel = PanelSeven()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).ShowVertSpace)
                    PanelSeven = CType(MovingPanel, PanelNC)
                    CheckBox1 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox2.Name
                    TLabOrder = _groupIds(CheckedList1.SelectedIndex + 1)
                    MovingCheckBox = CheckBox2
                    MovingPanel = Panel1
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).ShowVertSpace)
                    Panel1 = CType(MovingPanel, PanelNC)
                    CheckBox2 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox3.Name
                    VLabOrder = _groupValues(CheckedList3.SelectedIndex + 1)
                    MovingCheckBox = CheckBox3
                    MovingPanel = Panel2
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).ShowVertSpace)
                    Panel2 = CType(MovingPanel, PanelNC)
                    CheckBox3 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox4.Name
                    SLabOrder = _sLabIndex(CheckedList2.SelectedIndex + 1)
                    MovingCheckBox = CheckBox4
                    MovingPanel = Panel3
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).ShowVertSpace)
                    Panel3 = CType(MovingPanel, PanelNC)
                    CheckBox4 = CType(MovingCheckBox, CheckBoxNC)
                    'Custom titles
                Case CheckBox5.Name
                    ' The custom-title options set CustomTitle on the selected group, text, value
                    ' or symbol label entry. Each branch recomputes its index at event time, so
                    ' changing the list selection first and then the box edits the newly selected
                    ' entry.
                    GroupIndex = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    MovingCheckBox = CheckBox5
                    MovingPanel = Panel6
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomTitle)
                    Panel6 = CType(MovingPanel, PanelNC)
                    CheckBox5 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox6.Name
                    TLabOrder = _groupIds(CheckedList1.SelectedIndex + 1)
                    MovingCheckBox = CheckBox6
                    MovingPanel = Panel7
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomTitle)
                    Panel7 = CType(MovingPanel, PanelNC)
                    CheckBox6 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox7.Name
                    VLabOrder = _groupValues(CheckedList3.SelectedIndex + 1)
                    MovingCheckBox = CheckBox7
                    MovingPanel = Panel8
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomTitle)
                    Panel8 = CType(MovingPanel, PanelNC)
                    CheckBox7 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBox8.Name
                    SLabOrder = _sLabIndex(CheckedList2.SelectedIndex + 1)
                    MovingCheckBox = CheckBox8
                    MovingPanel = Panel9
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).CustomTitle)
                    Panel9 = CType(MovingPanel, PanelNC)
                    CheckBox8 = CType(MovingCheckBox, CheckBoxNC)
                    'Show groups
                Case CheckBoxFour().Name
                    MovingCheckBox = CheckBoxFour()
                    MovingPanel = FooterPanel2
                    SecondPanel = Panel5
                    ThirdPanel = PreviewPanel
                    ' Showing legend groups drives three dependent controls at once.
                    ' SetThreeControlsEnabled gets the box, FooterPanel2, Panel5 and PreviewPanel
                    ' with Legend.ShowGroups, and the casts after it store the three controls back
                    ' as PanelNC.
                    Call PlotRenderer3.SetThreeControlsEnabled(MovingCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.Legend.ShowGroups)
                    PreviewPanel = CType(ThirdPanel, PanelNC)
                    Panel5 = CType(SecondPanel, PanelNC)
                    FooterPanel = CType(MovingPanel, PanelNC)
                    CheckBoxFour = CType(MovingCheckBox, CheckBoxNC)
                    'Group labels
                Case GetCheckBox022().Name
                    ' The group label options (custom font, label, layout and size) all act on
                    ' GroupLabels(GroupIndex). GroupIndex comes from GroupOrder, shifted by one
                    ' from CheckedList4's selection, so each box edits only the currently selected
                    ' group.
                    GroupIndex = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox022()
                    MovingPanel = Panel29
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomFont)
                    Panel29 = CType(MovingPanel, PanelNC)
                    CheckBox022 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox01().Name
                    GroupIndex = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox01()
                    MovingPanel = Panel30
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomLabel)
                    Panel30 = CType(MovingPanel, PanelNC)
                    CheckBox01 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox03().Name
                    GroupIndex = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox03()
                    MovingPanel = Panel28
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomLayout)
                    Panel28 = CType(MovingPanel, PanelNC)
                    CheckBox03 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxOne().Name
                    GroupIndex = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    MovingCheckBox = CheckBoxOne()
                    MovingPanel = PanelOne()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomSize)
                    PanelOne = CType(MovingPanel, PanelNC)
                    CheckBoxOne = CType(MovingCheckBox, CheckBoxNC)
                    'Title labels
                Case GetCheckBox052().Name
                    TLabOrder = _groupIds(CheckedList1.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox052()
                    MovingPanel = Panel34
                    ' The title label options (custom font, show by groups, layout, width and
                    ' length) edit TextLabels(TLabOrder). TLabOrder is chosen through _groupIds
                    ' from the row selected in CheckedList1.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomFont)
                    Panel342 = CType(MovingPanel, PanelNC)
                    CheckBox05 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox7().Name
                    TLabOrder = _groupIds(CheckedList1.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox7()
                    MovingPanel = PanelFour()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).ShowByGroups)
                    PanelFour = CType(MovingPanel, PanelNC)
                    CheckBox7 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox042().Name
                    TLabOrder = _groupIds(CheckedList1.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox042()
                    MovingPanel = Panel33
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomLayout)
                    Panel33 = CType(MovingPanel, PanelNC)
                    CheckBox042 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox172().Name
                    TLabOrder = _groupIds(CheckedList1.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox172()
                    MovingPanel = Panel322
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomWidth)
                    Panel322 = CType(MovingPanel, PanelNC)
                    CheckBox17 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox162().Name
                    TLabOrder = _groupIds(CheckedList1.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox162()
                    MovingPanel = Panel31
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomLength)
                    Panel31 = CType(MovingPanel, PanelNC)
                    CheckBox16 = CType(MovingCheckBox, CheckBoxNC)
                    'Variable labels
                Case GetCheckBox4().Name
                    VLabOrder = _groupValues(CheckedList3.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox4()
                    MovingPanel = Panel22
                    ' The variable label options (font, layout, width and length) edit
                    ' ValueLabels2(VLabOrder). VLabOrder is looked up in _groupValues from
                    ' CheckedList3's selection plus one.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomFont)
                    Panel2 = CType(MovingPanel, PanelNC)
                    CheckBox4 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox3().Name
                    VLabOrder = _groupValues(CheckedList3.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox3()
                    MovingPanel = Panel1
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomLayout)
                    Panel13 = CType(MovingPanel, PanelNC)
                    CheckBox3 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox2().Name
                    VLabOrder = _groupValues(CheckedList3.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox2()
                    MovingPanel = Panel532
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomWidth)
                    Panel53 = CType(MovingPanel, PanelNC)
                    CheckBox2 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox13().Name
                    VLabOrder = _groupValues(CheckedList3.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox13()
                    MovingPanel = Panel51
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomLength)
                    Panel51 = CType(MovingPanel, PanelNC)
                    CheckBox1 = CType(MovingCheckBox, CheckBoxNC)
                    'Symbol labels
                Case GetCheckBox6().Name
                    SLabOrder = _sLabIndex(CheckedList2.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox6()
                    MovingPanel = Panel82
                    ' The symbol label options (font, layout and size) edit
                    ' SymbolLabels(SLabOrder). SLabOrder is taken from _sLabIndex at
                    ' CheckedList2's selection plus one.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).CustomFont)
                    Panel8 = CType(MovingPanel, PanelNC)
                    CheckBox6 = CType(MovingCheckBox, CheckBoxNC)
                Case GetCheckBox5().Name
                    SLabOrder = _sLabIndex(CheckedList2.SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox5()
                    MovingPanel = Panel7
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).CustomLayout)
                    Panel7 = CType(MovingPanel, PanelNC)
                    CheckBox5 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxFive().Name
                    SLabOrder = _sLabIndex(CheckedList2.SelectedIndex + 1)
                    MovingCheckBox = CheckBoxFive()
                    MovingPanel = PanelThree()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).CustomSize)
                    PanelThree = CType(MovingPanel, PanelNC)
                    CheckBoxFive = CType(MovingCheckBox, CheckBoxNC)

                    'Group Titles
                Case CheckBoxNC22.Name
                    MovingCheckBox = CheckBoxNC22
                    MovingPanel = PanelSlot50
                    ' The group title boxes set Active on _scatterPlot.Labs.Title1(n) and
                    ' Title2(n), as one pair per n. The branches come in the order n = 2, 3, 0, 1,
                    ' so the box layout does not follow the array order.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title1(2).Active)
                    PanelSlot50 = CType(MovingPanel, PanelNC)
                    CheckBoxNC22 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxNC26.Name
                    MovingCheckBox = CheckBoxNC26
                    MovingPanel = PanelSlot49
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title2(2).Active)
                    PanelSlot49 = CType(MovingPanel, PanelNC)
                    CheckBoxNC26 = CType(MovingCheckBox, CheckBoxNC)

                Case CheckBoxNC30.Name
                    MovingCheckBox = CheckBoxNC30
                    MovingPanel = PanelSlot48
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title1(3).Active)
                    PanelSlot48 = CType(MovingPanel, PanelNC)
                    CheckBoxNC30 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckBoxNC29.Name
                    MovingCheckBox = CheckBoxNC29
                    MovingPanel = PanelSlot47
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title2(3).Active)
                    PanelSlot47 = CType(MovingPanel, PanelNC)
                    CheckBoxNC29 = CType(MovingCheckBox, CheckBoxNC)

                Case CheckSlot20.Name
                    MovingCheckBox = CheckSlot20
                    MovingPanel = PanelSlot46
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title1(0).Active)
                    PanelSlot46 = CType(MovingPanel, PanelNC)
                    CheckSlot20 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckSlot21.Name
                    MovingCheckBox = CheckSlot21
                    MovingPanel = PanelSlot45
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title2(0).Active)
                    PanelSlot45 = CType(MovingPanel, PanelNC)
                    CheckSlot21 = CType(MovingCheckBox, CheckBoxNC)

                Case CheckSlot12.Name
                    MovingCheckBox = CheckSlot12
                    MovingPanel = PanelSlot52
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title1(1).Active)
                    PanelSlot52 = CType(MovingPanel, PanelNC)
                    CheckSlot12 = CType(MovingCheckBox, CheckBoxNC)
                Case CheckSlot13.Name
                    MovingCheckBox = CheckSlot13
                    MovingPanel = PanelSlot51
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title2(1).Active)
                    PanelSlot51 = CType(MovingPanel, PanelNC)
                    CheckSlot13 = CType(MovingCheckBox, CheckBoxNC)

                    'Regression line, fill and residual lines
                Case ShowGridCheck.Name
                    MovingCheckBox = ShowGridCheck
                    MovingPanel = Button16
                    ' Here the dependent control is a button, not a panel. MovingPanel is typed
                    ' Control so that the same helper call works, and the result is cast back with
                    ' CType to ButtonNC.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.RegLine.Active)
                    Button111 = CType(MovingPanel, ButtonNC)
                    ShowGridCheck = CType(MovingCheckBox, CheckBoxNC)
                    ' PopulateSeriesList runs after each overlay toggle: the regression line, fill
                    ' and residual lines, class indicator, loess, spline, connected line and the
                    ' two mean lines. It comes after the flag change so the list is rebuilt once
                    ' that setting has been handled.
                    Call PopulateSeriesList()
                Case CheckLinRegYXFill.Name
                    MovingCheckBox = CheckLinRegYXFill
                    MovingPanel = PanelNC169
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.RegFill.Active)
                    PanelNC169 = CType(MovingPanel, PanelNC)
                    CheckLinRegYXFill = CType(MovingCheckBox, CheckBoxNC)
                    Call PopulateSeriesList()
                Case ShowPointsCheck.Name
                    MovingCheckBox = ShowPointsCheck
                    MovingPanel = Button82
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.ResidLine.Active)
                    Button8 = CType(MovingPanel, ButtonNC)
                    ShowPointsCheck = CType(MovingCheckBox, CheckBoxNC)
                    Call PopulateSeriesList()

                    'Class Indicator Regression
                Case ShowFitCheck.Name, GridCheckBox.Name
                    ' Either the line box or its fill box leads to this branch, and both boxes and
                    ' both flags (CLInd.Active and CLIndFill.Active) are passed together. This way
                    ' the line and fill controls are handled as one unit, whichever box the user
                    ' clicked.
                    MovingCheckBox = ShowFitCheck
                    SecondCheckBox = GridCheckBox
                    MovingPanel = Button7
                    SecondPanel = ExportButton
                    ThirdPanel = SpinAlphaPL
                    ' SetTripleControls takes two check boxes, three dependent controls (two
                    ' buttons and a spin box) and the two flags. Each control is then cast back to
                    ' its own concrete type: SpinBoxNC for SpinAlphaPL and ButtonNC for the
                    ' buttons.
                    Call PlotRenderer3.SetTripleControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.CLInd.Active, _scatterPlot.CLIndFill.Active)
                    SpinAlphaPL = CType(ThirdPanel, SpinBoxNC)
                    ExportButton = CType(SecondPanel, ButtonNC)
                    Button7 = CType(MovingPanel, ButtonNC)
                    GridCheckBox2 = CType(SecondCheckBox, CheckBoxNC)
                    ShowFitCheck = CType(MovingCheckBox, CheckBoxNC)
                    Call PopulateSeriesList()

                    'Loess Fill
                Case LogScaleCheck.Name, CheckLoessFill.Name
                    ' The loess branch is also shared by its line box and fill box. It calls the
                    ' helpers twice: SetPairedControls with two panels, then SetTripleControls
                    ' with PanelNC162 added as the third control, both against Loess.Active and
                    ' LoessFill.Active.
                    MovingCheckBox = LogScaleCheck
                    SecondCheckBox = CheckLoessFill
                    MovingPanel = Panel023
                    SecondPanel = PanelNC171
                    Call PlotRenderer3.SetPairedControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, _scatterPlot.Loess.Active, _scatterPlot.LoessFill.Active)
                    PanelNC171 = CType(SecondPanel, PanelNC)
                    Panel02 = CType(MovingPanel, PanelNC)
                    CheckLoessFill = CType(SecondCheckBox, CheckBoxNC)
                    LogScaleCheck = CType(MovingCheckBox, CheckBoxNC)
                    ' The locals are loaded again before the second helper call, so that call
                    ' starts from the field values rather than from anything the first call left
                    ' in the locals.
                    MovingCheckBox = LogScaleCheck
                    SecondCheckBox = CheckLoessFill
                    MovingPanel = Panel023
                    SecondPanel = PanelNC171
                    ThirdPanel = PanelNC162
                    Call PlotRenderer3.SetTripleControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.Loess.Active, _scatterPlot.LoessFill.Active)
                    PanelNC162 = CType(ThirdPanel, PanelNC)
                    PanelNC171 = CType(SecondPanel, PanelNC)
                    Panel02 = CType(MovingPanel, PanelNC)
                    CheckLoessFill = CType(SecondCheckBox, CheckBoxNC)
                    LogScaleCheck = CType(MovingCheckBox, CheckBoxNC)
                    Call PopulateSeriesList()

                    'Spline Fill
                Case ShowAxesCheck.Name, CheckSplineFill.Name
                    MovingCheckBox = ShowAxesCheck
                    SecondCheckBox = CheckSplineFill
                    MovingPanel = Panel01
                    SecondPanel = PanelNC172
                    ThirdPanel = PanelNC164
                    ' Spline and connected-line toggles follow the class-indicator pattern. Either
                    ' box in a pair leads to the branch, and SetTripleControls gets both boxes,
                    ' three panels and the line and fill flags.
                    Call PlotRenderer3.SetTripleControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.Spline.Active, _scatterPlot.SplineFill.Active)
                    PanelNC164 = CType(ThirdPanel, PanelNC)
                    PanelNC172 = CType(SecondPanel, PanelNC)
                    Panel012 = CType(MovingPanel, PanelNC)
                    CheckSplineFill = CType(SecondCheckBox, CheckBoxNC)
                    ShowAxesCheck = CType(MovingCheckBox, CheckBoxNC)
                    Call PopulateSeriesList()

                    'Connected line Fill
                Case ShowLegendCheck.Name, CheckConnectFill.Name
                    MovingCheckBox = ShowLegendCheck
                    SecondCheckBox = CheckConnectFill
                    MovingPanel = PanelNC54
                    SecondPanel = PanelNC174
                    ThirdPanel = PanelNC168
                    ' The connected-line pair uses ConnLine.Active and ConnFill.Active, with
                    ' PanelNC54, PanelNC174 and PanelNC168 as the three controls.
                    Call PlotRenderer3.SetTripleControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.ConnLine.Active, _scatterPlot.ConnFill.Active)
                    PanelNC168 = CType(ThirdPanel, PanelNC)
                    PanelNC174 = CType(SecondPanel, PanelNC)
                    PanelNC54 = CType(MovingPanel, PanelNC)
                    CheckConnectFill = CType(SecondCheckBox, CheckBoxNC)
                    ShowLegendCheck = CType(MovingCheckBox, CheckBoxNC)
                    Call PopulateSeriesList()

                    'Mean Lines
                Case CheckBoxNC51.Name
                    MovingCheckBox = CheckBoxNC51
                    MovingPanel = PanelNC53
                    ' The vertical and horizontal mean lines each have their own box and panel.
                    ' Like the other overlays, they end by rebuilding the series list.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.MeanLineVert.Active)
                    PanelNC53 = CType(MovingPanel, PanelNC)
                    CheckBoxNC51 = CType(MovingCheckBox, CheckBoxNC)
                    Call PopulateSeriesList()
                Case CheckBoxNC50.Name
                    MovingCheckBox = CheckBoxNC50
                    MovingPanel = PanelNC52
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.MeanLineHort.Active)
                    PanelNC52 = CType(MovingPanel, PanelNC)
                    CheckBoxNC50 = CType(MovingCheckBox, CheckBoxNC)
                    Call PopulateSeriesList()
                    'Symbols
                Case CheckBox1.Name
                    MovingCheckBox = CheckBox1
                    MovingPanel = ResetButton
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Symbols.ShowSymbols)
                    ResetButton = CType(MovingPanel, ButtonNC)
                    CheckBox15 = CType(MovingCheckBox, CheckBoxNC)
            End Select
            ' The redraw runs after the Select Case, whichever branch ran and even when none
            ' matched. It therefore always comes after the setting change and any follow-up
            ' refresh, and only while _initialized is True.
            Call StartBackgroundRedraw()
        End If
    End Sub

End Class
End Namespace
