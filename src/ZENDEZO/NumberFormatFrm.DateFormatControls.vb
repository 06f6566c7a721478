' Holds one part of a partial, non-inheritable form class and declares only control fields for its
' date and number formatting areas, with no logic of its own. Each field is Friend, so any code in
' the same assembly can reach it, and WithEvents, so any Handles clause follows whichever instance
' the field holds at the time.
Namespace ZENDEZO
Partial Public NotInheritable Class NumberFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelNumFormat As RenlevoControls.PanelNC
    Friend WithEvents LabelSampleDate As RenlevoControls.LabelNC
    Friend WithEvents LabelDateArrow As RenlevoControls.LabelNC
    Friend WithEvents LabelOldDateFormat As RenlevoControls.LabelNC
    Friend WithEvents LabelNewDateFormat As RenlevoControls.LabelNC
    Friend WithEvents LabelDateInfo1 As RenlevoControls.LabelNC
    Friend WithEvents LabelSampleDateFormat As RenlevoControls.LabelNC
    Friend WithEvents PanelDateFormat As RenlevoControls.PanelNC
    Friend WithEvents PanelDateCustomFormat As RenlevoControls.PanelNC
    Friend WithEvents TextBoxDateCustomFormat As RenlevoControls.TextBoxNC
    Friend WithEvents ListBoxDateCustomFormat As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxDateCategory As RenlevoControls.ListBoxNC
    Friend WithEvents RbNumDecimalsCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents RbNumDecimalsAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents SpinNumCustomDecimals As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelSampleZero As RenlevoControls.LabelNC
    Friend WithEvents LabelTitleZero As RenlevoControls.LabelNC
    Friend WithEvents LabelSampleNeg As RenlevoControls.LabelNC
    Friend WithEvents LabelTitleNeg As RenlevoControls.LabelNC
    Friend WithEvents CheckSpaceBeforeE As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Unlike the fields around it, this one and the next use the standard Windows Forms ListView
    ''' rather than a RenlevoControls type, so their members and events are the framework's own.
    ''' </summary>
    Friend WithEvents ListViewNumSpecialFormat As System.Windows.Forms.ListView
    Friend WithEvents ListViewDateFormat As System.Windows.Forms.ListView
    Friend WithEvents PanelNumTextFormat As RenlevoControls.PanelNC
End Class
End Namespace
