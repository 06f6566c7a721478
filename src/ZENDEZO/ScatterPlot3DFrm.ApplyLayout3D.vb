' Loads the plot's 3D layout settings into the form's controls: each spin box is fetched, bound to
' one Layout3D value and stored back in its field, the Decision check box is bound through an
' Integer, and the layout radios and control states are refreshed last.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form

	Friend Sub ApplyLayout3D()
		Dim spinBox As RenlevoControls.SpinBoxNC = GetSpinBox4()
		BindSpinBoxValue(spinBox, Plot.Layout3D.Minimum)
		SpinBox4 = spinBox

		spinBox = GetSpinBox12()
		BindSpinBoxValue(spinBox, Plot.Layout3D.Maximum)
		SpinBox12 = spinBox

		spinBox = GetSpinBox22()
		BindSpinBoxValue(spinBox, Plot.Layout3D.Mean)
		SpinBox22 = spinBox

		spinBox = GetSpinBox3()
		BindSpinBoxValue(spinBox, Plot.Layout3D.Height)
		SpinBox3 = spinBox

		spinBox = GetSpinBox52()
		BindSpinBoxValue(spinBox, Plot.Layout3D.Median)
		SpinBox52 = spinBox

		Dim checkBox As System.Windows.Forms.CheckBox = CheckBox1
		' Decision goes through an Integer local, which is cast back to _YesNo and stored once
		' BindCheckBox returns.
		Dim yesNoValue As Integer = CInt(Plot.Layout3D.Decision)
		BindCheckBox(checkBox, yesNoValue)
		Plot.Layout3D.Decision = CType(yesNoValue, Enums._YesNo)
		CheckBox1 = CType(checkBox, RenlevoControls.CheckBoxNC)

		spinBox = GetSpinBox8()
		BindSpinBoxValue(spinBox, Plot.Layout3D.Scale)
		SpinBox8 = spinBox

		spinBox = GetSpinBox6()
		BindSpinBoxValue(spinBox, Plot.Layout3D.Gap)
		SpinBox6 = spinBox

		spinBox = GetSpinBox7()
		BindSpinBoxValue(spinBox, Plot.Layout3D.Depth)
		SpinBox7 = spinBox

		LoadLayoutRadios()
		' This runs after every binding and the radio load, so any state it works out from them
		' uses this pass's values.
		UpdateControlStates()
	End Sub

End Class
End Namespace
