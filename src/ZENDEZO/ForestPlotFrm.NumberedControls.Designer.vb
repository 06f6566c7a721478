Namespace ZENDEZO
Partial Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods marked Handles with this field receive its events, and assigning a
    ''' new control to the field moves those handlers to it. Friend makes every field here visible
    ''' across the assembly, so a rename or type change can break code outside this form.
    ''' </summary>
    Friend WithEvents label5 As RenlevoControls.LabelNC
    Friend WithEvents panel33 As RenlevoControls.PanelNC
    Friend WithEvents checkBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc6 As RenlevoControls.ComboBoxNC
    Friend WithEvents button1 As RenlevoControls.ButtonNC
    Friend WithEvents panel35 As RenlevoControls.PanelNC
    Friend WithEvents checkBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc7 As RenlevoControls.ComboBoxNC
    Friend WithEvents button10 As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The two fill buttons are typed SplitButton, unlike the ButtonNC font and tick buttons. Any
    ''' Handles clause or cast on them has to match the SplitButton type.
    ''' </summary>
    Friend WithEvents btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboLeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboTopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents checkBottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkRightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents panel50 As RenlevoControls.PanelNC
    Friend WithEvents checkRightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFont As RenlevoControls.ButtonNC
    ''' <summary>
    ''' tabPage5 and tabPage3 are plain Windows Forms TabPage fields, not RenlevoControls types.
    ''' Only TabPage members are available on them.
    ''' </summary>
    Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
End Class
End Namespace
