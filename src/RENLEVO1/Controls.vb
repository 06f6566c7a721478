' The controls that the files name both under RenlevoControls and under RENLEVO1: one
' implementation each, in src/RenlevoControls/<name>.vb; the other name inherits it. The code treats
' RenlevoControls controls as RENLEVO1 ones (casts and TypeOf tests, RENLEVO1-typed ByRef
' parameters, VarSelFrm's cast to RENLEVO1.ListBoxNC), so for these the RENLEVO1 class holds the
' implementation. DropDownButton is the other way round: only LineDefaultStyle3DFrm makes a
' RENLEVO1.DropDownButton, and it hands it to RenlevoControls.DropDownButton parameters.
Namespace RenlevoControls
    Public Class PanelNC : Inherits RENLEVO1.PanelNC : End Class
    Public Class LabelNC : Inherits RENLEVO1.LabelNC : End Class
    Public Class ButtonNC : Inherits RENLEVO1.ButtonNC : End Class
    Public Class CheckBoxNC : Inherits RENLEVO1.CheckBoxNC : End Class
    Public Class ComboBoxNC : Inherits RENLEVO1.ComboBoxNC : End Class
    Public Class SpinBoxNC : Inherits RENLEVO1.SpinBoxNC : End Class
    Public Class HeadingUnderline : Inherits RENLEVO1.HeadingUnderline : End Class
    Public Class SplitButton : Inherits RENLEVO1.SplitButton : End Class
    Public Class RadioButtonNC : Inherits RENLEVO1.RadioButtonNC : End Class
    Public Class ButtonOrange : Inherits RENLEVO1.ButtonOrange : End Class
    Public Class TextBoxNC : Inherits RENLEVO1.TextBoxNC : End Class
    Public Class PanelLabelTop : Inherits RENLEVO1.PanelLabelTop : End Class
    Public Class PanelBlueBorder : Inherits RENLEVO1.PanelBlueBorder : End Class
    Public Class HeadingLine : Inherits RENLEVO1.HeadingLine : End Class
    Public Class ListBoxNC : Inherits RENLEVO1.ListBoxNC : End Class
    Public Class PanelCurvedNC : Inherits RENLEVO1.PanelCurvedNC : End Class
    Public Class PanelFormBack : Inherits RENLEVO1.PanelFormBack : End Class
    Public Class TabControlNC : Inherits RENLEVO1.TabControlNC : End Class
    Public Class PanelHeadingUnderlineTop : Inherits RENLEVO1.PanelHeadingUnderlineTop : End Class
    Public Class PictureBoxNC : Inherits RENLEVO1.PictureBoxNC : End Class
    Public Class ToolTipNC : Inherits RENLEVO1.ToolTipNC : End Class
    Public Class PanelBlueTop : Inherits RENLEVO1.PanelBlueTop : End Class
End Namespace

Namespace RENLEVO1
    Public Class DropDownButton : Inherits RenlevoControls.DropDownButton : End Class
End Namespace
