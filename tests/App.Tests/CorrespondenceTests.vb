''' <summary>
''' The data window's column data-type and format dialog (DataTypeFormatFrm, which the data window's
''' Variable Info menu opens through AppHost.ActiveDataFactory.GetFormatForm): the user picks the
''' number type, the number style and its decimal places for the active column and presses OK, and
''' the column's variable information in the data window holds the new format.
''' </summary>
Public Class CorrespondenceTests

    <Fact>
    Public Sub FormatDialogSetsTheActiveColumnsNumberFormat()
        ' What the start sets: the new sheet's size (5 variables, 10 rows), the culture's number
        ' format, and the folder the undo snapshots are written to (read as YAxisLabel).
        Dim grd As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        GlobalSettings.ChartHeight = 5
        GlobalSettings.ChartLeft = 10
        grd.ResetWorkbook()
        grd.GrdFrmLoadedFlag = True
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "FormatDialogTest")
        GlobalSettings.YAxisLabel = IO.Directory.CreateDirectory(folder).FullName & IO.Path.DirectorySeparatorChar
        ' Variable 2 is the active column.
        grd.Sheet.SetActiveCell(0, 1)

        Dim frm As ZENDEZO.DataTypeFormatFrm = AppHost.ActiveDataFactory.GetFormatForm()
        frm.Show()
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
        IO.Directory.Delete(folder, True)
    End Sub

End Class
