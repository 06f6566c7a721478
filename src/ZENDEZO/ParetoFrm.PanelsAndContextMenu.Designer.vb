Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelMain As PanelNC
    Friend WithEvents UnderlineMain As HeadingUnderline
    Friend WithEvents PanelSecondary As PanelNC
    Friend WithEvents UnderlineSecondary As HeadingUnderline
    Friend WithEvents PanelTertiary As PanelNC
    Friend WithEvents UnderlineTertiary As HeadingUnderline
    Friend WithEvents PanelQuaternary As PanelNC
    Friend WithEvents UnderlineQuaternary As HeadingUnderline
    Friend WithEvents PanelFifth As PanelNC
    Friend WithEvents UnderlineFifth As HeadingUnderline
    Friend WithEvents PanelSixth As PanelNC
    Friend WithEvents UnderlineSixth As HeadingUnderline
    Friend WithEvents LabelFirst As LabelNC
    Friend WithEvents PanelSeventh As PanelNC
    Friend WithEvents UnderlineSeventh As HeadingUnderline
    Friend WithEvents LabelSecond As LabelNC
    Friend WithEvents LabelThird As LabelNC
    Friend WithEvents UnderlineEighth As HeadingUnderline
    Friend WithEvents SpinBoxFirst As SpinBoxNC
    Friend WithEvents SpinBoxSecond As SpinBoxNC
    Friend WithEvents LabelFourth As LabelNC
    Friend WithEvents UnderlineNinth As HeadingUnderline
    Friend WithEvents LabelFifth As LabelNC
    Friend WithEvents LabelSixth As LabelNC
    Friend WithEvents UnderlineTenth As HeadingUnderline
    Friend WithEvents CheckBoxFirst As CheckBoxNC
    Friend WithEvents SpinBoxThird As SpinBoxNC
    Friend WithEvents LabelSeventh As LabelNC
    Friend WithEvents SplitButtonSecond As SplitButton
    Friend WithEvents CheckBoxSecond As CheckBoxNC
    Friend WithEvents PanelEighth As PanelNC
    Friend WithEvents ContextMenu As ContextMenuStrip
    Friend WithEvents MenuItemFirst As ToolStripMenuItem
    Friend WithEvents MenuItemSecond As ToolStripMenuItem
    Friend WithEvents MenuItemThird As ToolStripMenuItem
    Friend WithEvents MenuItemFourth As ToolStripMenuItem
    Friend WithEvents MenuItemFifth As ToolStripMenuItem
    Friend WithEvents MenuItemSixth As ToolStripMenuItem
    Friend WithEvents MenuItemSeventh As ToolStripMenuItem
    Friend WithEvents MenuItemEighth As ToolStripMenuItem
    Friend WithEvents MenuItemNinth As ToolStripMenuItem
    Friend WithEvents MenuItemTenth As ToolStripMenuItem
    Friend WithEvents MenuItemEleventh As ToolStripMenuItem
    Friend WithEvents SpinBoxFourth As SpinBoxNC
    Friend WithEvents SpinBoxFifth As SpinBoxNC
End Class
End Namespace
