Namespace ZENDEZO
Partial Class FillFormatFrm
        Inherits System.Windows.Forms.Form

    Friend WithEvents label31 As RenlevoControls.LabelNC
    Friend WithEvents panelNc48 As RenlevoControls.PanelNC
    Friend WithEvents label35 As RenlevoControls.LabelNC
    Friend WithEvents panelNc70 As RenlevoControls.PanelNC
    Friend WithEvents label109 As RenlevoControls.LabelNC
    Friend WithEvents panelNc72 As RenlevoControls.PanelNC
    Friend WithEvents label111 As RenlevoControls.LabelNC
    Friend WithEvents panelNc74 As RenlevoControls.PanelNC
    Friend WithEvents label113 As RenlevoControls.LabelNC
    Friend WithEvents panelNc76 As RenlevoControls.PanelNC
    Friend WithEvents panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents label122 As RenlevoControls.LabelNC
    Friend WithEvents panelNc80 As RenlevoControls.PanelNC
    Friend WithEvents label124 As RenlevoControls.LabelNC
    Friend WithEvents panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents label125 As RenlevoControls.LabelNC
    Friend WithEvents panelNc84 As RenlevoControls.PanelNC
    Friend WithEvents label127 As RenlevoControls.LabelNC
    Friend WithEvents panelNc86 As RenlevoControls.PanelNC
    Friend WithEvents label141 As RenlevoControls.LabelNC
    Friend WithEvents panelNc88 As RenlevoControls.PanelNC
    Friend WithEvents label142 As RenlevoControls.LabelNC
    Friend WithEvents panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents label37 As RenlevoControls.LabelNC
    Friend WithEvents panelNc52 As RenlevoControls.PanelNC
    Friend WithEvents label42 As RenlevoControls.LabelNC
    Friend WithEvents panelNc54 As RenlevoControls.PanelNC
    Friend WithEvents label43 As RenlevoControls.LabelNC
    Friend WithEvents panelNc56 As RenlevoControls.PanelNC
    Friend WithEvents label47 As RenlevoControls.LabelNC
    Friend WithEvents panelNc58 As RenlevoControls.PanelNC
    Friend WithEvents label50 As RenlevoControls.LabelNC
    Friend WithEvents panelNc60 As RenlevoControls.PanelNC
    Friend WithEvents label51 As RenlevoControls.LabelNC
    Friend WithEvents panelNc62 As RenlevoControls.PanelNC
    Friend WithEvents label56 As RenlevoControls.LabelNC
    Friend WithEvents panelNc64 As RenlevoControls.PanelNC
    Friend WithEvents label104 As RenlevoControls.LabelNC
    Friend WithEvents panelNc66 As RenlevoControls.PanelNC
    Friend WithEvents label107 As RenlevoControls.LabelNC
    Friend WithEvents panelNc68 As RenlevoControls.PanelNC
    Friend WithEvents label108 As RenlevoControls.LabelNC
    Friend WithEvents panelNc90 As RenlevoControls.PanelNC
    Friend WithEvents label143 As RenlevoControls.LabelNC
    Friend WithEvents panelNc92 As RenlevoControls.PanelNC
    Friend WithEvents label144 As RenlevoControls.LabelNC
    Friend WithEvents panelNc94 As RenlevoControls.PanelNC
    Friend WithEvents label145 As RenlevoControls.LabelNC
    Friend WithEvents panelNc96 As RenlevoControls.PanelNC
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents panelNc98 As RenlevoControls.PanelNC
    Friend WithEvents label147 As RenlevoControls.LabelNC
    Friend WithEvents panelNc100 As RenlevoControls.PanelNC
    Friend WithEvents label148 As RenlevoControls.LabelNC
    Friend WithEvents panelNc102 As RenlevoControls.PanelNC
End Class
End Namespace
