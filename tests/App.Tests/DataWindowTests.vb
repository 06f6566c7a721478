''' <summary>
''' A value typed into the data window's sheet shows in the window and reaches the procedures:
''' the data window comes from AppHost as the program's one instance, the typing goes through the
''' grid's editor and the window's edit handlers, and ProcDataHelpers.GetSheetValue, the reader
''' the procedures call, gives it back. The form is not shown: its Load reads images that the blank
''' string store cannot name, so the test sets what the start and the Load would have set.
''' </summary>
Public Class DataWindowTests

    <Fact>
    Public Sub ATypedValueShowsInTheDataWindowAndReachesTheProcedures()
        Dim grd As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        Assert.Same(grd, AppHost.ActiveDataFactory.GetActiveForm())
        ' The start reads the new sheet's size from the settings: 5 variables, 10 rows.
        GlobalSettings.ChartHeight = 5
        GlobalSettings.ChartLeft = 10
        grd.ResetWorkbook()
        grd.GrdFrmLoadedFlag = True

        ' The user selects row 2 of variable 1 and types 42.5, then presses Enter.
        grd.Sheet.SetActiveCell(1, 0)
        grd.PreviewSpread.StartCellEditing("4", True)
        grd.PreviewSpread.EditingControl.Text = "42.5"
        Assert.Equal("42.5", grd.GetEditorTextBox().Text)
        grd.PreviewSpread.StopCellEditing()
        Assert.True(grd.Menu_Edit_Undo.Enabled)

        ' A procedure reads variable 1, row 2 (1-based) as a number: 42.5.
        Dim rec As New Values.ValueType
        rec.VarNo = 1
        rec.Row = 2
        rec.InternalType = ZENDEZO.Enums._InternalType.Numeric
        Assert.Equal(42.5, ProcDataHelpers.GetSheetValue(rec))
        Assert.False(rec.IsMissing)

        ' A closed data window is made again on the next use.
        grd.Dispose()
        Assert.NotSame(grd, AppHost.Forms.GetGrdForm())
    End Sub

    ''' <summary>
    ''' What the data window makes of typed text in a numeric variable: a percent becomes its fraction,
    ''' and a word stays text that the procedures read as a missing value.
    ''' </summary>
    <Fact>
    Public Sub TypedPercentsBecomeFractionsAndTypedWordsAreMissingToTheProcedures()
        Dim grd As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        GlobalSettings.ChartHeight = 5
        GlobalSettings.ChartLeft = 10
        ' The start takes the percent symbol from the culture.
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        GlobalSettings.PrinterPort = Values.NumberFormat.PercentSymbol
        grd.ResetWorkbook()
        grd.GrdFrmLoadedFlag = True

        ' Variable 3: "12%" in row 1 and "abc" in row 2.
        grd.Sheet.SetActiveCell(0, 2)
        grd.PreviewSpread.StartCellEditing("1", True)
        grd.PreviewSpread.EditingControl.Text = "12%"
        grd.PreviewSpread.StopCellEditing()
        grd.Sheet.SetActiveCell(1, 2)
        grd.PreviewSpread.StartCellEditing("a", True)
        grd.PreviewSpread.EditingControl.Text = "abc"
        grd.PreviewSpread.StopCellEditing()

        ' 12% is 12 / 100 = 0.12; a word in a numeric variable is the missing value -1.7E+308.
        Dim rec As New Values.ValueType
        rec.VarNo = 3
        rec.InternalType = ZENDEZO.Enums._InternalType.Numeric
        Assert.Equal(0.12, ProcDataHelpers.GetRowValue(1, rec))
        Assert.False(rec.IsMissing)
        Assert.Equal(-1.7E+308, ProcDataHelpers.GetRowValue(2, rec))
        Assert.True(rec.IsMissing)
    End Sub

    ''' <summary>
    ''' Two formula variables whose formulas were cleared: parsing the formulas again, as the window
    ''' does once a deleted column asks for it, drops both entries.
    ''' </summary>
    <Fact>
    Public Sub ClearedFormulasAreAllDroppedWhenTheFormulasAreParsedAgain()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        For Each col As Integer In {2, 3}
            Dim entry As New AppEnums.ColumnGroupInfo
            entry.Index = col
            ReDim entry.Children(0)
            InputParser.AddEntry(entry)
        Next
        grd._columnSelection.ParsePending = True
        InputParser.ProcessPendingUpdates()
        Assert.Equal(0, grd._columnSelection.RowCount)
    End Sub

    ''' <summary>
    ''' A factor read under power transform 7 (1/x^3) is taken back through the inverse, which keeps
    ''' the sign: -0.125 = 1/(-2)^3 gives -2.
    ''' </summary>
    <Fact>
    Public Sub ANegativeValueUnderTheInverseCubeTransformKeepsItsSign()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        grd.Sheet.SetValue(0, 0, -0.125)

        Dim rec As New Values.ValueType
        rec.VarNo = 1
        rec.Row = 1
        rec.InternalType = ZENDEZO.Enums._InternalType.Numeric
        rec.powertrans = 7
        Assert.Equal(-2.0, CDbl(ProcDataHelpers.GetSheetValue(rec)), 9)
        Assert.False(rec.IsMissing)
    End Sub

End Class
