' Declares the numbered spin box, combo box, check box, button and panel fields of BoxPlotFrm, a
' Windows Forms form, all typed with RenlevoControls classes. Visual Basic merges every Partial
' part into one class, so every other part of BoxPlotFrm reads and writes these same fields.
Namespace ZENDEZO
Partial Public Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents means that assigning a new control to any of these fields moves its Handles-bound
    ''' event handlers to the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Each of these fields holds Nothing until a control is assigned, so member access through one
    ''' before that raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Declaring a field puts nothing on screen; a control appears only once it is added to the
    ''' Controls collection of the form or of a container such as this panel.
    ''' </summary>
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace this spin box, not only
    ''' BoxPlotFrm itself.
    ''' </summary>
    Friend WithEvents SpinBox16 As RenlevoControls.SpinBoxNC

End Class
End Namespace
