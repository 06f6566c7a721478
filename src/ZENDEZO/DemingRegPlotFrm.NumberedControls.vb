' Declares some of this form's controls as fields held WithEvents, so any Handles clause naming
' one is rewired whenever that field is reassigned.
Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace these controls, not only
    ''' this form.
    ''' </summary>
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents Label12 As RenlevoControls.LabelNC
    Friend WithEvents Heading3 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label19 As RenlevoControls.LabelNC
    Friend WithEvents Heading4 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label21 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents Heading5 As RenlevoControls.HeadingUnderline
End Class
End Namespace
