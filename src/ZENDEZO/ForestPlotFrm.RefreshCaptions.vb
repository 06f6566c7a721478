' Sets the form's caption text from the string table, choosing wording by factor count, and
' rebinds three legend combo boxes according to whether the plot draws bars or dots. Each combo
' box is fetched through its getter, bound to a caption and a legend setting, then stored back
' into its field.
Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub RefreshCaptions()
		' A single-factor plot gets one set of tab, heading and checkbox captions, and any other
		' factor count gets the alternative set.
		If PlotStructure.NumFactors = 1 Then
			ForestTabPageTwo.Text = Reporting.StringTable.ReadString(26756)
			HeadingUnderline02.LabelText = Reporting.StringTable.ReadString(31207)
			HeadingUnderline033.LabelText = Reporting.StringTable.ReadString(30546)
			CheckBox30.Text = Reporting.StringTable.ReadString(31164)
		Else
			ForestTabPageTwo.Text = Reporting.StringTable.ReadString(89439)
			HeadingUnderline02.LabelText = Reporting.StringTable.ReadString(79352)
			HeadingUnderline033.LabelText = Reporting.StringTable.ReadString(79383)
			CheckBox30.Text = Reporting.StringTable.ReadString(85256)
		End If
		' These four captions do not depend on the factor count.
		Label23.Text = Reporting.StringTable.ReadString(30511)
		Label25.Text = Reporting.StringTable.ReadString(30708)
		Label11.Text = Reporting.StringTable.ReadString(30206)
		CheckBox26.Text = Reporting.StringTable.ReadString(29476)

		Dim comboBox As RenlevoControls.ComboBoxNC
		' Only Bar and Dot rebind the combo boxes, so any other value leaves them as they were.
		Select Case PlotStructure.BarS.BarOrDot
			Case Enums._BarOrDot.Bar
				comboBox = GetComboBox012()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(89458), PlotStructure.Legend.GLabColorSource)
				ComboBox012 = comboBox
				comboBox = GetComboBox24()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(60753), PlotStructure.Legend.GLabSymDisplayType)
				ComboBox24 = comboBox
				comboBox = GetComboBox01()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(89485), PlotStructure.Legend.SLabColorSource)
				ComboBox01 = comboBox
			Case Enums._BarOrDot.Dot
				comboBox = GetComboBox012()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(89536), PlotStructure.Legend.GLabColorSource)
				ComboBox012 = comboBox
				' This combo box gets the same caption and setting in both cases, while the first
				' and third differ in caption only.
				comboBox = GetComboBox24()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(60753), PlotStructure.Legend.GLabSymDisplayType)
				ComboBox24 = comboBox
				comboBox = GetComboBox01()
				BindComboBoxIndex(comboBox, Reporting.StringTable.ReadString(60539), PlotStructure.Legend.SLabColorSource)
				ComboBox01 = comboBox
		End Select
	End Sub
End Class
End Namespace
