' Declares the controls that make up the KMPlotFrm window: two SplitContainers, a TabControl with
' six tab pages, ten orange buttons, two other buttons, five check boxes, two combo boxes, and
' labels, panels and heading lines from the imported control library. Every field is Friend
' WithEvents, so any Handles clause in this class stays bound to whichever instance the field
' currently holds.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits Form

#Region "Form Elements"
    ''' <summary>
    ''' Because of WithEvents, assigning a new control to any of these fields moves its
    ''' Handles-bound handlers from the old instance to the new one, and the field is Nothing until
    ''' something is assigned.
    ''' </summary>
    Friend WithEvents FormBackPanel As PanelFormBack
    Friend WithEvents MainSplitter As Windows.Forms.SplitContainer
    Friend WithEvents SecondarySplitter As Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanelOne As PanelBlueBorder
    Friend WithEvents NcPanelOne As PanelNC
    Friend WithEvents BlueBorderPanelTwo As PanelBlueBorder
    Friend WithEvents NcPanelTwo As PanelNC
    Friend WithEvents NcButtonOne As ButtonNC
    Friend WithEvents NcButtonTwo As ButtonNC
    Friend WithEvents OrangeButtonOne As ButtonOrange
    Friend WithEvents OrangeButtonTwo As ButtonOrange
    Friend WithEvents OrangeButtonThree As ButtonOrange
    Friend WithEvents OrangeButtonFour As ButtonOrange
    Friend WithEvents OrangeButtonFive As ButtonOrange
    Friend WithEvents OrangeButtonSix As ButtonOrange
    Friend WithEvents OrangeButtonSeven As ButtonOrange
    Friend WithEvents OrangeButtonEight As ButtonOrange
    Friend WithEvents OrangeButtonNine As ButtonOrange
    Friend WithEvents OrangeButtonTen As ButtonOrange
    ''' <summary>
    ''' The order tabs appear in comes from the TabPages collection, not from the order these fields
    ''' are declared.
    ''' </summary>
    Friend WithEvents MainTabControl As Windows.Forms.TabControl
    Friend WithEvents TabPageOne As Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelOne As PanelLabelTop
    Friend WithEvents TabPageTwo As Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelTwo As PanelLabelTop
    Friend WithEvents TabPageThree As Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelThree As PanelLabelTop
    Friend WithEvents TabPageFour As Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelFour As PanelLabelTop
    Friend WithEvents TabPageFive As Windows.Forms.TabPage
    Friend WithEvents TabPageSix As Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelFive As PanelLabelTop
    Friend WithEvents LabelTopPanelSix As PanelLabelTop
    Friend WithEvents NcPanelThree As PanelNC
    Friend WithEvents NcPanelFour As PanelNC
    Friend WithEvents CheckBoxOne As CheckBoxNC
    Friend WithEvents CheckBoxTwo As CheckBoxNC
    Friend WithEvents CheckBoxThree As CheckBoxNC
    Friend WithEvents BlueTopPanel As PanelBlueTop
    Friend WithEvents LabelOne As LabelNC
    Friend WithEvents LabelTwo As LabelNC
    ''' <summary>
    ''' This field has the same name as its type, so inside this class an unqualified HeadingLine
    ''' refers to the field, and the type may need qualifying.
    ''' </summary>
    Friend WithEvents HeadingLine As HeadingLine
    Friend WithEvents HeadingUnderlineOne As HeadingUnderline
    Friend WithEvents HeadingUnderlineTwo As HeadingUnderline
    Friend WithEvents LabelThree As LabelNC
    Friend WithEvents LabelFour As LabelNC
    Friend WithEvents ComboBoxOne As ComboBoxNC
    Friend WithEvents ComboBoxTwo As ComboBoxNC
    Friend WithEvents LabelFive As LabelNC
    Friend WithEvents NcPanelFive As PanelNC
    Friend WithEvents CheckBoxFour As CheckBoxNC
    Friend WithEvents CheckBoxFive As CheckBoxNC
#End Region
End Class
End Namespace
