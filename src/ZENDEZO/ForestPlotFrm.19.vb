Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets captions for a one-factor or nested-factor grouping, then refills the legend's colour
    ''' and symbol lists for bar or dot results.
    ''' </summary>
    Private Sub RefreshCaptions()
		' Only exactly one factor takes this branch; any other count, zero included, gets the
		' nested-factor captions.
		If PlotStructure.NumFactors = 1 Then
			GetForestTabPageTwo().Text = Reporting.StringTable.ReadString(26756)
			GetHeadingUnderline02().LabelText = Reporting.StringTable.ReadString(31207)
			GetHeadingUnderline033().LabelText = Reporting.StringTable.ReadString(30546)
			GetCheckBox30().Text = Reporting.StringTable.ReadString(31164)
		Else
			GetForestTabPageTwo().Text = Reporting.StringTable.ReadString(89439)
			GetHeadingUnderline02().LabelText = Reporting.StringTable.ReadString(79352)
			GetHeadingUnderline033().LabelText = Reporting.StringTable.ReadString(79383)
			GetCheckBox30().Text = Reporting.StringTable.ReadString(85256)
		End If
		' These captions are the same whatever the factor count.
		GetLabel23().Text = Reporting.StringTable.ReadString(30511)
		GetLabel25().Text = Reporting.StringTable.ReadString(30708)
		GetLabel11().Text = Reporting.StringTable.ReadString(30206)
		GetCheckBox26().Text = Reporting.StringTable.ReadString(29476)

		Dim comboBox As RenlevoControls.ComboBoxNC
		' With no Case Else, any other BarOrDot value leaves the three lists as they were.
		Select Case PlotStructure.BarS.BarOrDot
			Case Enums._BarOrDot.Bar
				comboBox = GetComboBox012()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(89458), PlotStructure.Legend.GLabColorSource)
				SetComboBox01(comboBox)
				comboBox = GetComboBox24()
				' The symbol list uses the same string for bars and dots; only the two colour
				' lists differ.
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(60753), PlotStructure.Legend.GLabSymDisplayType)
				SetComboBox242(comboBox)
				comboBox = GetComboBox01()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(89485), PlotStructure.Legend.SLabColorSource)
				SetComboBox014(comboBox)
			Case Enums._BarOrDot.Dot
				comboBox = GetComboBox012()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(89536), PlotStructure.Legend.GLabColorSource)
				SetComboBox01(comboBox)
				comboBox = GetComboBox24()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(60753), PlotStructure.Legend.GLabSymDisplayType)
				SetComboBox242(comboBox)
				comboBox = GetComboBox01()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(60539), PlotStructure.Legend.SLabColorSource)
				SetComboBox014(comboBox)
		End Select
	End Sub
End Class
End Namespace
