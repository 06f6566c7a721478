''' <summary>
''' The 3D surface plot's data-symbol button opens the 3D symbol dialog the way the plot opens it
''' (AxisHelper.ShowSymbol3DFormForButtonIndex with the plot's DataSymbols and form type); the user
''' picks a shape and a fill colour in the buttons' windows, sets the size and the border width and presses OK,
''' and the plot's data symbol carries the choice.
''' </summary>
Public Class FormatDialogTests

    <Fact>
    Public Sub SymbolDialogOkGivesThePlotsDataSymbolTheChosenShapeSizeAndBorder()
        StartSymbolTables()
        Dim plot As ZENDEZO.SurfacePlot3DFrm = AppHost.ActiveDataFactory.GetSurfacePlot3DFrm()
        ReDim plot.SurfacePlot.DataSymbols.Group(0)
        plot.SurfacePlot.DataSymbols.Grp = 0
        AxisHelper.ConfigureSymbol(plot.SurfacePlot.DataSymbols.Group(0), ZENDEZO.Enums._SymbolShapes.Circle, System.Drawing.Color.Red)
        Dim button As System.Windows.Forms.Button = New RenlevoControls.SplitButton With {.Image = New System.Drawing.Bitmap(24, 24)}
        Dim dialog As ZENDEZO.Symbol3DFrm = AppHost.Forms.Symbol3DFrm
        AddHandler dialog.Shown,
            Sub()
                ' The shape window shows the start's four 3D shapes (-3, -4, -6, -8); its third picture
                ' is -6, the upward triangle.
                dialog.DropDownButton1.PerformClick()
                Dim pick As System.Windows.Forms.Button = dialog.DropDownButton1.DDWT.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) Equals(b.Tag, 3))
                pick.PerformClick()
                ' The fill button's arrow drops its colour window; the 16th colour is -14746112
                ' (&HFF20FF00, green 32, 255, 0) in the start's colour list.
                dialog.SplitButton2.ShowWindow()
                dialog.SplitButton2.DDWT.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) Equals(b.Tag, 16)).PerformClick()
                dialog.SpinBox1.Value = 150
                dialog.SpinBox2.Value = 2
                dialog.Button1.PerformClick()
            End Sub
        AxisHelper.ShowSymbol3DFormForButtonIndex("", button, plot.SurfacePlot.DataSymbols, ZENDEZO.Enums._FormType.SurfacePlot3DFrm)

        Dim chosen As LegendStructures.SymbolStructure = plot.SurfacePlot.DataSymbols.Group(0)
        Assert.Equal(CInt(ZENDEZO.Enums._SymbolShapes.TriangleUp), chosen.Shape.Value)
        Assert.Equal(150.0F, chosen.PcntSize)
        Assert.Equal(2.0F, chosen.BorderWidth)
        Assert.Equal(-14746112, chosen.Fill.SolidColor.ToArgb())
    End Sub

    ''' <summary>
    ''' The 3D plots' symbol format dialog (SymbolFormatFrm, as AxisHelper.ShowSymbolFormatDialog opens
    ''' it with the alternate images): its change-all button opens the symbol dialog in change-all mode,
    ''' and after OK there and OK in the format dialog only the ticked properties reach groups 1 to
    ''' DefaultStartIndex; unticked ones and group 0 keep their own values.
    ''' </summary>
    <Fact>
    Public Sub ChangeAllGivesEveryGroupOnlyTheTickedProperty()
        Dim last As Integer = GlobalSettings.DefaultStartIndex
        Dim groups As LegendStructures.SymbolGroupsStructure = EditSymbolGroups(ZENDEZO.Enums._SymbolShapes.Circle,
            Sub(format)
                ProcedureRun.WithDialog(Of ZENDEZO.Symbol3DFrm)(
                    Sub() format.Btn_ChangeAll.PerformClick(),
                    Sub(dialog)
                        ' Size ticked and set to 150; the change-all symbol's own shape (XYPoint) stays unticked.
                        dialog.CheckBox3.Checked = True
                        dialog.SpinBox1.Value = 150
                        dialog.Button1.PerformClick()
                    End Sub)
                format.Btn_OK.PerformClick()
            End Sub)

        For Each g As Integer In {1, 50, last}
            Assert.Equal(150.0F, groups.Group(g).PcntSize)
            Assert.Equal(CInt(ZENDEZO.Enums._SymbolShapes.Circle), groups.Group(g).Shape.Value)
        Next
        Assert.Equal(100.0F, groups.Group(0).PcntSize)
    End Sub

    ''' <summary>
    ''' In the same dialog, a symbol picked from the third group's button window (SplitButton132,
    ''' _splitButtons(2)) goes to group 2, which the click handlers read from the button's name.
    ''' </summary>
    <Fact>
    Public Sub SymbolPickedOnAGroupsButtonGoesToThatGroup()
        Dim groups As LegendStructures.SymbolGroupsStructure = EditSymbolGroups(ZENDEZO.Enums._SymbolShapes.TriangleUp,
            Sub(format)
                format.SplitButton132.ShowWindow()
                format.SplitButton132.DDWT.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) Equals(b.Tag, 22)).PerformClick()
                format.Btn_OK.PerformClick()
            End Sub)

        Dim picked As LegendStructures.SymbolStructure = GlobalSettings.PreviewPrintOptions.SymbolTemplates(22)
        Assert.NotEqual(CInt(ZENDEZO.Enums._SymbolShapes.TriangleUp), picked.Shape.Value)
        Assert.Equal(picked.Shape.Value, groups.Group(2).Shape.Value)
        Assert.Equal(CInt(ZENDEZO.Enums._SymbolShapes.TriangleUp), groups.Group(1).Shape.Value)
    End Sub

    ''' <summary>
    ''' The 3D surface plot's title layout button opens the 3D text layout dialog the way the plot
    ''' opens it (AxisHelper.EditLayout3D); the user sets the left margin to 7 and presses OK, and the
    ''' title keeps that margin.
    ''' </summary>
    <Fact>
    Public Sub LayoutDialogOkKeepsTheTitlesEditedMargin()
        Dim title As LegendStructures.TextLineStructure
        title.InitPlainText8(1)
        Dim dialog As ZENDEZO.TextLayout3DFrm = AppHost.Forms.GetTextLayout3DForm()
        AddHandler dialog.Shown,
            Sub()
                dialog.Spin_MarginAbove.Value = 7
                dialog.Panel1.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text = "OK").PerformClick()
            End Sub
        AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, "", title, ZENDEZO.Enums._FormType.SurfacePlot3DFrm)

        Assert.Equal(7, title.MarginAbove(0))
    End Sub

    ''' <summary>
    ''' Opens the 3D plots' symbol format dialog as AxisHelper.ShowSymbolFormatDialog does, on groups that
    ''' all start as the given shape in red, lets the user work in it, and gives back the groups.
    ''' </summary>
    Private Shared Function EditSymbolGroups(ByVal shape As ZENDEZO.Enums._SymbolShapes, ByVal work As Action(Of ZENDEZO.SymbolFormatFrm)) As LegendStructures.SymbolGroupsStructure
        StartSymbolTables()
        Dim groups As LegendStructures.SymbolGroupsStructure
        ReDim groups.Group(GlobalSettings.DefaultEndIndex)
        For g As Integer = 0 To GlobalSettings.DefaultEndIndex
            AxisHelper.ConfigureSymbol(groups.Group(g), shape, System.Drawing.Color.Red)
        Next
        Dim fills As LegendStructures.FillGroupsStructure
        ProcedureRun.WithDialog(Of ZENDEZO.SymbolFormatFrm)(
            Sub() AxisHelper.ShowSymbolFormatDialog("", groups, False, "", CType(0, ZENDEZO.Enums._SourceType), fills, ZENDEZO.Enums._FormType.SurfacePlot3DFrm, True),
            work,
            Function(format) Not format.Timer.Enabled)
        Return groups
    End Function

    ''' <summary>
    ''' The start's settings of symbols, colours and fills (RunStartup, behind LoadSpreadSkins), with
    ''' no saved settings: the alternate symbols get their defaults as ChartDimension.SetDefaults
    ''' gives them on a first run (AssignShapes), without its read of the settings file.
    ''' </summary>
    Private Shared Sub StartSymbolTables()
        ProcedureRun.SetPlotDefaults()
        GlobalSettings.ChartDimension.AssignShapes()
        NumberParser2.SetDefaultStyles()
        PlotRenderer3.BuildSymbolTables()
        GlobalSettings.DefaultGraphicsStyle.Initialize()
        NumberParser2.InitializeCodeTables()
        NumberParser2.InitializeSymbolTables()
    End Sub

End Class
