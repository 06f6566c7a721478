' Loads the values held in SurfacePlot.Layout3D into the form's spin boxes and check box so the
' controls show the current 3D layout. Each spin box is fetched, given its value, then stored back
' into its field, and the radio buttons and control states are refreshed last.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
	Inherits System.Windows.Forms.Form

    'Procedure to update the screen
    Friend Sub ApplyLayout3DSettings()

        Dim spinBox As SpinBoxNC = GetSpinBox042()
        SetSpinBoxValue(spinBox, SurfacePlot.Layout3D.Minimum)
        SpinBox042 = spinBox

        spinBox = GetSpinBox108()
        SetSpinBoxValue(spinBox, SurfacePlot.Layout3D.Maximum)
        SpinBox108 = spinBox

        spinBox = GetSpinBox02()
        SetSpinBoxValue(spinBox, SurfacePlot.Layout3D.Mean)
        SpinBox02 = spinBox

        spinBox = GetSpinBox032()
        SetSpinBoxValue(spinBox, SurfacePlot.Layout3D.Height)
        SpinBox032 = spinBox

        spinBox = GetSpinBox052()
        SetSpinBoxValue(spinBox, SurfacePlot.Layout3D.Median)
        SpinBox052 = spinBox

        Dim checkBox As System.Windows.Forms.CheckBox = CheckBox01
        ' Decision is converted to Integer for SyncCheckBoxState, and the result is written back
        ' into Layout3D.
        Dim surfaceValue As Integer = CInt(SurfacePlot.Layout3D.Decision)
        SyncCheckBoxState(checkBox, surfaceValue)
        SurfacePlot.Layout3D.Decision = CType(surfaceValue, Enums._YesNo)
        ' The CType conversion through Object throws InvalidCastException unless the check box is
        ' a CheckBoxNC.
        CheckBox014 = CType(CObj(checkBox), CheckBoxNC)

        spinBox = GetSpinBox08()
        SetSpinBoxValue(spinBox, SurfacePlot.Layout3D.Scale)
        SpinBox08 = spinBox

        spinBox = GetSpinBox06()
        SetSpinBoxValue(spinBox, SurfacePlot.Layout3D.Gap)
        SpinBox06 = spinBox

        spinBox = GetSpinBox07()
        SetSpinBoxValue(spinBox, SurfacePlot.Layout3D.Depth)
        SpinBox07 = spinBox

        ' These two calls run after every value has been set.
        SyncLayoutRadios()
        UpdateControlStates()

    End Sub

End Class
End Namespace
