' Hides a set of the scatter plot form's controls and moves others into their positions. Captions
' come from Reporting.StringTable by numeric id.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
	Inherits System.Windows.Forms.Form

	Private Sub InitializeControls3()
		Me.Text = Reporting.StringTable.ReadString(357861)
		Me.SaveMenuItem.Text = Reporting.StringTable.ReadString(357900)
		Me.PrintMenuItem.Text = Reporting.StringTable.ReadString(357971)
		Me.ContentPanel4.Visible = False
		Me.ChartPanel.Visible = False
		Me.LegendPanel.Visible = False
		Me.OrangeButton4.Visible = False
		Me.OrangeButton7.Visible = False
		Me.ButtonOrange76.Visible = False
		Me.ExtraControl.Visible = False
		Me.Panel114.Visible = False
		Me.OptionCheckBox4.Visible = False
		Me.Button53.Visible = False
		Me.CheckBox09.Visible = False
		Me.Panel08.Visible = False
		Me.Panel04.Visible = False
		Me.OptionsPanel.Visible = False
		Me.GetXAxisComboBox().Visible = False
		Me.FifthPanel.Visible = False
		Me.SixthHeadingLine.Visible = False
		Me.ThirdHeadingLine.Visible = False
		Me.CheckBox122.Location = Me.CheckBoxA.Location
		Me.Panel113.Location = Me.SecondaryButton.Location
		Me.OptionCheckBox3.Location = Me.OptionCheckBox4.Location
		' Button42 ends with Panel08's Top but SecondaryButton's Left, because the next line
		' overwrites only the horizontal coordinate.
		Me.Button42.Location = Me.Panel08.Location
		Me.Button42.Left = Me.SecondaryButton.Left
		' Adding SixthPanel to LabelTopPanel4's collection reparents it. BringToFront then lifts
		' it above that panel's other children so overlapping siblings don't cover it.
		Me.LabelTopPanel4.Controls.Add(Me.SixthPanel)
		Me.SixthPanel.BringToFront()
		Me.ThirdUnderline.LabelText = Reporting.StringTable.ReadString(358048)
		Me.OptionCheckBox3.Text = Reporting.StringTable.ReadString(185447)

	End Sub

	Private Sub AlignControlTops()
		Me.FirstCheckBox.Visible = False
		Me.SeventhNavButton.Visible = False
		Me.CheckBox01.Visible = False
		Me.TwelfthNavButton.Visible = False
		Me.FourthCheckBox.Visible = False
		Me.TenthNavButton.Visible = False
		Me.FifthCheckBox.Visible = False
		Me.EleventhNavButton.Visible = False

		' Only Top is copied, so each replacement keeps its own Left and moves into the row
		' vacated by the control hidden above.
		Me.CheckBox03().Top = Me.FirstCheckBox.Top
		Me.Button9.Top = Me.SeventhNavButton.Top
		Me.CheckBox02.Top = Me.CheckBox01.Top
		Me.Button03.Top = Me.TwelfthNavButton.Top

	End Sub

End Class
End Namespace
