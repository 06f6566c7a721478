''' <summary>
''' The data window's fill tool (Data > Fill, ExecuteEditCommand 17) opens its dialog over the data
''' window, and OK fills the chosen variable with what the user set, as one undo step, into the
''' cells the user sees; and the survival parameter calculator.
''' </summary>
Public Class DataToolsTests

    <Fact>
    Public Sub FillDialogFillsTheSelectedVariableWithASeries()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        ' The user stands in variable 2, row 1, and chooses Data > Fill.
        grd.Sheet.SetActiveCell(0, 1)
        Dim target As String = Nothing
        Dim dialog As ZENDEZO.SpreadFillDataFrm = RunFill(grd,
            Sub(d)
                target = d.SearchWatermarkBox.Text
                ' A series from 1 by 2, each value once, over 5 rows from row 1, no upper bound.
                d.FirstRadioButton.Checked = True
                d.SeventhComboBox.Text = "1"
                d.FourthComboBox.Text = "2"
                d.EighthComboBox.SelectedIndex = 0
                d.ThirdComboBox.Text = "1"
                d.FifthRadioButton.Checked = True
                d.SixthComboBox.Text = "5"
            End Sub)

        ' The dialog named the variable the user stands in.
        Assert.Equal("X2", target)
        ' 1, 1 + 2 = 3, 5, 7, 9 in rows 1 to 5 of variable 2; row 6 and variable 1 stay empty.
        Assert.Equal({1.0, 3.0, 5.0, 7.0, 9.0}, Column(grd, 1, 5))
        Assert.Null(grd.Sheet.GetValue(5, 1))
        Assert.Null(grd.Sheet.GetValue(0, 0))
        Assert.True(grd.Menu_Edit_Undo.Enabled)
        ' The closed dialog is made again on the next use.
        Assert.NotSame(dialog, AppHost.Forms.GetSpreadFillDataForm())
        grd.Sheet.ClearRange(0, 0, grd.Sheet.RowCount, grd.Sheet.ColumnCount, True)
    End Sub

    ''' <summary>
    ''' A series whose stop lies below its start counts down to the stop; a range of values is
    ''' repeated as asked and cycles until the rows are filled.
    ''' </summary>
    <Fact>
    Public Sub FillDialogCountsDownToTheStopAndCyclesARangeOfValues()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        grd.Sheet.SetActiveCell(0, 3)
        RunFill(grd,
            Sub(d)
                ' From 10 by 3 until 4: the step turns to -3, and floor(1 + |4 - 10| / 3) = 3 rows.
                d.FirstRadioButton.Checked = True
                d.SeventhComboBox.Text = "10"
                d.FourthComboBox.Text = "3"
                d.EighthComboBox.Text = "4"
                d.ThirdComboBox.Text = "1"
                d.FourthRadioButton.Checked = True
            End Sub)
        Assert.Equal({10.0, 7.0, 4.0}, Column(grd, 3, 3))
        Assert.Null(grd.Sheet.GetValue(3, 3))

        grd.Sheet.SetActiveCell(0, 4)
        RunFill(grd,
            Sub(d)
                ' The values 1 to 2 by 0.5 (1, 1.5, 2), each twice, over 7 rows: the 7th starts again.
                d.ThirdRadioButton.Checked = True
                d.EighthRadioButton.Checked = True
                d.TenthComboBox.Text = "1"
                d.EleventhComboBox.Text = "2"
                d.TwelfthComboBox.Text = "0.5"
                d.ThirdComboBox.Text = "2"
                d.FifthRadioButton.Checked = True
                d.SixthComboBox.Text = "7"
            End Sub)
        Assert.Equal({1.0, 1.0, 1.5, 1.5, 2.0, 2.0, 1.0}, Column(grd, 4, 7))
        grd.Sheet.ClearRange(0, 0, grd.Sheet.RowCount, grd.Sheet.ColumnCount, True)
    End Sub

    ''' <summary>
    ''' The fill dialog's variable button opens the variable dialog; the variable the user moves into
    ''' its selected list there (X4, while the data window stands in X2) is the one the fill writes.
    ''' </summary>
    <Fact>
    Public Sub FillDialogsVariableButtonChoosesTheVariableToFill()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        grd.Sheet.SetActiveCell(0, 1)
        RunFill(grd,
            Sub(d)
                ProcedureRun.WithDialog(Of ZENDEZO.VarSelFrm)(
                    Sub() d.SaveButton.PerformClick(),
                    Sub(variables)
                        variables.SelectionListBox.SetSelected(3, True)
                        variables.CloseButton.PerformClick()
                        variables.SecondaryButton.PerformClick()
                    End Sub,
                    Function(variables) variables.SelectionListBox.Items.Count > 0)
                d.FirstRadioButton.Checked = True
                d.SeventhComboBox.Text = "1"
                d.FourthComboBox.Text = "1"
                d.EighthComboBox.SelectedIndex = 0
                d.ThirdComboBox.Text = "1"
                d.FifthRadioButton.Checked = True
                d.SixthComboBox.Text = "3"
            End Sub)

        Assert.Equal({1.0, 2.0, 3.0}, Column(grd, 3, 3))
        Assert.Null(grd.Sheet.GetValue(0, 1))
        grd.Sheet.ClearRange(0, 0, grd.Sheet.RowCount, grd.Sheet.ColumnCount, True)
    End Sub

    ''' <summary>
    ''' Data > Create Contrasts (ExecuteEditCommand 22) with all pairs on a variable of two levels
    ''' makes the one pair's column: its two levels get two different codes. The result variable
    ''' holds values, so the overwrite question comes up and is answered Yes.
    ''' </summary>
    <Fact>
    Public Sub ContrastDialogCodesTheOnePairOfATwoLevelVariable()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        For r As Integer = 0 To 3
            grd.Sheet.SetValue(r, 0, If(r Mod 2 = 0, 1.0, 2.0))
            grd.Sheet.SetValue(r, 2, 0.0)
        Next
        grd.ExecuteEditCommand(22)
        Dim dialog As ZENDEZO.SpreadCreateContrastFrm = AppHost.Forms.GetSpreadCreateContrastForm()
        Try
            dialog.DropDownBox_ContrastType.SelectedIndex = ZENDEZO.Enums._ContrastCode.AllPairs
            dialog.TextBox_DataColumn.Text = "1"
            dialog.TextBox_FirstResultVar.Text = "3"
            dialog.CheckBox_RenameColumns.Checked = False
            dialog.CheckBox_WriteNotes.Checked = False
            Assert.True(ProcedureRun.AnswerFirstButton(Sub() dialog.Btn_Apply.PerformClick()))
        Finally
            dialog.Close()
        End Try

        Dim codes As Double() = Column(grd, 2, 4)
        Assert.Equal(codes(0), codes(2))
        Assert.Equal(codes(1), codes(3))
        Assert.NotEqual(codes(0), codes(1))
        grd.Sheet.ClearRange(0, 0, grd.Sheet.RowCount, grd.Sheet.ColumnCount, True)
    End Sub

    ''' <summary>
    ''' The survival parameter calculator (SurviveFrm, as RangeSolver.OpenPanel shows it): its load
    ''' fills the study tab with the defaults and hooks the boxes, so a hazard rate of 0.5 gives the
    ''' median survival ln 2 / 0.5; the tab's reset button puts the defaults back.
    ''' </summary>
    <Fact>
    Public Sub SurvivalCalculatorRecalculatesAndResetsItsDefaults()
        WithSurvivalCalculator(
            Sub(calculator)
                calculator.NcTextBoxEight.Text = "0.5"
                Assert.Equal(Math.Log(2) / 0.5, CDbl(calculator.NcTextBoxTwelve.Text), 12)
                calculator.ButtonStudyResetStartTime.PerformClick()
                Assert.Equal(CStr(0.693147180559945), calculator.NcTextBoxEight.Text)
                Assert.Equal("1", calculator.NcTextBoxTwelve.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' Group 1's event proportion by Time0 follows an edit of its median survival time or of the
    ''' hazard ratio (from the defaults: hazards ln 2, Time0 1).
    ''' </summary>
    <Fact>
    Public Sub SurvivalCalculatorShowsGroupOneEventProportionAfterMedianOrRatioEdits()
        WithSurvivalCalculator(
            Sub(calculator)
                ' Median 2 gives hazard ln 2 / 2, so 1 - 2^-0.5 have the event by Time0.
                calculator.NcTextBoxTwelve.Text = "2"
                Assert.Equal(1 - 2 ^ -0.5, CDbl(calculator.NcTextBoxTen.Text), 12)
                ' Hazard ratio 2 against group 2's ln 2 gives hazard 2 ln 2: 1 - 0.25 by Time0.
                calculator.NcTextBoxTwo.Text = "2"
                Assert.Equal(0.75, CDbl(calculator.NcTextBoxTen.Text), 12)
            End Sub)
    End Sub

    ''' <summary>
    ''' With Time0 at 0, a median-ratio edit changes no group 2 value, as every other edit that needs
    ''' Time0 does.
    ''' </summary>
    <Fact>
    Public Sub SurvivalCalculatorIgnoresAMedianRatioEditWhileTimeZeroIsZero()
        WithSurvivalCalculator(
            Sub(calculator)
                calculator.NcTextBoxOne.Text = "0"
                calculator.NcTextBoxThree.Text = "1.5"
                Assert.Equal(CStr(0.693147180559945), calculator.NcTextBoxNine.Text)
                Assert.Equal("1", calculator.NcTextBoxThirteen.Text)
            End Sub)
    End Sub

    ''' <summary>Opens the calculator as RangeSolver.OpenPanel shows it, lets the user work in it, and closes it.</summary>
    Private Shared Sub WithSurvivalCalculator(ByVal work As Action(Of ZENDEZO.SurviveFrm))
        ProcedureRun.NewDataFile()
        Dim calculator As ZENDEZO.SurviveFrm = AppHost.Forms.GetSurviveForm()
        ChartHelpers.ShowAndRestoreForm(calculator)
        Try
            work(calculator)
        Finally
            calculator.Close()
        End Try
    End Sub

    ''' <summary>Data > Fill: the user sets the dialog's choices from row 1, presses OK, then Cancel.</summary>
    Private Shared Function RunFill(ByVal grd As ZENDEZO.GrdFrm, ByVal choose As Action(Of ZENDEZO.SpreadFillDataFrm)) As ZENDEZO.SpreadFillDataFrm
        Dim dialog As ZENDEZO.SpreadFillDataFrm = AppHost.Forms.GetSpreadFillDataForm()
        AddHandler dialog.Shown,
            Sub()
                choose(dialog)
                dialog.FirstComboBox.Text = "1"
                dialog.SecondaryButton.PerformClick()
                dialog.PrimaryButton.PerformClick()
            End Sub
        grd.ExecuteEditCommand(17)
        Return dialog
    End Function

    Private Shared Function Column(ByVal grd As ZENDEZO.GrdFrm, ByVal col As Integer, ByVal rows As Integer) As Double()
        Return Enumerable.Range(0, rows).Select(Function(r) CDbl(grd.Sheet.GetValue(r, col))).ToArray()
    End Function

End Class
