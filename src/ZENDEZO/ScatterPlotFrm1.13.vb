Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
	Inherits System.Windows.Forms.Form

	Private Sub InitializeControls3()
		Me.Text = Reporting.StringTable.ReadString(357861)
		Me.GetSaveMenuItem().Text = Reporting.StringTable.ReadString(357900)
		Me.GetPrintMenuItem().Text = Reporting.StringTable.ReadString(357971)
		Me.GetContentPanel4().Visible = False
		Me.GetChartPanel().Visible = False
		Me.GetLegendPanel().Visible = False
		Me.GetOrangeButton4().Visible = False
		Me.GetOrangeButton7().Visible = False
		Me.GetButtonOrange76().Visible = False
		Me.GetExtraControl().Visible = False
		Me.GetPanel114().Visible = False
		Me.GetOptionCheckBox4().Visible = False
		Me.GetButton53().Visible = False
		Me.GetCheckBox09().Visible = False
		Me.GetPanel08().Visible = False
		Me.GetPanel04().Visible = False
		Me.GetOptionsPanel().Visible = False
		Me.GetXAxisComboBox().Visible = False
		Me.GetFifthPanel().Visible = False
		Me.GetSixthHeadingLine().Visible = False
		Me.GetThirdHeadingLine().Visible = False
		Me.GetCheckBox122().Location = Me.GetCheckBoxA().Location
		Me.GetPanel113().Location = Me.GetSecondaryButton().Location
		' Hiding leaves Location intact, so OptionCheckBox4's slot can still be copied.
		Me.GetOptionCheckBox3().Location = Me.GetOptionCheckBox4().Location
		Me.GetButton42().Location = Me.GetPanel08().Location
		' Set after the Location copy, so the button keeps Panel08's row but takes
		' SecondaryButton's column.
		Me.GetButton42().Left = Me.GetSecondaryButton().Left
		' Controls.Add reparents the panel, so its Location now counts from LabelTopPanel4's
		' corner.
		Me.GetLabelTopPanel4().Controls.Add(Me.GetSixthPanel())
		' Keeps existing children from covering it.
		Me.GetSixthPanel().BringToFront()
		Me.GetThirdUnderline().LabelText = Reporting.StringTable.ReadString(358048)
		Me.GetOptionCheckBox3().Text = Reporting.StringTable.ReadString(185447)

	End Sub

	Private Sub AlignControlTops()
		Me.GetFirstCheckBox().Visible = False
		Me.GetSeventhNavButton().Visible = False
		Me.GetCheckBox01().Visible = False
		Me.GetTwelfthNavButton().Visible = False
		Me.GetFourthCheckBox().Visible = False
		Me.GetTenthNavButton().Visible = False
		Me.GetFifthCheckBox().Visible = False
		Me.GetEleventhNavButton().Visible = False

		' Only Top is copied: each control keeps its column and takes the hidden control's row.
		Me.CheckBox03().Top = Me.GetFirstCheckBox().Top
		Me.GetButton9().Top = Me.GetSeventhNavButton().Top
		Me.GetCheckBox02().Top = Me.GetCheckBox01().Top
		Me.GetButton03().Top = Me.GetTwelfthNavButton().Top

	End Sub

End Class
End Namespace
