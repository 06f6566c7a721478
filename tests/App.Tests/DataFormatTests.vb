''' <summary>
''' The data window's column data-type and format dialog (DataTypeFormatFrm, which the data window's
''' Variable Info menu opens through AppHost.ActiveDataFactory.GetFormatForm): the user picks the
''' number type, the number style and its decimal places for the active column and presses OK, and
''' the column's variable information in the data window holds the new format; and the plots'
''' number format dialog.
''' </summary>
Public Class DataFormatTests

    <Fact>
    Public Sub FormatDialogSetsTheActiveColumnsNumberFormat()
        Dim grd As ZENDEZO.GrdFrm = Nothing
        Dim frm As ZENDEZO.DataTypeFormatFrm = OpenFormatDialog(2, grd)
        ' The number type, the number style (second entry of its list), 3 decimal places, no
        ' thousands separator, negatives with a plain minus (the first negative style, preset).
        frm.RadioButton3.Checked = True
        frm.ListBox2.SelectedIndex = 1
        frm.SpinBox1.Value = 3
        frm.btnOk.PerformClick()

        ' "0" for the integer part, then "." and three "0" for the decimals: "0.000".
        Dim info As AppEnums.VarInfoType
        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, 2, info)
        Assert.Equal("0.000", info.Format)
    End Sub

    ''' <summary>
    ''' Choosing the text type keeps the OK button on the dialog (the option panel the style list
    ''' hides is not the button panel), and OK makes the column text: the kind the procedures read
    ''' and the data window's cell type for the column.
    ''' </summary>
    <Fact>
    Public Sub FormatDialogMakesTheActiveColumnText()
        Dim grd As ZENDEZO.GrdFrm = Nothing
        Dim frm As ZENDEZO.DataTypeFormatFrm = OpenFormatDialog(3, grd)
        Assert.Equal(Values.DataKind.Primary, GlobalSettings.ProcedureRecords(3))
        frm.RadioButton3.Checked = True
        frm.RadioButton2.Checked = True
        Assert.True(frm.btnOk.CanSelect)
        frm.btnOk.PerformClick()

        Assert.Equal(Values.DataKind.Secondary, GlobalSettings.ProcedureRecords(3))
        Assert.IsType(Of AppEnums.FilterState)(grd.Sheet.Columns(2).CellType)
    End Sub

    ''' <summary>
    ''' A plot's number format dialog (NumberFormatFrm as AxisHelper.EditNumberFormat opens it for an
    ''' axis) on a custom format: the user types #,##0.00 and the samples show 12345.678901,
    ''' -98765.432109 and 0 in it; OK gives the axis the typed format. The number, currency,
    ''' percentage and scientific categories build their format from a digit the hidden store keeps
    ''' (ListSamples.BuildIndent), so their samples stop there.
    ''' </summary>
    <Fact>
    Public Sub NumberFormatDialogShowsTheSamplesOfATypedFormat()
        ProcedureRun.NewDataFile()
        ProcedureRun.SetPlotDefaults()
        Dim axisFormat As LegendStructures.NumberFormatStructure
        axisFormat.NumFormatCategory = ZENDEZO.Enums._NumFormatCategory.Custom
        axisFormat.CustomNumFormatString = "0"
        Dim samples As String() = Nothing
        ProcedureRun.WithDialog(Of ZENDEZO.NumberFormatFrm)(
            Sub() AxisHelper.EditNumberFormat("", axisFormat, ZENDEZO.Enums._FormType.SurfacePlot3DFrm),
            Sub(dialog)
                dialog.DecimalsTextBox.Text = "#,##0.00"
                samples = {dialog.ExampleLabel.Text, dialog.NoteLabel.Text, dialog.CaptionLabel.Text}
                dialog.OkButton.PerformClick()
            End Sub)

        Assert.Equal({Format(12345.678901, "#,##0.00"), Format(-98765.432109, "#,##0.00"), Format(0, "#,##0.00")}, samples)
        Assert.Equal("#,##0.00", axisFormat.CustomNumFormatString)
    End Sub

    ''' <summary>
    ''' A new data sheet as the start makes it (5 variables, 10 rows, the culture's number format,
    ''' the folder the undo snapshots go to, read as YAxisLabel), the given variable active, and
    ''' the format dialog opened on it.
    ''' </summary>
    Private Function OpenFormatDialog(ByVal variable As Integer, ByRef grd As ZENDEZO.GrdFrm) As ZENDEZO.DataTypeFormatFrm
        grd = AppHost.Forms.GetGrdForm()
        GlobalSettings.ChartHeight = 5
        GlobalSettings.ChartLeft = 10
        grd.ResetWorkbook()
        grd.GrdFrmLoadedFlag = True
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "FormatDialogTest")
        GlobalSettings.YAxisLabel = IO.Directory.CreateDirectory(folder).FullName & IO.Path.DirectorySeparatorChar
        grd.Sheet.SetActiveCell(0, variable - 1)
        Dim frm As ZENDEZO.DataTypeFormatFrm = AppHost.ActiveDataFactory.GetFormatForm()
        frm.Show()
        Return frm
    End Function

End Class
