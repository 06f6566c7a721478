Imports RenlevoControls
Namespace ZENDEZO
Partial Class CFPlotFrm
      Inherits System.Windows.Forms.Form

   Friend WithEvents SetHeadingUnderline As HeadingUnderline
   Friend WithEvents SpinBoxOne As SpinBoxNC
   Friend WithEvents LabelOne As LabelNC
   Friend WithEvents SpinBoxTwo As SpinBoxNC
   Friend WithEvents SpinBoxThree As SpinBoxNC
   Friend WithEvents SpinBoxFour As SpinBoxNC
   Friend WithEvents SpinBoxFive As SpinBoxNC
   Friend WithEvents SpinBoxSix As SpinBoxNC
   Friend WithEvents ComboBoxOne As ComboBoxNC
   Friend WithEvents LabelTwo As LabelNC
   Friend WithEvents ComboBoxTwo As ComboBoxNC
   Friend WithEvents LabelThree As LabelNC
   Friend WithEvents ComboBoxThree As ComboBoxNC
   Friend WithEvents LabelFour As LabelNC
   Friend WithEvents CheckBoxOne As CheckBoxNC
   Friend WithEvents PanelOne As PanelNC
   Friend WithEvents CheckBoxTwo As CheckBoxNC
   Friend WithEvents CheckBoxThree As CheckBoxNC
   Friend WithEvents CheckBoxFour As CheckBoxNC
   Friend WithEvents PanelTwo As PanelNC
   Friend WithEvents PanelThree As PanelNC
   Friend WithEvents SpinBoxSeven As SpinBoxNC
   Friend WithEvents LabelFive As LabelNC
   Friend WithEvents CheckBoxFive As CheckBoxNC
   Friend WithEvents ComboBoxFour As ComboBoxNC
   Friend WithEvents LabelSix As LabelNC
   Friend WithEvents ComboBoxFive As ComboBoxNC
   Friend WithEvents LabelSeven As LabelNC
   Friend WithEvents LabelEight As LabelNC
   Friend WithEvents LabelNine As LabelNC
   Friend WithEvents SpinBoxEight As SpinBoxNC
   Friend WithEvents LabelTen As LabelNC
   Friend WithEvents SpinBoxNine As SpinBoxNC
   Friend WithEvents ComboBoxSix As ComboBoxNC
   Friend WithEvents LabelEleven As LabelNC
   Friend WithEvents PanelFour As PanelNC
   Friend WithEvents ComboBoxSeven As ComboBoxNC
   Friend WithEvents TextBoxOne As TextBoxNC
   Friend WithEvents LabelTwelve As LabelNC
   Friend WithEvents ComboBoxEight As ComboBoxNC
   Friend WithEvents LabelThirteen As LabelNC
   Friend WithEvents LabelFourteen As LabelNC
   Friend WithEvents ComboBoxNine As ComboBoxNC
   Friend WithEvents CheckBoxSix As CheckBoxNC
   Friend WithEvents LabelFifteen As LabelNC
   Friend WithEvents PanelFive As PanelNC
   Friend WithEvents CheckBoxSeven As CheckBoxNC
   Friend WithEvents PanelSix As PanelNC
   Friend WithEvents ButtonOne As ButtonNC
   Friend WithEvents ComboBoxTen As ComboBoxNC
   Friend WithEvents ButtonTwo As ButtonNC
   Friend WithEvents CheckBoxEight As CheckBoxNC
   Friend WithEvents CheckBoxNine As CheckBoxNC
   Friend WithEvents PanelSeven As PanelNC
   Friend WithEvents SpinBoxTen As SpinBoxNC
End Class
End Namespace
