Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkCensorSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXRefValsLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYRefValsLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panel49 As RenlevoControls.PanelNC
    Friend WithEvents panel48 As RenlevoControls.PanelNC
    Friend WithEvents panelNc7 As RenlevoControls.PanelNC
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
    Friend WithEvents btnTopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents AtRiskGroupLayoutButton As RenlevoControls.ButtonNC
    Friend WithEvents AtRiskValueLayoutButton As RenlevoControls.ButtonNC
    Friend WithEvents AutoScaleCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis1LineButton As RenlevoControls.SplitButton
    Friend WithEvents Axis2LineButton As RenlevoControls.SplitButton
    Friend WithEvents AxisLabelOptionButton As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button062 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button072 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button103 As RenlevoControls.ButtonNC
    Friend WithEvents Button104 As RenlevoControls.ButtonNC
    Friend WithEvents Button105 As RenlevoControls.ButtonNC
    Friend WithEvents Button106 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button110 As RenlevoControls.ButtonNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button113 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button123 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button162 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button172 As RenlevoControls.ButtonNC
    Friend WithEvents Button173 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button182 As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button192 As RenlevoControls.ButtonNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button322 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button35 As RenlevoControls.ButtonNC
    Friend WithEvents Button36 As RenlevoControls.ButtonNC
    Friend WithEvents Button37 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents Button44 As RenlevoControls.ButtonNC
    Friend WithEvents Button45 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents Button55 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button63 As RenlevoControls.ButtonNC
    Friend WithEvents Button64 As RenlevoControls.ButtonNC
    Friend WithEvents Button65 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button73 As RenlevoControls.ButtonNC
    Friend WithEvents Button74 As RenlevoControls.ButtonNC
    Friend WithEvents Button75 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button82 As RenlevoControls.ButtonNC
    Friend WithEvents Button83 As RenlevoControls.ButtonNC
    Friend WithEvents Button84 As RenlevoControls.ButtonNC
    Friend WithEvents Button85 As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button92 As RenlevoControls.ButtonNC
    Friend WithEvents Button93 As RenlevoControls.ButtonNC
    Friend WithEvents Button94 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC01 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC02 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC03 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC04 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC05 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC06 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC07 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC08 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC09 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot01 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot31 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot48 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot50 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot52 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot53 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot74 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot92 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot96 As RenlevoControls.ButtonNC
    Friend WithEvents cbAtRiskGroup As RenlevoControls.ComboBoxNC
    Friend WithEvents cbLegendGroup As RenlevoControls.ComboBoxNC
    Friend WithEvents cbLegendSLab As RenlevoControls.ComboBoxNC
    Friend WithEvents cbLegendTLab As RenlevoControls.ComboBoxNC
    Friend WithEvents cbLegendVLab As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckAtRiskTableShowGLabelPrefix As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox082 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox103 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox110 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox112 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox142 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox152 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox182 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox222 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox223 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox232 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox30 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox34 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox38 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox39 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox44 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox51 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox55 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox63 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox64 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox73 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox92 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot46 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedList1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList5 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList6 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList7 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox31 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox40 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxSlot07 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ckAtRiskFill As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskGroupFont As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskGroupHeading As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskGroupLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskGroupLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskGroupLength As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskGroupWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskLabel2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskPrefix As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskTable As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAtRiskValuesLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisGridMajor0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisGridMajor3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisGridMinor0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisGridMinor3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisLabel0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisLabel1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisLabel2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisLabel3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisLine0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisLine1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisLine2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisLine3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisRef0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisRef1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisRef2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisRef3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisTickMajor0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisTickMajor1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisTickMajor2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisTickMajor3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisTickMinor0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisTickMinor1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisTickMinor2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckAxisTickMinor3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents ckBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents ckCensorSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents ckCensorTick As RenlevoControls.CheckBoxNC
    Friend WithEvents ckCLLine1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckCLLine1Style As RenlevoControls.CheckBoxNC
    Friend WithEvents ckCLLine2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckCLShade1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckCLShade1Props As RenlevoControls.CheckBoxNC
    Friend WithEvents ckCLShade2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckDataSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents ckDataSymbolsStyle As RenlevoControls.CheckBoxNC
    Friend WithEvents ckGridLine1A As RenlevoControls.CheckBoxNC
    Friend WithEvents ckGridLine1B As RenlevoControls.CheckBoxNC
    Friend WithEvents ckGridLine2A As RenlevoControls.CheckBoxNC
    Friend WithEvents ckGridLine2B As RenlevoControls.CheckBoxNC
    Friend WithEvents ckInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroupFont As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroupLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroupLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroupLength As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroupNewColumn As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroupTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroupVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendGroupWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendLabel2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendSLabFont As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendSLabLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendSLabNewColumn As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendSLabSize As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendSLabTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendSLabVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendTLabByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendTLabFont As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendTLabLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendTLabLength As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendTLabNewColumn As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendTLabTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendTLabVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendTLabWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendVLabFont As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendVLabLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendVLabLength As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendVLabNewColumn As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendVLabTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendVLabVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents ckLegendVLabWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents ckPlotLine1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckPlotLine1Style As RenlevoControls.CheckBoxNC
    Friend WithEvents ckPlotLine2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckPlotShade1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckPlotShade1Props As RenlevoControls.CheckBoxNC
    Friend WithEvents ckPlotShade2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckRefLine As RenlevoControls.CheckBoxNC
    Friend WithEvents ckRefLineStyle As RenlevoControls.CheckBoxNC
    Friend WithEvents ckTitle1_0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckTitle1_1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckTitle1_2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckTitle1_3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckTitle2_0 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckTitle2_1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckTitle2_2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckTitle2_3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ckXRefCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents ckXRefCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents ckXRefCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents ckXRefValsLabs As RenlevoControls.CheckBoxNC
    Friend WithEvents ckXRefValsLine As RenlevoControls.CheckBoxNC
    Friend WithEvents ckYRefCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents ckYRefCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents ckYRefCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents ckYRefValsLabs As RenlevoControls.CheckBoxNC
    Friend WithEvents ckYRefValsLine As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox110 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox111 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox122 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox132 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox19 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox24 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox242 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox26 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox34 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox35 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox36 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox44 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox53 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox54 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox62 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox63 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot35 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot41 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot51 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot54 As RenlevoControls.ComboBoxNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents DropDownAtRiskTableShowGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline01 As RenlevoControls.HeadingUnderline
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label132 As RenlevoControls.LabelNC
    Friend WithEvents Label55 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot09 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot182 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot42 As RenlevoControls.LabelNC
    Friend WithEvents LegendGroupLayoutButton As RenlevoControls.ButtonNC
    Friend WithEvents LegendGroupsPanel As RenlevoControls.PanelNC
    Friend WithEvents LegendLabel2Panel As RenlevoControls.LabelNC
    Friend WithEvents LegendLabelPanel As RenlevoControls.LabelNC
    Friend WithEvents LegendSpacingButton As RenlevoControls.ButtonNC
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox2 As RenlevoControls.ListBoxNC
    Friend WithEvents lstXRefVals As RenlevoControls.ListBoxNC
    Friend WithEvents lstYRefVals As RenlevoControls.ListBoxNC
    Friend WithEvents MainLineShadePanel As RenlevoControls.PanelNC
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Panel042 As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel123 As RenlevoControls.PanelNC
    Friend WithEvents Panel132 As RenlevoControls.PanelNC
    Friend WithEvents Panel25 As RenlevoControls.PanelNC
    Friend WithEvents Panel27 As RenlevoControls.PanelNC
    Friend WithEvents Panel332 As RenlevoControls.PanelNC
    Friend WithEvents Panel43 As RenlevoControls.PanelNC
    Friend WithEvents Panel44 As RenlevoControls.PanelNC
    Friend WithEvents Panel45 As RenlevoControls.PanelNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents Panel63 As RenlevoControls.PanelNC
    Friend WithEvents Panel65 As RenlevoControls.PanelNC
    Friend WithEvents Panel73 As RenlevoControls.PanelNC
    Friend WithEvents Panel74 As RenlevoControls.PanelNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents Panel83 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC01 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC02 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC03 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC05 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot03 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot04 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot33 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot38 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot39 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot41 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot49 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot502 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot56 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot94 As RenlevoControls.PanelNC
    Friend WithEvents PlotPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents PlotWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot16 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot19 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot20 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot202 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot22 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot24 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot26 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot28 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot30 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot32 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot34 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot36 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot38 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot40 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot42 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot44 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RectangleShapeSlot34 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RightHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents RunButton As RenlevoControls.ButtonOrange
    Friend WithEvents ScaleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox122 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox123 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox142 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox50 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox53 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot104 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot108 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot29 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot51 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton022 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton14 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot40 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot42 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot72 As RenlevoControls.SplitButton
    Friend WithEvents TextBox12 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox22 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox27 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox32 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox36 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot100 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot102 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot58 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot62 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot66 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot70 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot98 As RenlevoControls.TextBoxNC
    Friend WithEvents Title1FirstPanel As RenlevoControls.PanelNC
    Friend WithEvents Title2FourthPanel As RenlevoControls.PanelNC
    Friend WithEvents Title2SecondOptionButton As RenlevoControls.ButtonNC
    Friend WithEvents TitleLabelOptionButton As RenlevoControls.ButtonNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents TopHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents Underline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents Underline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents Underline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents Underline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents XRefLabelsPanel As RenlevoControls.LabelNC
    Friend WithEvents AtRiskGroupButton1 As RenlevoControls.ButtonNC
    Friend WithEvents AtRiskGroupButton2 As RenlevoControls.ButtonNC
    Friend WithEvents AtRiskGroupLengthCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents AtRiskGroupWidthCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents AtRiskLabel2TextCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents AtRiskLabelButton2 As RenlevoControls.ButtonNC
    Friend WithEvents AtRiskLabelCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents AtRiskMarginLeftSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents AtRiskMarginRightSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents AtRiskMarginTopSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents AtRiskSpacingTypeCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents AtRiskSymTextSpacingSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents Axis0LogBaseCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis3MaxHoldCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents AxisOptionButton4 As RenlevoControls.ButtonNC
    Friend WithEvents BackgroundFrameCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents BackgroundTransparencySpin As RenlevoControls.SpinBoxNC
    Friend WithEvents btAxisTickMajor0 As RenlevoControls.ButtonNC
    Friend WithEvents btAxisTickMajor1 As RenlevoControls.ButtonNC
    Friend WithEvents btAxisTickMajor2 As RenlevoControls.ButtonNC
    Friend WithEvents btAxisTickMajor3 As RenlevoControls.ButtonNC
    Friend WithEvents btAxisTickMinor0 As RenlevoControls.ButtonNC
    Friend WithEvents btAxisTickMinor1 As RenlevoControls.ButtonNC
    Friend WithEvents btAxisTickMinor2 As RenlevoControls.ButtonNC
    Friend WithEvents btAxisTickMinor3 As RenlevoControls.ButtonNC
    Friend WithEvents btCLLine1 As RenlevoControls.SplitButton
    Friend WithEvents btCLLine2 As RenlevoControls.SplitButton
    Friend WithEvents btCLShade1 As RenlevoControls.SplitButton
    Friend WithEvents btCLShade2 As RenlevoControls.SplitButton
    Friend WithEvents btPlotLine1 As RenlevoControls.SplitButton
    Friend WithEvents btPlotLine2 As RenlevoControls.SplitButton
    Friend WithEvents btPlotShade1 As RenlevoControls.SplitButton
    Friend WithEvents btPlotShade2 As RenlevoControls.SplitButton
    Friend WithEvents cbPlotShade1 As RenlevoControls.ComboBoxNC
    Friend WithEvents cbPlotShade2 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckShowGroupHeading As RenlevoControls.CheckBoxNC
    Friend WithEvents CommentShiftHSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents ExtentYMaxCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents InteriorTransparencySpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendFrameCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendGroupLengthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendGroupVertSpaceSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendInsideMarginBottomSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendInsideMarginLeftSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendInsideMarginRightSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendLabelButton2 As RenlevoControls.ButtonNC
    Friend WithEvents LegendLabelCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendMarginRightSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendSymTextSpacingSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendTransparencySpin As RenlevoControls.SpinBoxNC
    Friend WithEvents MainCLShadeTransparencySpin As RenlevoControls.SpinBoxNC
    Friend WithEvents MainLineShadeDirectionCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents MainLineShadeTransparencySpin As RenlevoControls.SpinBoxNC
    Friend WithEvents OptionCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotLine2CLShadeCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotLineShadeDirectionCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents PlotMarginBottomSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents pnAtRiskFill As RenlevoControls.PanelNC
    Friend WithEvents pnAtRiskLabel As RenlevoControls.PanelNC
    Friend WithEvents pnAtRiskLabel2 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisLabel0 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisLabel1 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisLabel2 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisLabel3 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisLine0 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisLine1 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisLine2 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisLine3 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisRef0 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisRef1 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisRef2 As RenlevoControls.PanelNC
    Friend WithEvents pnAxisRef3 As RenlevoControls.PanelNC
    Friend WithEvents pnBackgroundFill As RenlevoControls.PanelNC
    Friend WithEvents pnCLShade1 As RenlevoControls.PanelNC
    Friend WithEvents pnInteriorFill As RenlevoControls.PanelNC
    Friend WithEvents pnLegendFill As RenlevoControls.PanelNC
    Friend WithEvents pnLegendLabel As RenlevoControls.PanelNC
    Friend WithEvents pnLegendLabel2 As RenlevoControls.PanelNC
    Friend WithEvents pnPlotShade1 As RenlevoControls.PanelNC
    Friend WithEvents pnTitle1_0 As RenlevoControls.PanelNC
    Friend WithEvents pnTitle1_1 As RenlevoControls.PanelNC
    Friend WithEvents pnTitle1_2 As RenlevoControls.PanelNC
    Friend WithEvents pnTitle1_3 As RenlevoControls.PanelNC
    Friend WithEvents pnTitle2_0 As RenlevoControls.PanelNC
    Friend WithEvents pnTitle2_1 As RenlevoControls.PanelNC
    Friend WithEvents pnTitle2_2 As RenlevoControls.PanelNC
    Friend WithEvents pnTitle2_3 As RenlevoControls.PanelNC
    Friend WithEvents sbAxisGridMajor0 As RenlevoControls.SplitButton
    Friend WithEvents sbAxisGridMajor3 As RenlevoControls.SplitButton
    Friend WithEvents sbAxisGridMinor0 As RenlevoControls.SplitButton
    Friend WithEvents sbAxisGridMinor3 As RenlevoControls.SplitButton
    Friend WithEvents sbCLLine1Style As RenlevoControls.SplitButton
    Friend WithEvents sbPlotLine1Style As RenlevoControls.SplitButton
    Friend WithEvents sbRefLineStyle As RenlevoControls.SplitButton
    Friend WithEvents SymbolDefaultSizeSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents SymbolLabelSizeSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents SymbolLabelVertSpaceSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents Title2SecondCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents TitleLabelByGroupsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents TitleLabelDefaultLengthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents TitleLabelDefaultWidthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents TitleLabelLengthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents txAtRiskGroupLabel As RenlevoControls.LabelNC
    Friend WithEvents txLegendGroupLabel As RenlevoControls.LabelNC
    Friend WithEvents txXRefCustomLabel As RenlevoControls.LabelNC
    Friend WithEvents txYRefCustomLabel As RenlevoControls.LabelNC
    Friend WithEvents btAtRiskGroupFont As RenlevoControls.ButtonNC
    Friend WithEvents btAtRiskGroupLayout As RenlevoControls.ButtonNC
    Friend WithEvents btAtRiskValuesLayout As RenlevoControls.ButtonNC
    Friend WithEvents btCensorTick As RenlevoControls.ButtonNC
    Friend WithEvents btLegendGroupFont As RenlevoControls.ButtonNC
    Friend WithEvents btLegendGroupLayout As RenlevoControls.ButtonNC
    Friend WithEvents btLegendSLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btLegendSLabLayout As RenlevoControls.ButtonNC
    Friend WithEvents btLegendTLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btLegendTLabLayout As RenlevoControls.ButtonNC
    Friend WithEvents btLegendVLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btLegendVLabLayout As RenlevoControls.ButtonNC
    Friend WithEvents btXRefCustomFont As RenlevoControls.ButtonNC
    Friend WithEvents btXRefCustomLayout As RenlevoControls.ButtonNC
    Friend WithEvents btXRefValsLine As RenlevoControls.SplitButton
    Friend WithEvents btYRefCustomFont As RenlevoControls.ButtonNC
    Friend WithEvents btYRefCustomLayout As RenlevoControls.ButtonNC
    Friend WithEvents btYRefValsLine As RenlevoControls.SplitButton
    Friend WithEvents cbAtRiskPrefix As RenlevoControls.ComboBoxNC
    Friend WithEvents cbLegendGroupList As RenlevoControls.ComboBoxNC
    Friend WithEvents pnCensorSymbols As RenlevoControls.PanelNC
    Friend WithEvents pnDataSymbols As RenlevoControls.PanelNC
    Friend WithEvents pnGridLine1A As RenlevoControls.PanelNC
    Friend WithEvents pnGridLine1B As RenlevoControls.PanelNC
    Friend WithEvents pnGridLine2A As RenlevoControls.PanelNC
    Friend WithEvents pnGridLine2B As RenlevoControls.PanelNC
    Friend WithEvents pnLegendGroupProps As RenlevoControls.PanelNC
    Friend WithEvents pnLegendGroups As RenlevoControls.PanelNC
    Friend WithEvents pnLegendGroupTitle As RenlevoControls.PanelNC
    Friend WithEvents pnLegendSLabSize As RenlevoControls.PanelNC
    Friend WithEvents pnLegendSLabTitle As RenlevoControls.PanelNC
    Friend WithEvents pnLegendTLabByGroups As RenlevoControls.PanelNC
    Friend WithEvents pnLegendTLabTitle As RenlevoControls.PanelNC
    Friend WithEvents pnLegendVLabTitle As RenlevoControls.PanelNC
    Friend WithEvents pnXRefValsLabs As RenlevoControls.PanelNC
    Friend WithEvents pnXRefValsLine As RenlevoControls.PanelNC
    Friend WithEvents pnYRefValsLabs As RenlevoControls.PanelNC
    Friend WithEvents pnYRefValsLine As RenlevoControls.PanelNC
    Friend WithEvents spAtRiskGroupLength As RenlevoControls.SpinBoxNC
    Friend WithEvents spAtRiskGroupWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendGroupLength As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendGroupVertSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendGroupWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendSLabVertSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendTLabLength As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendTLabVertSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendTLabWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendVLabLength As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendVLabVertSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents spLegendVLabWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents sbAtRiskFrame As RenlevoControls.SplitButton
    Friend WithEvents sbBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents sbDataSymbols As RenlevoControls.SplitButton
    Friend WithEvents sbLegendFrame As RenlevoControls.SplitButton
    Friend WithEvents sbRefLine As RenlevoControls.SplitButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.sbAtRiskFrame = New RenlevoControls.SplitButton()
        Me.sbAtRiskFrame.Name = "sbAtRiskFrame"
        Me.sbBackgroundFrame = New RenlevoControls.SplitButton()
        Me.sbBackgroundFrame.Name = "sbBackgroundFrame"
        Me.sbDataSymbols = New RenlevoControls.SplitButton()
        Me.sbDataSymbols.Name = "sbDataSymbols"
        Me.sbLegendFrame = New RenlevoControls.SplitButton()
        Me.sbLegendFrame.Name = "sbLegendFrame"
        Me.sbRefLine = New RenlevoControls.SplitButton()
        Me.sbRefLine.Name = "sbRefLine"
        Me.btAtRiskGroupFont = New RenlevoControls.ButtonNC()
        Me.btAtRiskGroupFont.Name = "btAtRiskGroupFont"
        Me.btAtRiskGroupLayout = New RenlevoControls.ButtonNC()
        Me.btAtRiskGroupLayout.Name = "btAtRiskGroupLayout"
        Me.btAtRiskValuesLayout = New RenlevoControls.ButtonNC()
        Me.btAtRiskValuesLayout.Name = "btAtRiskValuesLayout"
        Me.btCensorTick = New RenlevoControls.ButtonNC()
        Me.btCensorTick.Name = "btCensorTick"
        Me.btLegendGroupFont = New RenlevoControls.ButtonNC()
        Me.btLegendGroupFont.Name = "btLegendGroupFont"
        Me.btLegendGroupLayout = New RenlevoControls.ButtonNC()
        Me.btLegendGroupLayout.Name = "btLegendGroupLayout"
        Me.btLegendSLabFont = New RenlevoControls.ButtonNC()
        Me.btLegendSLabFont.Name = "btLegendSLabFont"
        Me.btLegendSLabLayout = New RenlevoControls.ButtonNC()
        Me.btLegendSLabLayout.Name = "btLegendSLabLayout"
        Me.btLegendTLabFont = New RenlevoControls.ButtonNC()
        Me.btLegendTLabFont.Name = "btLegendTLabFont"
        Me.btLegendTLabLayout = New RenlevoControls.ButtonNC()
        Me.btLegendTLabLayout.Name = "btLegendTLabLayout"
        Me.btLegendVLabFont = New RenlevoControls.ButtonNC()
        Me.btLegendVLabFont.Name = "btLegendVLabFont"
        Me.btLegendVLabLayout = New RenlevoControls.ButtonNC()
        Me.btLegendVLabLayout.Name = "btLegendVLabLayout"
        Me.btXRefCustomFont = New RenlevoControls.ButtonNC()
        Me.btXRefCustomFont.Name = "btXRefCustomFont"
        Me.btXRefCustomLayout = New RenlevoControls.ButtonNC()
        Me.btXRefCustomLayout.Name = "btXRefCustomLayout"
        Me.btXRefValsLine = New RenlevoControls.SplitButton()
        Me.btXRefValsLine.Name = "btXRefValsLine"
        Me.btYRefCustomFont = New RenlevoControls.ButtonNC()
        Me.btYRefCustomFont.Name = "btYRefCustomFont"
        Me.btYRefCustomLayout = New RenlevoControls.ButtonNC()
        Me.btYRefCustomLayout.Name = "btYRefCustomLayout"
        Me.btYRefValsLine = New RenlevoControls.SplitButton()
        Me.btYRefValsLine.Name = "btYRefValsLine"
        Me.cbAtRiskPrefix = New RenlevoControls.ComboBoxNC()
        Me.cbAtRiskPrefix.Name = "cbAtRiskPrefix"
        Me.cbLegendGroupList = New RenlevoControls.ComboBoxNC()
        Me.cbLegendGroupList.Name = "cbLegendGroupList"
        Me.pnCensorSymbols = New RenlevoControls.PanelNC()
        Me.pnCensorSymbols.Name = "pnCensorSymbols"
        Me.pnDataSymbols = New RenlevoControls.PanelNC()
        Me.pnDataSymbols.Name = "pnDataSymbols"
        Me.pnGridLine1A = New RenlevoControls.PanelNC()
        Me.pnGridLine1A.Name = "pnGridLine1A"
        Me.pnGridLine1B = New RenlevoControls.PanelNC()
        Me.pnGridLine1B.Name = "pnGridLine1B"
        Me.pnGridLine2A = New RenlevoControls.PanelNC()
        Me.pnGridLine2A.Name = "pnGridLine2A"
        Me.pnGridLine2B = New RenlevoControls.PanelNC()
        Me.pnGridLine2B.Name = "pnGridLine2B"
        Me.pnLegendGroupProps = New RenlevoControls.PanelNC()
        Me.pnLegendGroupProps.Name = "pnLegendGroupProps"
        Me.pnLegendGroups = New RenlevoControls.PanelNC()
        Me.pnLegendGroups.Name = "pnLegendGroups"
        Me.pnLegendGroupTitle = New RenlevoControls.PanelNC()
        Me.pnLegendGroupTitle.Name = "pnLegendGroupTitle"
        Me.pnLegendSLabSize = New RenlevoControls.PanelNC()
        Me.pnLegendSLabSize.Name = "pnLegendSLabSize"
        Me.pnLegendSLabTitle = New RenlevoControls.PanelNC()
        Me.pnLegendSLabTitle.Name = "pnLegendSLabTitle"
        Me.pnLegendTLabByGroups = New RenlevoControls.PanelNC()
        Me.pnLegendTLabByGroups.Name = "pnLegendTLabByGroups"
        Me.pnLegendTLabTitle = New RenlevoControls.PanelNC()
        Me.pnLegendTLabTitle.Name = "pnLegendTLabTitle"
        Me.pnLegendVLabTitle = New RenlevoControls.PanelNC()
        Me.pnLegendVLabTitle.Name = "pnLegendVLabTitle"
        Me.pnXRefValsLabs = New RenlevoControls.PanelNC()
        Me.pnXRefValsLabs.Name = "pnXRefValsLabs"
        Me.pnXRefValsLine = New RenlevoControls.PanelNC()
        Me.pnXRefValsLine.Name = "pnXRefValsLine"
        Me.pnYRefValsLabs = New RenlevoControls.PanelNC()
        Me.pnYRefValsLabs.Name = "pnYRefValsLabs"
        Me.pnYRefValsLine = New RenlevoControls.PanelNC()
        Me.pnYRefValsLine.Name = "pnYRefValsLine"
        Me.spAtRiskGroupLength = New RenlevoControls.SpinBoxNC()
        Me.spAtRiskGroupLength.Name = "spAtRiskGroupLength"
        Me.spAtRiskGroupWidth = New RenlevoControls.SpinBoxNC()
        Me.spAtRiskGroupWidth.Name = "spAtRiskGroupWidth"
        Me.spLegendGroupLength = New RenlevoControls.SpinBoxNC()
        Me.spLegendGroupLength.Name = "spLegendGroupLength"
        Me.spLegendGroupVertSpace = New RenlevoControls.SpinBoxNC()
        Me.spLegendGroupVertSpace.Name = "spLegendGroupVertSpace"
        Me.spLegendGroupWidth = New RenlevoControls.SpinBoxNC()
        Me.spLegendGroupWidth.Name = "spLegendGroupWidth"
        Me.spLegendSLabVertSpace = New RenlevoControls.SpinBoxNC()
        Me.spLegendSLabVertSpace.Name = "spLegendSLabVertSpace"
        Me.spLegendTLabLength = New RenlevoControls.SpinBoxNC()
        Me.spLegendTLabLength.Name = "spLegendTLabLength"
        Me.spLegendTLabVertSpace = New RenlevoControls.SpinBoxNC()
        Me.spLegendTLabVertSpace.Name = "spLegendTLabVertSpace"
        Me.spLegendTLabWidth = New RenlevoControls.SpinBoxNC()
        Me.spLegendTLabWidth.Name = "spLegendTLabWidth"
        Me.spLegendVLabLength = New RenlevoControls.SpinBoxNC()
        Me.spLegendVLabLength.Name = "spLegendVLabLength"
        Me.spLegendVLabVertSpace = New RenlevoControls.SpinBoxNC()
        Me.spLegendVLabVertSpace.Name = "spLegendVLabVertSpace"
        Me.spLegendVLabWidth = New RenlevoControls.SpinBoxNC()
        Me.spLegendVLabWidth.Name = "spLegendVLabWidth"
        Me.AtRiskGroupButton1 = New RenlevoControls.ButtonNC()
        Me.AtRiskGroupButton1.Name = "AtRiskGroupButton1"
        Me.AtRiskGroupButton2 = New RenlevoControls.ButtonNC()
        Me.AtRiskGroupButton2.Name = "AtRiskGroupButton2"
        Me.AtRiskGroupLengthCheck = New RenlevoControls.CheckBoxNC()
        Me.AtRiskGroupLengthCheck.Name = "AtRiskGroupLengthCheck"
        Me.AtRiskGroupWidthCheck = New RenlevoControls.CheckBoxNC()
        Me.AtRiskGroupWidthCheck.Name = "AtRiskGroupWidthCheck"
        Me.AtRiskLabel2TextCombo = New RenlevoControls.ComboBoxNC()
        Me.AtRiskLabel2TextCombo.Name = "AtRiskLabel2TextCombo"
        Me.AtRiskLabelButton2 = New RenlevoControls.ButtonNC()
        Me.AtRiskLabelButton2.Name = "AtRiskLabelButton2"
        Me.AtRiskLabelCheck = New RenlevoControls.CheckBoxNC()
        Me.AtRiskLabelCheck.Name = "AtRiskLabelCheck"
        Me.AtRiskMarginLeftSpin = New RenlevoControls.SpinBoxNC()
        Me.AtRiskMarginLeftSpin.Name = "AtRiskMarginLeftSpin"
        Me.AtRiskMarginRightSpin = New RenlevoControls.SpinBoxNC()
        Me.AtRiskMarginRightSpin.Name = "AtRiskMarginRightSpin"
        Me.AtRiskMarginTopSpin = New RenlevoControls.SpinBoxNC()
        Me.AtRiskMarginTopSpin.Name = "AtRiskMarginTopSpin"
        Me.AtRiskSpacingTypeCombo = New RenlevoControls.ComboBoxNC()
        Me.AtRiskSpacingTypeCombo.Name = "AtRiskSpacingTypeCombo"
        Me.AtRiskSymTextSpacingSpin = New RenlevoControls.SpinBoxNC()
        Me.AtRiskSymTextSpacingSpin.Name = "AtRiskSymTextSpacingSpin"
        Me.Axis0LogBaseCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis0LogBaseCombo.Name = "Axis0LogBaseCombo"
        Me.Axis3MaxHoldCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis3MaxHoldCombo.Name = "Axis3MaxHoldCombo"
        Me.AxisOptionButton4 = New RenlevoControls.ButtonNC()
        Me.AxisOptionButton4.Name = "AxisOptionButton4"
        Me.BackgroundFrameCheck = New RenlevoControls.CheckBoxNC()
        Me.BackgroundFrameCheck.Name = "BackgroundFrameCheck"
        Me.BackgroundTransparencySpin = New RenlevoControls.SpinBoxNC()
        Me.BackgroundTransparencySpin.Name = "BackgroundTransparencySpin"
        Me.btAxisTickMajor0 = New RenlevoControls.ButtonNC()
        Me.btAxisTickMajor0.Name = "btAxisTickMajor0"
        Me.btAxisTickMajor1 = New RenlevoControls.ButtonNC()
        Me.btAxisTickMajor1.Name = "btAxisTickMajor1"
        Me.btAxisTickMajor2 = New RenlevoControls.ButtonNC()
        Me.btAxisTickMajor2.Name = "btAxisTickMajor2"
        Me.btAxisTickMajor3 = New RenlevoControls.ButtonNC()
        Me.btAxisTickMajor3.Name = "btAxisTickMajor3"
        Me.btAxisTickMinor0 = New RenlevoControls.ButtonNC()
        Me.btAxisTickMinor0.Name = "btAxisTickMinor0"
        Me.btAxisTickMinor1 = New RenlevoControls.ButtonNC()
        Me.btAxisTickMinor1.Name = "btAxisTickMinor1"
        Me.btAxisTickMinor2 = New RenlevoControls.ButtonNC()
        Me.btAxisTickMinor2.Name = "btAxisTickMinor2"
        Me.btAxisTickMinor3 = New RenlevoControls.ButtonNC()
        Me.btAxisTickMinor3.Name = "btAxisTickMinor3"
        Me.btCLLine1 = New RenlevoControls.SplitButton()
        Me.btCLLine1.Name = "btCLLine1"
        Me.btCLLine2 = New RenlevoControls.SplitButton()
        Me.btCLLine2.Name = "btCLLine2"
        Me.btCLShade1 = New RenlevoControls.SplitButton()
        Me.btCLShade1.Name = "btCLShade1"
        Me.btCLShade2 = New RenlevoControls.SplitButton()
        Me.btCLShade2.Name = "btCLShade2"
        Me.btPlotLine1 = New RenlevoControls.SplitButton()
        Me.btPlotLine1.Name = "btPlotLine1"
        Me.btPlotLine2 = New RenlevoControls.SplitButton()
        Me.btPlotLine2.Name = "btPlotLine2"
        Me.btPlotShade1 = New RenlevoControls.SplitButton()
        Me.btPlotShade1.Name = "btPlotShade1"
        Me.btPlotShade2 = New RenlevoControls.SplitButton()
        Me.btPlotShade2.Name = "btPlotShade2"
        Me.cbPlotShade1 = New RenlevoControls.ComboBoxNC()
        Me.cbPlotShade1.Name = "cbPlotShade1"
        Me.cbPlotShade2 = New RenlevoControls.ComboBoxNC()
        Me.cbPlotShade2.Name = "cbPlotShade2"
        Me.CheckShowGroupHeading = New RenlevoControls.CheckBoxNC()
        Me.CheckShowGroupHeading.Name = "CheckShowGroupHeading"
        Me.CommentShiftHSpin = New RenlevoControls.SpinBoxNC()
        Me.CommentShiftHSpin.Name = "CommentShiftHSpin"
        Me.ExtentYMaxCombo = New RenlevoControls.ComboBoxNC()
        Me.ExtentYMaxCombo.Name = "ExtentYMaxCombo"
        Me.InteriorTransparencySpin = New RenlevoControls.SpinBoxNC()
        Me.InteriorTransparencySpin.Name = "InteriorTransparencySpin"
        Me.LegendFrameCheck = New RenlevoControls.CheckBoxNC()
        Me.LegendFrameCheck.Name = "LegendFrameCheck"
        Me.LegendGroupLengthSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendGroupLengthSpin.Name = "LegendGroupLengthSpin"
        Me.LegendGroupVertSpaceSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendGroupVertSpaceSpin.Name = "LegendGroupVertSpaceSpin"
        Me.LegendInsideMarginBottomSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendInsideMarginBottomSpin.Name = "LegendInsideMarginBottomSpin"
        Me.LegendInsideMarginLeftSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendInsideMarginLeftSpin.Name = "LegendInsideMarginLeftSpin"
        Me.LegendInsideMarginRightSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendInsideMarginRightSpin.Name = "LegendInsideMarginRightSpin"
        Me.LegendLabelButton2 = New RenlevoControls.ButtonNC()
        Me.LegendLabelButton2.Name = "LegendLabelButton2"
        Me.LegendLabelCheck = New RenlevoControls.CheckBoxNC()
        Me.LegendLabelCheck.Name = "LegendLabelCheck"
        Me.LegendMarginRightSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendMarginRightSpin.Name = "LegendMarginRightSpin"
        Me.LegendSymTextSpacingSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendSymTextSpacingSpin.Name = "LegendSymTextSpacingSpin"
        Me.LegendTransparencySpin = New RenlevoControls.SpinBoxNC()
        Me.LegendTransparencySpin.Name = "LegendTransparencySpin"
        Me.MainCLShadeTransparencySpin = New RenlevoControls.SpinBoxNC()
        Me.MainCLShadeTransparencySpin.Name = "MainCLShadeTransparencySpin"
        Me.MainLineShadeDirectionCombo = New RenlevoControls.ComboBoxNC()
        Me.MainLineShadeDirectionCombo.Name = "MainLineShadeDirectionCombo"
        Me.MainLineShadeTransparencySpin = New RenlevoControls.SpinBoxNC()
        Me.MainLineShadeTransparencySpin.Name = "MainLineShadeTransparencySpin"
        Me.OptionCheckBox = New RenlevoControls.CheckBoxNC()
        Me.OptionCheckBox.Name = "OptionCheckBox"
        Me.PlotLine2CLShadeCheck = New RenlevoControls.CheckBoxNC()
        Me.PlotLine2CLShadeCheck.Name = "PlotLine2CLShadeCheck"
        Me.PlotLineShadeDirectionCombo = New RenlevoControls.ComboBoxNC()
        Me.PlotLineShadeDirectionCombo.Name = "PlotLineShadeDirectionCombo"
        Me.PlotMarginBottomSpin = New RenlevoControls.SpinBoxNC()
        Me.PlotMarginBottomSpin.Name = "PlotMarginBottomSpin"
        Me.pnAtRiskFill = New RenlevoControls.PanelNC()
        Me.pnAtRiskFill.Name = "pnAtRiskFill"
        Me.pnAtRiskLabel = New RenlevoControls.PanelNC()
        Me.pnAtRiskLabel.Name = "pnAtRiskLabel"
        Me.pnAtRiskLabel2 = New RenlevoControls.PanelNC()
        Me.pnAtRiskLabel2.Name = "pnAtRiskLabel2"
        Me.pnAxisLabel0 = New RenlevoControls.PanelNC()
        Me.pnAxisLabel0.Name = "pnAxisLabel0"
        Me.pnAxisLabel1 = New RenlevoControls.PanelNC()
        Me.pnAxisLabel1.Name = "pnAxisLabel1"
        Me.pnAxisLabel2 = New RenlevoControls.PanelNC()
        Me.pnAxisLabel2.Name = "pnAxisLabel2"
        Me.pnAxisLabel3 = New RenlevoControls.PanelNC()
        Me.pnAxisLabel3.Name = "pnAxisLabel3"
        Me.pnAxisLine0 = New RenlevoControls.PanelNC()
        Me.pnAxisLine0.Name = "pnAxisLine0"
        Me.pnAxisLine1 = New RenlevoControls.PanelNC()
        Me.pnAxisLine1.Name = "pnAxisLine1"
        Me.pnAxisLine2 = New RenlevoControls.PanelNC()
        Me.pnAxisLine2.Name = "pnAxisLine2"
        Me.pnAxisLine3 = New RenlevoControls.PanelNC()
        Me.pnAxisLine3.Name = "pnAxisLine3"
        Me.pnAxisRef0 = New RenlevoControls.PanelNC()
        Me.pnAxisRef0.Name = "pnAxisRef0"
        Me.pnAxisRef1 = New RenlevoControls.PanelNC()
        Me.pnAxisRef1.Name = "pnAxisRef1"
        Me.pnAxisRef2 = New RenlevoControls.PanelNC()
        Me.pnAxisRef2.Name = "pnAxisRef2"
        Me.pnAxisRef3 = New RenlevoControls.PanelNC()
        Me.pnAxisRef3.Name = "pnAxisRef3"
        Me.pnBackgroundFill = New RenlevoControls.PanelNC()
        Me.pnBackgroundFill.Name = "pnBackgroundFill"
        Me.pnCLShade1 = New RenlevoControls.PanelNC()
        Me.pnCLShade1.Name = "pnCLShade1"
        Me.pnInteriorFill = New RenlevoControls.PanelNC()
        Me.pnInteriorFill.Name = "pnInteriorFill"
        Me.pnLegendFill = New RenlevoControls.PanelNC()
        Me.pnLegendFill.Name = "pnLegendFill"
        Me.pnLegendLabel = New RenlevoControls.PanelNC()
        Me.pnLegendLabel.Name = "pnLegendLabel"
        Me.pnLegendLabel2 = New RenlevoControls.PanelNC()
        Me.pnLegendLabel2.Name = "pnLegendLabel2"
        Me.pnPlotShade1 = New RenlevoControls.PanelNC()
        Me.pnPlotShade1.Name = "pnPlotShade1"
        Me.pnTitle1_0 = New RenlevoControls.PanelNC()
        Me.pnTitle1_0.Name = "pnTitle1_0"
        Me.pnTitle1_1 = New RenlevoControls.PanelNC()
        Me.pnTitle1_1.Name = "pnTitle1_1"
        Me.pnTitle1_2 = New RenlevoControls.PanelNC()
        Me.pnTitle1_2.Name = "pnTitle1_2"
        Me.pnTitle1_3 = New RenlevoControls.PanelNC()
        Me.pnTitle1_3.Name = "pnTitle1_3"
        Me.pnTitle2_0 = New RenlevoControls.PanelNC()
        Me.pnTitle2_0.Name = "pnTitle2_0"
        Me.pnTitle2_1 = New RenlevoControls.PanelNC()
        Me.pnTitle2_1.Name = "pnTitle2_1"
        Me.pnTitle2_2 = New RenlevoControls.PanelNC()
        Me.pnTitle2_2.Name = "pnTitle2_2"
        Me.pnTitle2_3 = New RenlevoControls.PanelNC()
        Me.pnTitle2_3.Name = "pnTitle2_3"
        Me.sbAxisGridMajor0 = New RenlevoControls.SplitButton()
        Me.sbAxisGridMajor0.Name = "sbAxisGridMajor0"
        Me.sbAxisGridMajor3 = New RenlevoControls.SplitButton()
        Me.sbAxisGridMajor3.Name = "sbAxisGridMajor3"
        Me.sbAxisGridMinor0 = New RenlevoControls.SplitButton()
        Me.sbAxisGridMinor0.Name = "sbAxisGridMinor0"
        Me.sbAxisGridMinor3 = New RenlevoControls.SplitButton()
        Me.sbAxisGridMinor3.Name = "sbAxisGridMinor3"
        Me.sbCLLine1Style = New RenlevoControls.SplitButton()
        Me.sbCLLine1Style.Name = "sbCLLine1Style"
        Me.sbPlotLine1Style = New RenlevoControls.SplitButton()
        Me.sbPlotLine1Style.Name = "sbPlotLine1Style"
        Me.sbRefLineStyle = New RenlevoControls.SplitButton()
        Me.sbRefLineStyle.Name = "sbRefLineStyle"
        Me.SymbolDefaultSizeSpin = New RenlevoControls.SpinBoxNC()
        Me.SymbolDefaultSizeSpin.Name = "SymbolDefaultSizeSpin"
        Me.SymbolLabelSizeSpin = New RenlevoControls.SpinBoxNC()
        Me.SymbolLabelSizeSpin.Name = "SymbolLabelSizeSpin"
        Me.SymbolLabelVertSpaceSpin = New RenlevoControls.SpinBoxNC()
        Me.SymbolLabelVertSpaceSpin.Name = "SymbolLabelVertSpaceSpin"
        Me.Title2SecondCheck = New RenlevoControls.CheckBoxNC()
        Me.Title2SecondCheck.Name = "Title2SecondCheck"
        Me.TitleLabelByGroupsCheck = New RenlevoControls.CheckBoxNC()
        Me.TitleLabelByGroupsCheck.Name = "TitleLabelByGroupsCheck"
        Me.TitleLabelDefaultLengthSpin = New RenlevoControls.SpinBoxNC()
        Me.TitleLabelDefaultLengthSpin.Name = "TitleLabelDefaultLengthSpin"
        Me.TitleLabelDefaultWidthSpin = New RenlevoControls.SpinBoxNC()
        Me.TitleLabelDefaultWidthSpin.Name = "TitleLabelDefaultWidthSpin"
        Me.TitleLabelLengthSpin = New RenlevoControls.SpinBoxNC()
        Me.TitleLabelLengthSpin.Name = "TitleLabelLengthSpin"
        Me.txAtRiskGroupLabel = New RenlevoControls.LabelNC()
        Me.txAtRiskGroupLabel.Name = "txAtRiskGroupLabel"
        Me.txLegendGroupLabel = New RenlevoControls.LabelNC()
        Me.txLegendGroupLabel.Name = "txLegendGroupLabel"
        Me.txXRefCustomLabel = New RenlevoControls.LabelNC()
        Me.txXRefCustomLabel.Name = "txXRefCustomLabel"
        Me.txYRefCustomLabel = New RenlevoControls.LabelNC()
        Me.txYRefCustomLabel.Name = "txYRefCustomLabel"
        Me._btnAddSymbol = New RenlevoControls.ButtonNC()
        Me._btnDetach = New RenlevoControls.ButtonNC()
        Me._btnExHide = New RenlevoControls.ButtonNC()
        Me._btnGLabelFont = New RenlevoControls.ButtonNC()
        Me._btnGLabelShift = New RenlevoControls.ButtonNC()
        Me._btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnHelp = New RenlevoControls.ButtonOrange()
        Me._btnRefSym = New RenlevoControls.SplitButton()
        Me._btnTLabelFont = New RenlevoControls.ButtonNC()
        Me._btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me._btnTLabelShift = New RenlevoControls.ButtonNC()
        Me._btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me._checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me._checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me._checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me._checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispLineGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendShowGroups = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendWidthSourceGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._dropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me._panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me._panelHelp = New RenlevoControls.PanelNC()
        Me._panelPicBox = New RenlevoControls.PanelNC()
        Me._radio22 = New RenlevoControls.RadioButtonNC()
        Me._radio23 = New RenlevoControls.RadioButtonNC()
        Me._radio24 = New RenlevoControls.RadioButtonNC()
        Me._radio25 = New RenlevoControls.RadioButtonNC()
        Me._richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me._spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me._spinGLabelLineLength = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me._spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me._textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me._toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me._toolStripSeparatorFile15 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.AtRiskGroupLayoutButton = New RenlevoControls.ButtonNC()
        Me.AtRiskValueLayoutButton = New RenlevoControls.ButtonNC()
        Me.AutoScaleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis1LineButton = New RenlevoControls.SplitButton()
        Me.Axis2LineButton = New RenlevoControls.SplitButton()
        Me.AxisLabelOptionButton = New RenlevoControls.ButtonNC()
        Me.BlueBorderPanelOne = New RenlevoControls.PanelBlueBorder()
        Me.BlueBorderPanelTwo = New RenlevoControls.PanelBlueBorder()
        Me.BlueTopPanel = New RenlevoControls.PanelBlueTop()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableFill = New RenlevoControls.SplitButton()
        Me.Btn_AtRiskTableFrame = New RenlevoControls.SplitButton()
        Me.Btn_AtRiskTableGLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableGLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableGLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableGValueShift = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableGValueShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableTitle1Font = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableTitle1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableTitle2Font = New RenlevoControls.ButtonNC()
        Me.Btn_AtRiskTableTitle2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_AuxCLLineFillFormat = New RenlevoControls.ButtonNC()
        Me.Btn_AuxCLLineFormat = New RenlevoControls.ButtonNC()
        Me.Btn_AuxLineFillFormat = New RenlevoControls.ButtonNC()
        Me.Btn_AuxLineFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_CensorSymbolsFormat = New RenlevoControls.ButtonNC()
        Me.Btn_CensorTicksFormat = New RenlevoControls.ButtonNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.Btn_DataSymbol1G = New RenlevoControls.SplitButton()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_FailureSymbolsFormat = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_LeftLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Btn_LegendFont = New RenlevoControls.ButtonNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_MainCLLineFillFormat = New RenlevoControls.ButtonNC()
        Me.Btn_MainCLLineFillFormat1G = New RenlevoControls.SplitButton()
        Me.Btn_MainCLLineFormat = New RenlevoControls.ButtonNC()
        Me.Btn_MainCLLineFormat1G = New RenlevoControls.SplitButton()
        Me.Btn_MainLineFillFormat = New RenlevoControls.ButtonNC()
        Me.Btn_MainLineFillFormat1G = New RenlevoControls.SplitButton()
        Me.Btn_MainLineFormat = New RenlevoControls.ButtonNC()
        Me.Btn_MainLineFormat1G = New RenlevoControls.SplitButton()
        Me.Btn_NumberAtRiskTableX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_RefLineSingle = New RenlevoControls.SplitButton()
        Me.Btn_RefLineSingle1G = New RenlevoControls.SplitButton()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RightLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_TopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_XRefValsCustomFont = New RenlevoControls.ButtonNC()
        Me.Btn_XRefValsCustomLayout = New RenlevoControls.ButtonNC()
        Me.Btn_XRefValsLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_XRefValsLabelFormat = New RenlevoControls.ButtonNC()
        Me.Btn_XRefValsLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_XRefValsLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_YRefValsCustomFont = New RenlevoControls.ButtonNC()
        Me.Btn_YRefValsCustomLayout = New RenlevoControls.ButtonNC()
        Me.Btn_YRefValsLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_YRefValsLabelFormat = New RenlevoControls.ButtonNC()
        Me.Btn_YRefValsLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_YRefValsLineFmt = New RenlevoControls.ButtonNC()
        Me.btnAddComment = New RenlevoControls.ButtonNC()
        Me.btnAddLine = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableFill = New RenlevoControls.SplitButton()
        Me.btnAtRiskTableFrame = New RenlevoControls.SplitButton()
        Me.btnAtRiskTableGLabelFont = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableGLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableGLabelShift = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableGValueShift = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableGValueShiftI = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableOrderDown = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableOrderUp = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableTitle1Font = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableTitle1Shift = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableTitle2Font = New RenlevoControls.ButtonNC()
        Me.btnAtRiskTableTitle2Shift = New RenlevoControls.ButtonNC()
        Me.btnAuxCLLineFillFormat = New RenlevoControls.ButtonNC()
        Me.btnAuxCLLineFormat = New RenlevoControls.ButtonNC()
        Me.btnAuxLineFillFormat = New RenlevoControls.ButtonNC()
        Me.btnAuxLineFormat = New RenlevoControls.ButtonNC()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomLabelShift = New RenlevoControls.ButtonNC()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomMinorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnCensorSymbolsFormat = New RenlevoControls.ButtonNC()
        Me.btnCommentFont = New RenlevoControls.ButtonNC()
        Me.btnDataSymbol1G = New RenlevoControls.SplitButton()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnFailureSymbolsFormat = New RenlevoControls.ButtonNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnGridMinorH = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnInteriorFill = New RenlevoControls.SplitButton()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnLeftLabelShift = New RenlevoControls.ButtonNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.btnMainClLineFillFormat = New RenlevoControls.ButtonNC()
        Me.btnMainClLineFillFormat1G = New RenlevoControls.SplitButton()
        Me.btnMainClLineFormat = New RenlevoControls.ButtonNC()
        Me.btnMainClLineFormat1G = New RenlevoControls.SplitButton()
        Me.btnMainLineFillFormat = New RenlevoControls.ButtonNC()
        Me.btnMainLineFillFormat1G = New RenlevoControls.SplitButton()
        Me.btnMainLineFormat = New RenlevoControls.ButtonNC()
        Me.btnMainLineFormat1G = New RenlevoControls.SplitButton()
        Me.btnNumberAtRiskTableX = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.btnRefLineSingle = New RenlevoControls.SplitButton()
        Me.btnRefLineSingle1G = New RenlevoControls.SplitButton()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnRightLabelShift = New RenlevoControls.ButtonNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleRight1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleRight2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.btnTopLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnTopMinorTick = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnXRefValsCustomFont = New RenlevoControls.ButtonNC()
        Me.btnXRefValsCustomLayout = New RenlevoControls.ButtonNC()
        Me.btnXRefValsLabelFont = New RenlevoControls.ButtonNC()
        Me.btnXRefValsLabelFormat = New RenlevoControls.ButtonNC()
        Me.btnXRefValsLabelShift = New RenlevoControls.ButtonNC()
        Me.btnXRefValsLineFmt = New RenlevoControls.ButtonNC()
        Me.btnYRefValsCustomFont = New RenlevoControls.ButtonNC()
        Me.btnYRefValsCustomLayout = New RenlevoControls.ButtonNC()
        Me.btnYRefValsLabelFont = New RenlevoControls.ButtonNC()
        Me.btnYRefValsLabelFormat = New RenlevoControls.ButtonNC()
        Me.btnYRefValsLabelShift = New RenlevoControls.ButtonNC()
        Me.btnYRefValsLineFmt = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button062 = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button072 = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.button1 = New RenlevoControls.ButtonNC()
        Me.button10 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button103 = New RenlevoControls.ButtonNC()
        Me.Button104 = New RenlevoControls.ButtonNC()
        Me.Button105 = New RenlevoControls.ButtonNC()
        Me.Button106 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button110 = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button113 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button123 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button162 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button172 = New RenlevoControls.ButtonNC()
        Me.Button173 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button182 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button192 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonOrange()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button322 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button35 = New RenlevoControls.ButtonNC()
        Me.Button36 = New RenlevoControls.ButtonNC()
        Me.Button37 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.Button44 = New RenlevoControls.ButtonNC()
        Me.Button45 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.Button55 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button63 = New RenlevoControls.ButtonNC()
        Me.Button64 = New RenlevoControls.ButtonNC()
        Me.Button65 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button73 = New RenlevoControls.ButtonNC()
        Me.Button74 = New RenlevoControls.ButtonNC()
        Me.Button75 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button82 = New RenlevoControls.ButtonNC()
        Me.Button83 = New RenlevoControls.ButtonNC()
        Me.Button84 = New RenlevoControls.ButtonNC()
        Me.Button85 = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button92 = New RenlevoControls.ButtonNC()
        Me.Button93 = New RenlevoControls.ButtonNC()
        Me.Button94 = New RenlevoControls.ButtonNC()
        Me.ButtonNC01 = New RenlevoControls.ButtonNC()
        Me.ButtonNC02 = New RenlevoControls.ButtonNC()
        Me.ButtonNC03 = New RenlevoControls.ButtonNC()
        Me.ButtonNC04 = New RenlevoControls.ButtonNC()
        Me.ButtonNC05 = New RenlevoControls.ButtonNC()
        Me.ButtonNC06 = New RenlevoControls.ButtonNC()
        Me.ButtonNC07 = New RenlevoControls.ButtonNC()
        Me.ButtonNC08 = New RenlevoControls.ButtonNC()
        Me.ButtonNC09 = New RenlevoControls.ButtonNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.ButtonNC10 = New RenlevoControls.ButtonNC()
        Me.ButtonNC11 = New RenlevoControls.ButtonNC()
        Me.ButtonNC12 = New RenlevoControls.ButtonNC()
        Me.ButtonNC13 = New RenlevoControls.ButtonNC()
        Me.ButtonNC14 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot01 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot11 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot12 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot14 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot15 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot17 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot20 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot21 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot27 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot28 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot31 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot46 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot47 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot48 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot50 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot52 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot53 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot74 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot92 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot96 = New RenlevoControls.ButtonNC()
        Me.cbAtRiskGroup = New RenlevoControls.ComboBoxNC()
        Me.cbLegendGroup = New RenlevoControls.ComboBoxNC()
        Me.cbLegendSLab = New RenlevoControls.ComboBoxNC()
        Me.cbLegendTLab = New RenlevoControls.ComboBoxNC()
        Me.cbLegendVLab = New RenlevoControls.ComboBoxNC()
        Me.Check_AtRiskTable = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableFill = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableGLabelCustomLineLength = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableGLabelCustomLineWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableGValueCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableShowGLabelPrefix = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableShowTitle1 = New RenlevoControls.CheckBoxNC()
        Me.Check_AtRiskTableShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.Check_AuxCLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_AuxCLLineFill = New RenlevoControls.CheckBoxNC()
        Me.Check_AuxLine = New RenlevoControls.CheckBoxNC()
        Me.Check_AuxLineFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLine = New RenlevoControls.CheckBoxNC()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Check_CensorSymbols = New RenlevoControls.CheckBoxNC()
        Me.Check_CensorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_DataSymbol1G = New RenlevoControls.CheckBoxNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.Check_FailureSymbols = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLineLength = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLineWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MainCLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_MainCLLine1G = New RenlevoControls.CheckBoxNC()
        Me.Check_MainCLLineFill = New RenlevoControls.CheckBoxNC()
        Me.Check_MainCLLineFill1G = New RenlevoControls.CheckBoxNC()
        Me.Check_MainLine = New RenlevoControls.CheckBoxNC()
        Me.Check_MainLine1G = New RenlevoControls.CheckBoxNC()
        Me.Check_MainLineFill = New RenlevoControls.CheckBoxNC()
        Me.Check_MainLineFill1G = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_RefLineSingle = New RenlevoControls.CheckBoxNC()
        Me.Check_RefLineSingle1G = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowGroupHeading = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLine = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_XRefValsCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_XRefValsCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_XRefValsCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_XRefValsLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_XRefValsLine = New RenlevoControls.CheckBoxNC()
        Me.Check_YRefValsCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_YRefValsCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_YRefValsCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_YRefValsLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_YRefValsLine = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTable = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableFill = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableFrame = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableGLabelCustomLineLength = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableGLabelCustomLineWidth = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableGValueCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.CheckAtRiskTableShowGLabelPrefix = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableShowTitle1 = New RenlevoControls.CheckBoxNC()
        Me.checkAtRiskTableShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.checkAuxCLLine = New RenlevoControls.CheckBoxNC()
        Me.checkAuxCLLineFill = New RenlevoControls.CheckBoxNC()
        Me.checkAuxLine = New RenlevoControls.CheckBoxNC()
        Me.checkAuxLineFill = New RenlevoControls.CheckBoxNC()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox082 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox103 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox110 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox112 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox142 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox152 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox182 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox222 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox223 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox232 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox38 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox39 = New RenlevoControls.CheckBoxNC()
        Me.checkBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox44 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox45 = New RenlevoControls.CheckBoxNC()
        Me.checkBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox51 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox55 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox63 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox64 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox73 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox92 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFive = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFour = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxOne = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot31 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot46 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot49 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot50 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxThree = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxTwo = New RenlevoControls.CheckBoxNC()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.checkCensorSymbols = New RenlevoControls.CheckBoxNC()
        Me.checkCensorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkDataSymbol1G = New RenlevoControls.CheckBoxNC()
        Me.CheckedList1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList3 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList4 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList5 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList6 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList7 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox31 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox40 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxSlot07 = New System.Windows.Forms.CheckedListBox()
        Me.checkGLabelCustomLineLength = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLineWidth = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMainCLLine1G = New RenlevoControls.CheckBoxNC()
        Me.checkMainClLineFill = New RenlevoControls.CheckBoxNC()
        Me.checkMainCLLineFill1G = New RenlevoControls.CheckBoxNC()
        Me.checkMainLine1G = New RenlevoControls.CheckBoxNC()
        Me.checkMainLineFill1G = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkRefLineSingle = New RenlevoControls.CheckBoxNC()
        Me.checkRefLineSingle1G = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.checkTopLine = New RenlevoControls.CheckBoxNC()
        Me.checkXRefValsCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkXRefValsCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkXRefValsCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkXRefValsLabel = New RenlevoControls.CheckBoxNC()
        Me.checkXRefValsLine = New RenlevoControls.CheckBoxNC()
        Me.checkYRefValsCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkYRefValsCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkYRefValsCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkYRefValsLabel = New RenlevoControls.CheckBoxNC()
        Me.checkYRefValsLine = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskFill = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskFrame = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskGroupFont = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskGroupHeading = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskGroupLabel = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskGroupLayout = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskGroupLength = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskGroupWidth = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskLabel = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskLabel2 = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskPrefix = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskTable = New RenlevoControls.CheckBoxNC()
        Me.ckAtRiskValuesLayout = New RenlevoControls.CheckBoxNC()
        Me.ckAxisGridMajor0 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisGridMajor3 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisGridMinor0 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisGridMinor3 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisLabel0 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisLabel1 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisLabel2 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisLabel3 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisLine0 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisLine1 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisLine2 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisLine3 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisRef0 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisRef1 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisRef2 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisRef3 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisTickMajor0 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisTickMajor1 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisTickMajor2 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisTickMajor3 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisTickMinor0 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisTickMinor1 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisTickMinor2 = New RenlevoControls.CheckBoxNC()
        Me.ckAxisTickMinor3 = New RenlevoControls.CheckBoxNC()
        Me.ckBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.ckBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.ckCensorSymbols = New RenlevoControls.CheckBoxNC()
        Me.ckCensorTick = New RenlevoControls.CheckBoxNC()
        Me.ckCLLine1 = New RenlevoControls.CheckBoxNC()
        Me.ckCLLine1Style = New RenlevoControls.CheckBoxNC()
        Me.ckCLLine2 = New RenlevoControls.CheckBoxNC()
        Me.ckCLShade1 = New RenlevoControls.CheckBoxNC()
        Me.ckCLShade1Props = New RenlevoControls.CheckBoxNC()
        Me.ckCLShade2 = New RenlevoControls.CheckBoxNC()
        Me.ckDataSymbols = New RenlevoControls.CheckBoxNC()
        Me.ckDataSymbolsStyle = New RenlevoControls.CheckBoxNC()
        Me.ckGridLine1A = New RenlevoControls.CheckBoxNC()
        Me.ckGridLine1B = New RenlevoControls.CheckBoxNC()
        Me.ckGridLine2A = New RenlevoControls.CheckBoxNC()
        Me.ckGridLine2B = New RenlevoControls.CheckBoxNC()
        Me.ckInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.ckLegend = New RenlevoControls.CheckBoxNC()
        Me.ckLegendFill = New RenlevoControls.CheckBoxNC()
        Me.ckLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroupFont = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroupLabel = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroupLayout = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroupLength = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroupNewColumn = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroups = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroupTitle = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroupVertSpace = New RenlevoControls.CheckBoxNC()
        Me.ckLegendGroupWidth = New RenlevoControls.CheckBoxNC()
        Me.ckLegendLabel = New RenlevoControls.CheckBoxNC()
        Me.ckLegendLabel2 = New RenlevoControls.CheckBoxNC()
        Me.ckLegendSLabFont = New RenlevoControls.CheckBoxNC()
        Me.ckLegendSLabLayout = New RenlevoControls.CheckBoxNC()
        Me.ckLegendSLabNewColumn = New RenlevoControls.CheckBoxNC()
        Me.ckLegendSLabSize = New RenlevoControls.CheckBoxNC()
        Me.ckLegendSLabTitle = New RenlevoControls.CheckBoxNC()
        Me.ckLegendSLabVertSpace = New RenlevoControls.CheckBoxNC()
        Me.ckLegendTLabByGroups = New RenlevoControls.CheckBoxNC()
        Me.ckLegendTLabFont = New RenlevoControls.CheckBoxNC()
        Me.ckLegendTLabLayout = New RenlevoControls.CheckBoxNC()
        Me.ckLegendTLabLength = New RenlevoControls.CheckBoxNC()
        Me.ckLegendTLabNewColumn = New RenlevoControls.CheckBoxNC()
        Me.ckLegendTLabTitle = New RenlevoControls.CheckBoxNC()
        Me.ckLegendTLabVertSpace = New RenlevoControls.CheckBoxNC()
        Me.ckLegendTLabWidth = New RenlevoControls.CheckBoxNC()
        Me.ckLegendVLabFont = New RenlevoControls.CheckBoxNC()
        Me.ckLegendVLabLayout = New RenlevoControls.CheckBoxNC()
        Me.ckLegendVLabLength = New RenlevoControls.CheckBoxNC()
        Me.ckLegendVLabNewColumn = New RenlevoControls.CheckBoxNC()
        Me.ckLegendVLabTitle = New RenlevoControls.CheckBoxNC()
        Me.ckLegendVLabVertSpace = New RenlevoControls.CheckBoxNC()
        Me.ckLegendVLabWidth = New RenlevoControls.CheckBoxNC()
        Me.ckPlotLine1 = New RenlevoControls.CheckBoxNC()
        Me.ckPlotLine1Style = New RenlevoControls.CheckBoxNC()
        Me.ckPlotLine2 = New RenlevoControls.CheckBoxNC()
        Me.ckPlotShade1 = New RenlevoControls.CheckBoxNC()
        Me.ckPlotShade1Props = New RenlevoControls.CheckBoxNC()
        Me.ckPlotShade2 = New RenlevoControls.CheckBoxNC()
        Me.ckRefLine = New RenlevoControls.CheckBoxNC()
        Me.ckRefLineStyle = New RenlevoControls.CheckBoxNC()
        Me.ckTitle1_0 = New RenlevoControls.CheckBoxNC()
        Me.ckTitle1_1 = New RenlevoControls.CheckBoxNC()
        Me.ckTitle1_2 = New RenlevoControls.CheckBoxNC()
        Me.ckTitle1_3 = New RenlevoControls.CheckBoxNC()
        Me.ckTitle2_0 = New RenlevoControls.CheckBoxNC()
        Me.ckTitle2_1 = New RenlevoControls.CheckBoxNC()
        Me.ckTitle2_2 = New RenlevoControls.CheckBoxNC()
        Me.ckTitle2_3 = New RenlevoControls.CheckBoxNC()
        Me.ckXRefCustomFont = New RenlevoControls.CheckBoxNC()
        Me.ckXRefCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.ckXRefCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.ckXRefValsLabs = New RenlevoControls.CheckBoxNC()
        Me.ckXRefValsLine = New RenlevoControls.CheckBoxNC()
        Me.ckYRefCustomFont = New RenlevoControls.CheckBoxNC()
        Me.ckYRefCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.ckYRefCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.ckYRefValsLabs = New RenlevoControls.CheckBoxNC()
        Me.ckYRefValsLine = New RenlevoControls.CheckBoxNC()
        Me.ClickMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo_AtRiskTableGLabelPrefix = New RenlevoControls.ComboBoxNC()
        Me.Combo_AtRiskTableTitle1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_AtRiskTableTitle2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExXMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExXMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TopLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_TrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_XAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_XRefVals = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YRefVals = New RenlevoControls.ComboBoxNC()
        Me.comboAtRiskTableGLabelPrefix = New RenlevoControls.ComboBoxNC()
        Me.comboAtRiskTableTitle1 = New RenlevoControls.ComboBoxNC()
        Me.comboAtRiskTableTitle2 = New RenlevoControls.ComboBoxNC()
        Me.comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox110 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox111 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox122 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox132 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox18 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox19 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox24 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox242 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox26 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox34 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox35 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox36 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox44 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox53 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox54 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox62 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox63 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc6 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxOne = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot19 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot35 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot41 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot51 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot54 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxTwo = New RenlevoControls.ComboBoxNC()
        Me.comboExXMax = New RenlevoControls.ComboBoxNC()
        Me.comboExXMin = New RenlevoControls.ComboBoxNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboXRefVals = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboYRefVals = New RenlevoControls.ComboBoxNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.DropDown_AtRiskTableContents = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AtRiskTableDispLineGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AtRiskTableGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AtRiskTableGValueColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AtRiskTableLineSymSizeSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AtRiskTableLineSymSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AtRiskTableShowGroups = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AtRiskTableVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AtRiskTableWidthSourceGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AuxLineFillDirection = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispLineGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendLineSymSizeSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendLineSymSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendShowGroups = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendWidthSourceGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_MainLineFillDirection = New RenlevoControls.ComboBoxNC()
        Me.DropDown_MainLineFillDirection1G = New RenlevoControls.ComboBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownAtRiskTableContents = New RenlevoControls.ComboBoxNC()
        Me.dropDownAtRiskTableDispLineGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownAtRiskTableGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownAtRiskTableGValueColorSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownAtRiskTableLineSymSizeSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownAtRiskTableLineSymSource = New RenlevoControls.ComboBoxNC()
        Me.DropDownAtRiskTableShowGroups = New RenlevoControls.ComboBoxNC()
        Me.dropDownAtRiskTableVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownAtRiskTableWidthSourceGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownAuxLineFillDirection = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendLineSymSizeSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendLineSymSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.dropDownMainLineFillDirection = New RenlevoControls.ComboBoxNC()
        Me.dropDownMainLineFillDirection1G = New RenlevoControls.ComboBoxNC()
        Me.dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.Heading1 = New RenlevoControls.HeadingUnderline()
        Me.Heading10 = New RenlevoControls.HeadingUnderline()
        Me.Heading11 = New RenlevoControls.HeadingUnderline()
        Me.Heading12 = New RenlevoControls.HeadingUnderline()
        Me.Heading2 = New RenlevoControls.HeadingUnderline()
        Me.Heading22 = New RenlevoControls.HeadingUnderline()
        Me.Heading3 = New RenlevoControls.HeadingUnderline()
        Me.Heading4 = New RenlevoControls.HeadingUnderline()
        Me.Heading42 = New RenlevoControls.HeadingUnderline()
        Me.Heading5 = New RenlevoControls.HeadingUnderline()
        Me.Heading6 = New RenlevoControls.HeadingUnderline()
        Me.Heading7 = New RenlevoControls.HeadingUnderline()
        Me.Heading8 = New RenlevoControls.HeadingUnderline()
        Me.Heading9 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine = New RenlevoControls.HeadingLine()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingLine9 = New RenlevoControls.HeadingLine()
        Me.HeadingSlot16 = New RenlevoControls.HeadingUnderline()
        Me.HeadingSlot22 = New RenlevoControls.HeadingUnderline()
        Me.HeadingSlot34 = New RenlevoControls.HeadingUnderline()
        Me.HeadingSlot43 = New RenlevoControls.HeadingUnderline()
        Me.HeadingSlot51 = New RenlevoControls.HeadingUnderline()
        Me.HeadingSlot53 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline49 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline53 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline55 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineOne = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineTwo = New RenlevoControls.HeadingUnderline()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.Label104 = New RenlevoControls.LabelNC()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.Label122 = New RenlevoControls.LabelNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.Label132 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Label146 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label15 = New RenlevoControls.LabelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label151 = New RenlevoControls.LabelNC()
        Me.Label153 = New RenlevoControls.LabelNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Label16 = New RenlevoControls.LabelNC()
        Me.Label160 = New RenlevoControls.LabelNC()
        Me.Label161 = New RenlevoControls.LabelNC()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.label167 = New RenlevoControls.LabelNC()
        Me.label169 = New RenlevoControls.LabelNC()
        Me.Label17 = New RenlevoControls.LabelNC()
        Me.label170 = New RenlevoControls.LabelNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.Label178 = New RenlevoControls.LabelNC()
        Me.Label18 = New RenlevoControls.LabelNC()
        Me.Label185 = New RenlevoControls.LabelNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.Label187 = New RenlevoControls.LabelNC()
        Me.Label19 = New RenlevoControls.LabelNC()
        Me.Label191 = New RenlevoControls.LabelNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.Label203 = New RenlevoControls.LabelNC()
        Me.Label204 = New RenlevoControls.LabelNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.Label21 = New RenlevoControls.LabelNC()
        Me.Label215 = New RenlevoControls.LabelNC()
        Me.Label216 = New RenlevoControls.LabelNC()
        Me.Label217 = New RenlevoControls.LabelNC()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.Label221 = New RenlevoControls.LabelNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.Label223 = New RenlevoControls.LabelNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label32 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Label50 = New RenlevoControls.LabelNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.Label52 = New RenlevoControls.LabelNC()
        Me.Label55 = New RenlevoControls.LabelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.LabelFive = New RenlevoControls.LabelNC()
        Me.LabelFour = New RenlevoControls.LabelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.labelNc100 = New RenlevoControls.LabelNC()
        Me.LabelNC101 = New RenlevoControls.LabelNC()
        Me.LabelNC102 = New RenlevoControls.LabelNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.labelNc14 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.labelNc2 = New RenlevoControls.LabelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.labelNc3 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.labelNc38 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.labelNc43 = New RenlevoControls.LabelNC()
        Me.labelNc44 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.labelNc46 = New RenlevoControls.LabelNC()
        Me.labelNc47 = New RenlevoControls.LabelNC()
        Me.labelNc48 = New RenlevoControls.LabelNC()
        Me.labelNc49 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.LabelNC50 = New RenlevoControls.LabelNC()
        Me.LabelNC51 = New RenlevoControls.LabelNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.LabelNC53 = New RenlevoControls.LabelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.LabelNC55 = New RenlevoControls.LabelNC()
        Me.LabelNC56 = New RenlevoControls.LabelNC()
        Me.LabelNC57 = New RenlevoControls.LabelNC()
        Me.LabelNC58 = New RenlevoControls.LabelNC()
        Me.LabelNC59 = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.LabelNC64 = New RenlevoControls.LabelNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.LabelNC66 = New RenlevoControls.LabelNC()
        Me.LabelNC67 = New RenlevoControls.LabelNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.LabelNC69 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.labelNc71 = New RenlevoControls.LabelNC()
        Me.LabelNC72 = New RenlevoControls.LabelNC()
        Me.LabelNC73 = New RenlevoControls.LabelNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.LabelNC75 = New RenlevoControls.LabelNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.LabelNC77 = New RenlevoControls.LabelNC()
        Me.LabelNC78 = New RenlevoControls.LabelNC()
        Me.labelNc79 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC80 = New RenlevoControls.LabelNC()
        Me.LabelNC81 = New RenlevoControls.LabelNC()
        Me.LabelNC82 = New RenlevoControls.LabelNC()
        Me.LabelNC83 = New RenlevoControls.LabelNC()
        Me.LabelNC84 = New RenlevoControls.LabelNC()
        Me.LabelNC85 = New RenlevoControls.LabelNC()
        Me.LabelNC86 = New RenlevoControls.LabelNC()
        Me.LabelNC87 = New RenlevoControls.LabelNC()
        Me.LabelNC88 = New RenlevoControls.LabelNC()
        Me.LabelNC89 = New RenlevoControls.LabelNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.labelNc90 = New RenlevoControls.LabelNC()
        Me.labelNc91 = New RenlevoControls.LabelNC()
        Me.labelNc92 = New RenlevoControls.LabelNC()
        Me.labelNc93 = New RenlevoControls.LabelNC()
        Me.labelNc94 = New RenlevoControls.LabelNC()
        Me.labelNc95 = New RenlevoControls.LabelNC()
        Me.labelNc96 = New RenlevoControls.LabelNC()
        Me.labelNc97 = New RenlevoControls.LabelNC()
        Me.labelNc98 = New RenlevoControls.LabelNC()
        Me.labelNc99 = New RenlevoControls.LabelNC()
        Me.LabelOne = New RenlevoControls.LabelNC()
        Me.LabelSlot04 = New RenlevoControls.LabelNC()
        Me.LabelSlot09 = New RenlevoControls.LabelNC()
        Me.LabelSlot12 = New RenlevoControls.LabelNC()
        Me.LabelSlot18 = New RenlevoControls.LabelNC()
        Me.LabelSlot182 = New RenlevoControls.LabelNC()
        Me.LabelSlot29 = New RenlevoControls.LabelNC()
        Me.LabelSlot38 = New RenlevoControls.LabelNC()
        Me.LabelSlot40 = New RenlevoControls.LabelNC()
        Me.LabelSlot41 = New RenlevoControls.LabelNC()
        Me.LabelSlot42 = New RenlevoControls.LabelNC()
        Me.LabelSlot48 = New RenlevoControls.LabelNC()
        Me.LabelThree = New RenlevoControls.LabelNC()
        Me.LabelTopPanel1 = New RenlevoControls.PanelLabelTop()
        Me.LabelTopPanel2 = New RenlevoControls.PanelLabelTop()
        Me.LabelTopPanelFive = New RenlevoControls.PanelLabelTop()
        Me.LabelTopPanelFour = New RenlevoControls.PanelLabelTop()
        Me.LabelTopPanelOne = New RenlevoControls.PanelLabelTop()
        Me.LabelTopPanelSix = New RenlevoControls.PanelLabelTop()
        Me.LabelTopPanelThree = New RenlevoControls.PanelLabelTop()
        Me.LabelTopPanelTwo = New RenlevoControls.PanelLabelTop()
        Me.LabelTwo = New RenlevoControls.LabelNC()
        Me.LegendGroupLayoutButton = New RenlevoControls.ButtonNC()
        Me.LegendGroupsPanel = New RenlevoControls.PanelNC()
        Me.LegendLabel2Panel = New RenlevoControls.LabelNC()
        Me.LegendLabelPanel = New RenlevoControls.LabelNC()
        Me.LegendSpacingButton = New RenlevoControls.ButtonNC()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.ListBox2 = New RenlevoControls.ListBoxNC()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupAtRiskTable = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_XRefValsGroups = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_YRefValsGroups = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupAtRiskTable = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxXRefValsGroups = New System.Windows.Forms.CheckedListBox()
        Me.listBoxYRefValsGroups = New System.Windows.Forms.CheckedListBox()
        Me.lstXRefVals = New RenlevoControls.ListBoxNC()
        Me.lstYRefVals = New RenlevoControls.ListBoxNC()
        Me.MainLineShadePanel = New RenlevoControls.PanelNC()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.NcButtonOne = New RenlevoControls.ButtonNC()
        Me.NcButtonTwo = New RenlevoControls.ButtonNC()
        Me.NcPanelFive = New RenlevoControls.PanelNC()
        Me.NcPanelFour = New RenlevoControls.PanelNC()
        Me.NcPanelOne = New RenlevoControls.PanelNC()
        Me.NcPanelThree = New RenlevoControls.PanelNC()
        Me.NcPanelTwo = New RenlevoControls.PanelNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.OrangeButtonEight = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonFive = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonFour = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonNine = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonOne = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonSeven = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonSix = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonTen = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonThree = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonTwo = New RenlevoControls.ButtonOrange()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Panel042 = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel123 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Panel17 = New RenlevoControls.PanelNC()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.Panel19 = New RenlevoControls.PanelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.Panel25 = New RenlevoControls.PanelNC()
        Me.Panel27 = New RenlevoControls.PanelNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.Panel332 = New RenlevoControls.PanelNC()
        Me.panel35 = New RenlevoControls.PanelNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.Panel43 = New RenlevoControls.PanelNC()
        Me.Panel44 = New RenlevoControls.PanelNC()
        Me.Panel45 = New RenlevoControls.PanelNC()
        Me.panel48 = New RenlevoControls.PanelNC()
        Me.panel49 = New RenlevoControls.PanelNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.panel50 = New RenlevoControls.PanelNC()
        Me.Panel52 = New RenlevoControls.PanelNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.Panel65 = New RenlevoControls.PanelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel73 = New RenlevoControls.PanelNC()
        Me.Panel74 = New RenlevoControls.PanelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel83 = New RenlevoControls.PanelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.Panel_AtRiskTableLineSym = New RenlevoControls.PanelNC()
        Me.Panel_AuxCL = New RenlevoControls.PanelNC()
        Me.Panel_AuxLine = New RenlevoControls.PanelNC()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Panel_CensorSyms = New RenlevoControls.PanelNC()
        Me.Panel_DataSyms = New RenlevoControls.PanelNC()
        Me.Panel_ExGroups = New RenlevoControls.PanelNC()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Panel_LegendLineSym = New RenlevoControls.PanelNC()
        Me.Panel_MainCL = New RenlevoControls.PanelNC()
        Me.Panel_MainCL1G = New RenlevoControls.PanelNC()
        Me.Panel_MainLine = New RenlevoControls.PanelNC()
        Me.Panel_MainLine1G = New RenlevoControls.PanelNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Panel_RefLineSingle = New RenlevoControls.PanelNC()
        Me.Panel_RefLineSingle1G = New RenlevoControls.PanelNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.Panel_Symbols1G = New RenlevoControls.PanelNC()
        Me.panelAtRiskTableLineSym = New RenlevoControls.PanelNC()
        Me.panelAuxCL = New RenlevoControls.PanelNC()
        Me.panelAuxLine = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.panelCensorSyms = New RenlevoControls.PanelNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.panelDataSyms = New RenlevoControls.PanelNC()
        Me.panelExGroups = New RenlevoControls.PanelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.panelLegendLineSym = New RenlevoControls.PanelNC()
        Me.panelMainCL = New RenlevoControls.PanelNC()
        Me.panelMainCL1G = New RenlevoControls.PanelNC()
        Me.panelMainLine1G = New RenlevoControls.PanelNC()
        Me.PanelNC01 = New RenlevoControls.PanelNC()
        Me.PanelNC02 = New RenlevoControls.PanelNC()
        Me.PanelNC03 = New RenlevoControls.PanelNC()
        Me.PanelNC05 = New RenlevoControls.PanelNC()
        Me.panelNc1 = New RenlevoControls.PanelNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.PanelNC100 = New RenlevoControls.PanelNC()
        Me.PanelNC101 = New RenlevoControls.PanelNC()
        Me.PanelNC103 = New RenlevoControls.PanelNC()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.panelNc111 = New RenlevoControls.PanelNC()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.PanelNC113 = New RenlevoControls.PanelNC()
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.panelNc115 = New RenlevoControls.PanelNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.panelNc120 = New RenlevoControls.PanelNC()
        Me.PanelNC121 = New RenlevoControls.PanelNC()
        Me.PanelNC124 = New RenlevoControls.PanelNC()
        Me.panelNc127 = New RenlevoControls.PanelNC()
        Me.panelNc128 = New RenlevoControls.PanelNC()
        Me.panelNc129 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.panelNc131 = New RenlevoControls.PanelNC()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.PanelNC139 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.PanelNC162 = New RenlevoControls.PanelNC()
        Me.PanelNC163 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.PanelNC41 = New RenlevoControls.PanelNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.PanelNC49 = New RenlevoControls.PanelNC()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.panelNc52 = New RenlevoControls.PanelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.panelNc55 = New RenlevoControls.PanelNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.PanelNC59 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.panelNc60 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.panelNc67 = New RenlevoControls.PanelNC()
        Me.panelNc68 = New RenlevoControls.PanelNC()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.panelNc7 = New RenlevoControls.PanelNC()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.PanelNC72 = New RenlevoControls.PanelNC()
        Me.PanelNC73 = New RenlevoControls.PanelNC()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.PanelNC75 = New RenlevoControls.PanelNC()
        Me.PanelNC76 = New RenlevoControls.PanelNC()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.panelNc83 = New RenlevoControls.PanelNC()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
        Me.panelNc86 = New RenlevoControls.PanelNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.PanelNC91 = New RenlevoControls.PanelNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.PanelNC97 = New RenlevoControls.PanelNC()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.panelRefLineSingle = New RenlevoControls.PanelNC()
        Me.panelRefLineSingle1G = New RenlevoControls.PanelNC()
        Me.PanelSlot02 = New RenlevoControls.PanelNC()
        Me.PanelSlot03 = New RenlevoControls.PanelNC()
        Me.PanelSlot04 = New RenlevoControls.PanelNC()
        Me.PanelSlot06 = New RenlevoControls.PanelNC()
        Me.PanelSlot08 = New RenlevoControls.PanelNC()
        Me.PanelSlot09 = New RenlevoControls.PanelNC()
        Me.PanelSlot10 = New RenlevoControls.PanelNC()
        Me.PanelSlot11 = New RenlevoControls.PanelNC()
        Me.PanelSlot17 = New RenlevoControls.PanelNC()
        Me.PanelSlot23 = New RenlevoControls.PanelNC()
        Me.PanelSlot24 = New RenlevoControls.PanelNC()
        Me.PanelSlot33 = New RenlevoControls.PanelNC()
        Me.PanelSlot35 = New RenlevoControls.PanelNC()
        Me.PanelSlot36 = New RenlevoControls.PanelNC()
        Me.PanelSlot38 = New RenlevoControls.PanelNC()
        Me.PanelSlot39 = New RenlevoControls.PanelNC()
        Me.PanelSlot41 = New RenlevoControls.PanelNC()
        Me.PanelSlot44 = New RenlevoControls.PanelNC()
        Me.PanelSlot45 = New RenlevoControls.PanelNC()
        Me.PanelSlot49 = New RenlevoControls.PanelNC()
        Me.PanelSlot502 = New RenlevoControls.PanelNC()
        Me.PanelSlot52 = New RenlevoControls.PanelNC()
        Me.PanelSlot56 = New RenlevoControls.PanelNC()
        Me.PanelSlot94 = New RenlevoControls.PanelNC()
        Me.panelSymbols = New RenlevoControls.PanelNC()
        Me.panelSymbols1G = New RenlevoControls.PanelNC()
        Me.PicBox = New RenlevoControls.PictureBoxNC()
        Me.PlotPictureBox = New RenlevoControls.PictureBoxNC()
        Me.PlotWorker = New System.ComponentModel.BackgroundWorker()
        Me.PlotWorker.WorkerSupportsCancellation = True
        Me.radio1 = New RenlevoControls.RadioButtonNC()
        Me.radio10 = New RenlevoControls.RadioButtonNC()
        Me.radio11 = New RenlevoControls.RadioButtonNC()
        Me.radio12 = New RenlevoControls.RadioButtonNC()
        Me.radio13 = New RenlevoControls.RadioButtonNC()
        Me.radio14 = New RenlevoControls.RadioButtonNC()
        Me.radio15 = New RenlevoControls.RadioButtonNC()
        Me.radio16 = New RenlevoControls.RadioButtonNC()
        Me.radio17 = New RenlevoControls.RadioButtonNC()
        Me.radio18 = New RenlevoControls.RadioButtonNC()
        Me.radio19 = New RenlevoControls.RadioButtonNC()
        Me.radio2 = New RenlevoControls.RadioButtonNC()
        Me.radio20 = New RenlevoControls.RadioButtonNC()
        Me.radio21 = New RenlevoControls.RadioButtonNC()
        Me.radio3 = New RenlevoControls.RadioButtonNC()
        Me.radio4 = New RenlevoControls.RadioButtonNC()
        Me.radio5 = New RenlevoControls.RadioButtonNC()
        Me.radio6 = New RenlevoControls.RadioButtonNC()
        Me.radio7 = New RenlevoControls.RadioButtonNC()
        Me.radio8 = New RenlevoControls.RadioButtonNC()
        Me.radio9 = New RenlevoControls.RadioButtonNC()
        Me.Radio_1 = New RenlevoControls.RadioButtonNC()
        Me.Radio_10 = New RenlevoControls.RadioButtonNC()
        Me.Radio_11 = New RenlevoControls.RadioButtonNC()
        Me.Radio_12 = New RenlevoControls.RadioButtonNC()
        Me.Radio_13 = New RenlevoControls.RadioButtonNC()
        Me.Radio_14 = New RenlevoControls.RadioButtonNC()
        Me.Radio_15 = New RenlevoControls.RadioButtonNC()
        Me.Radio_16 = New RenlevoControls.RadioButtonNC()
        Me.Radio_17 = New RenlevoControls.RadioButtonNC()
        Me.Radio_18 = New RenlevoControls.RadioButtonNC()
        Me.Radio_19 = New RenlevoControls.RadioButtonNC()
        Me.Radio_2 = New RenlevoControls.RadioButtonNC()
        Me.Radio_20 = New RenlevoControls.RadioButtonNC()
        Me.Radio_21 = New RenlevoControls.RadioButtonNC()
        Me.Radio_22 = New RenlevoControls.RadioButtonNC()
        Me.Radio_23 = New RenlevoControls.RadioButtonNC()
        Me.Radio_24 = New RenlevoControls.RadioButtonNC()
        Me.Radio_25 = New RenlevoControls.RadioButtonNC()
        Me.Radio_3 = New RenlevoControls.RadioButtonNC()
        Me.Radio_4 = New RenlevoControls.RadioButtonNC()
        Me.Radio_5 = New RenlevoControls.RadioButtonNC()
        Me.Radio_6 = New RenlevoControls.RadioButtonNC()
        Me.Radio_7 = New RenlevoControls.RadioButtonNC()
        Me.Radio_8 = New RenlevoControls.RadioButtonNC()
        Me.Radio_9 = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot16 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot202 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot22 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot24 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot26 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot28 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot30 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot32 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot34 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot36 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot38 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot40 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot42 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot44 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot8 = New RenlevoControls.RadioButtonNC()
        Me.radioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.radioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShapeSlot34 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.RightHeadingLine = New RenlevoControls.HeadingLine()
        Me.RunButton = New RenlevoControls.ButtonOrange()
        Me.ScaleComboBox = New RenlevoControls.ComboBoxNC()
        Me.SecondarySplitter = New System.Windows.Forms.SplitContainer()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Spin_AtRiskTableGLabelLineLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableGLabelLineWidthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableGroupIndent = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableMarginTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableMargSymText = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Spin_AtRiskTableTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_CensorSymShift = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_ExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.Spin_FailureSymShift = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelLineLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelLineLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelLineWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelLineWidthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_GValueLineLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_GValueLineWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_MainCLLineFillTransparency1G = New RenlevoControls.SpinBoxNC()
        Me.Spin_MainLineFillTransparency1G = New RenlevoControls.SpinBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_SummaryMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_SummaryMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_SummaryMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_SummaryMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableGLabelLineLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableGLabelLineWidthI = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableGroupIndent = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableMarginTop = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableMargSymText = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinAtRiskTableTransparency = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox122 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox123 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox142 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox50 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox53 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot104 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot108 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot29 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot37 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot39 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot51 = New RenlevoControls.SpinBoxNC()
        Me.spinCensorSymShift = New RenlevoControls.SpinBoxNC()
        Me.spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.spinExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.spinFailureSymShift = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelLineLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelLineWidth = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelLineWidthI = New RenlevoControls.SpinBoxNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinGValueLineLength = New RenlevoControls.SpinBoxNC()
        Me.spinGValueLineWidth = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinMainCLLineFillTransparency1G = New RenlevoControls.SpinBoxNC()
        Me.spinMainLineFillTransparency1G = New RenlevoControls.SpinBoxNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinSummaryMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinSummaryMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.spinSummaryMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinSummaryMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton022 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton07 = New RenlevoControls.SplitButton()
        Me.SplitButton08 = New RenlevoControls.SplitButton()
        Me.SplitButton09 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.SplitButton14 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot05 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot40 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot42 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot72 = New RenlevoControls.SplitButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.Tab1 = New System.Windows.Forms.TabPage()
        Me.Tab2 = New System.Windows.Forms.TabPage()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.TabControl1 = New RenlevoControls.TabControlNC()
        Me.tabControlNc1 = New RenlevoControls.TabControlNC()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.TabControlNC3 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.tabPage3Alt = New System.Windows.Forms.TabPage()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPage4Alt = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.tabPage5Alt = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.tabPage6Alt = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.tabPage9Alt = New System.Windows.Forms.TabPage()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.tabPageEight = New System.Windows.Forms.TabPage()
        Me.TabPageFive = New System.Windows.Forms.TabPage()
        Me.TabPageFour = New System.Windows.Forms.TabPage()
        Me.TabPageOne = New System.Windows.Forms.TabPage()
        Me.TabPageSix = New System.Windows.Forms.TabPage()
        Me.TabPageSlot05 = New System.Windows.Forms.TabPage()
        Me.TabPageSlot07 = New System.Windows.Forms.TabPage()
        Me.TabPageThree = New System.Windows.Forms.TabPage()
        Me.TabPageTwo = New System.Windows.Forms.TabPage()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox12 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox22 = New RenlevoControls.TextBoxNC()
        Me.TextBox27 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox32 = New RenlevoControls.TextBoxNC()
        Me.TextBox36 = New RenlevoControls.TextBoxNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.TextBox_AtRiskTableGLabelText = New RenlevoControls.TextBoxNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendSeparator = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_XRefValsCustomLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_YRefValsCustomLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxAtRiskTableGLabelText = New RenlevoControls.TextBoxNC()
        Me.textBoxComment = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot02 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot100 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot102 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot54 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot55 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot58 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot62 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot66 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot70 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot98 = New RenlevoControls.TextBoxNC()
        Me.textBoxXRefValsCustomLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxYRefValsCustomLabel = New RenlevoControls.TextBoxNC()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.Title1FirstPanel = New RenlevoControls.PanelNC()
        Me.Title2FourthPanel = New RenlevoControls.PanelNC()
        Me.Title2SecondOptionButton = New RenlevoControls.ButtonNC()
        Me.TitleLabelOptionButton = New RenlevoControls.ButtonNC()
        Me.TMS6_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TopHeadingLine = New RenlevoControls.HeadingLine()
        Me.TSM2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Underline1 = New RenlevoControls.HeadingUnderline()
        Me.Underline2 = New RenlevoControls.HeadingUnderline()
        Me.Underline3 = New RenlevoControls.HeadingUnderline()
        Me.Underline5 = New RenlevoControls.HeadingUnderline()
        Me.XRefLabelsPanel = New RenlevoControls.LabelNC()
        Me.SuspendLayout()
        Me._btnAddSymbol.Name = "_btnAddSymbol"
        Me._btnDetach.Name = "_btnDetach"
        Me._btnExHide.Name = "_btnExHide"
        Me._btnGLabelFont.Name = "_btnGLabelFont"
        Me._btnGLabelShift.Name = "_btnGLabelShift"
        Me._btnGLabelShiftI.Name = "_btnGLabelShiftI"
        Me._btnHelp.Name = "_btnHelp"
        Me._btnRefSym.Name = "_btnRefSym"
        Me._btnTLabelFont.Name = "_btnTLabelFont"
        Me._btnTLabelFontI.Name = "_btnTLabelFontI"
        Me._btnTLabelShift.Name = "_btnTLabelShift"
        Me._btnTLabelShiftI.Name = "_btnTLabelShiftI"
        Me._checkExActualSize.Name = "_checkExActualSize"
        Me._checkGLabelCustomFont.Name = "_checkGLabelCustomFont"
        Me._checkGLabelCustomLabel.Name = "_checkGLabelCustomLabel"
        Me._checkGLabelCustomLayout.Name = "_checkGLabelCustomLayout"
        Me._checkInteriorFill.Name = "_checkInteriorFill"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendShowGroups.Name = "_checkLegendShowGroups"
        Me._checkLegendSymbolDisplay.Name = "_checkLegendSymbolDisplay"
        Me._checkShowByGroups.Name = "_checkShowByGroups"
        Me._checkSLabelCustomSize.Name = "_checkSLabelCustomSize"
        Me._checkTLabelCustomFont.Name = "_checkTLabelCustomFont"
        Me._checkTLabelCustomLayout.Name = "_checkTLabelCustomLayout"
        Me._checkTLabelCustomLength.Name = "_checkTLabelCustomLength"
        Me._checkTLabelCustomWidth.Name = "_checkTLabelCustomWidth"
        Me._dropDownGLabelColorSource.Name = "_dropDownGLabelColorSource"
        Me._dropDownLegendDispLineGrp.Name = "_dropDownLegendDispLineGrp"
        Me._dropDownLegendDispSymRefSym.Name = "_dropDownLegendDispSymRefSym"
        Me._dropDownLegendLabelOrder.Name = "_dropDownLegendLabelOrder"
        Me._dropDownLegendShowGroups.Name = "_dropDownLegendShowGroups"
        Me._dropDownLegendUseSizeRefSym.Name = "_dropDownLegendUseSizeRefSym"
        Me._dropDownLegendVertSpacingGrp.Name = "_dropDownLegendVertSpacingGrp"
        Me._dropDownLegendWidthSourceGrp.Name = "_dropDownLegendWidthSourceGrp"
        Me._dropDownTLabelColorSource.Name = "_dropDownTLabelColorSource"
        Me._dropDownTLabelWidthSource.Name = "_dropDownTLabelWidthSource"
        Me._menuFile.Name = "_menuFile"
        Me._menuFileCancel.Name = "_menuFileCancel"
        Me._menuFileLoad.Name = "_menuFileLoad"
        Me._menuFileNew.Name = "_menuFileNew"
        Me._menuFileOk.Name = "_menuFileOk"
        Me._menuFileSave.Name = "_menuFileSave"
        Me._menuHelp.Name = "_menuHelp"
        Me._menuHelpPlot.Name = "_menuHelpPlot"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me._panelCurvedExHide.Name = "_panelCurvedExHide"
        Me._panelHelp.Name = "_panelHelp"
        Me._panelPicBox.Name = "_panelPicBox"
        Me._radio22.Name = "_radio22"
        Me._radio23.Name = "_radio23"
        Me._radio24.Name = "_radio24"
        Me._radio25.Name = "_radio25"
        Me._richTextBoxNotes.Name = "_richTextBoxNotes"
        Me._spinCommentShiftH.Name = "_spinCommentShiftH"
        Me._spinGLabelLineLength.Name = "_spinGLabelLineLength"
        Me._spinLegendMarginBottom.Name = "_spinLegendMarginBottom"
        Me._spinLegendMarginRight.Name = "_spinLegendMarginRight"
        Me._spinLegendMarginTop.Name = "_spinLegendMarginTop"
        Me._spinLegendMargSymText.Name = "_spinLegendMargSymText"
        Me._spinLegendSpacingAfter.Name = "_spinLegendSpacingAfter"
        Me._spinLegendSpacingBefore.Name = "_spinLegendSpacingBefore"
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinSLabelSymbolSize.Name = "_spinSLabelSymbolSize"
        Me._spinTLabelLength.Name = "_spinTLabelLength"
        Me._spinTLabelLengthI.Name = "_spinTLabelLengthI"
        Me._spinTLabelWidth.Name = "_spinTLabelWidth"
        Me._spinTLabelWidthI.Name = "_spinTLabelWidthI"
        Me._textBoxGLabelText.Name = "_textBoxGLabelText"
        Me._textBoxRefSymbolLabel.Name = "_textBoxRefSymbolLabel"
        Me._textBoxRefSymbolX.Name = "_textBoxRefSymbolX"
        Me._textBoxRefSymbolY.Name = "_textBoxRefSymbolY"
        Me._toolStripSeparator1.Name = "_toolStripSeparator1"
        Me._toolStripSeparatorFile15.Name = "_toolStripSeparatorFile15"
        Me.AboutMenuItem.Name = "AboutMenuItem"
        Me.ApplyButton.Name = "ApplyButton"
        Me.AtRiskGroupLayoutButton.Name = "AtRiskGroupLayoutButton"
        Me.AtRiskValueLayoutButton.Name = "AtRiskValueLayoutButton"
        Me.AutoScaleCheckBox.Name = "AutoScaleCheckBox"
        Me.Axis1LineButton.Name = "Axis1LineButton"
        Me.Axis2LineButton.Name = "Axis2LineButton"
        Me.AxisLabelOptionButton.Name = "AxisLabelOptionButton"
        Me.BlueBorderPanelOne.Name = "BlueBorderPanelOne"
        Me.BlueBorderPanelTwo.Name = "BlueBorderPanelTwo"
        Me.BlueTopPanel.Name = "BlueTopPanel"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.Btn_AtRiskTableFill.Name = "Btn_AtRiskTableFill"
        Me.Btn_AtRiskTableFrame.Name = "Btn_AtRiskTableFrame"
        Me.Btn_AtRiskTableGLabelFont.Name = "Btn_AtRiskTableGLabelFont"
        Me.Btn_AtRiskTableGLabelFontI.Name = "Btn_AtRiskTableGLabelFontI"
        Me.Btn_AtRiskTableGLabelShift.Name = "Btn_AtRiskTableGLabelShift"
        Me.Btn_AtRiskTableGLabelShiftI.Name = "Btn_AtRiskTableGLabelShiftI"
        Me.Btn_AtRiskTableGValueShift.Name = "Btn_AtRiskTableGValueShift"
        Me.Btn_AtRiskTableGValueShiftI.Name = "Btn_AtRiskTableGValueShiftI"
        Me.Btn_AtRiskTableOrderDown.Name = "Btn_AtRiskTableOrderDown"
        Me.Btn_AtRiskTableOrderUp.Name = "Btn_AtRiskTableOrderUp"
        Me.Btn_AtRiskTableTitle1Font.Name = "Btn_AtRiskTableTitle1Font"
        Me.Btn_AtRiskTableTitle1Shift.Name = "Btn_AtRiskTableTitle1Shift"
        Me.Btn_AtRiskTableTitle2Font.Name = "Btn_AtRiskTableTitle2Font"
        Me.Btn_AtRiskTableTitle2Shift.Name = "Btn_AtRiskTableTitle2Shift"
        Me.Btn_AuxCLLineFillFormat.Name = "Btn_AuxCLLineFillFormat"
        Me.Btn_AuxCLLineFormat.Name = "Btn_AuxCLLineFormat"
        Me.Btn_AuxLineFillFormat.Name = "Btn_AuxLineFillFormat"
        Me.Btn_AuxLineFormat.Name = "Btn_AuxLineFormat"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_BottomLabelShift.Name = "Btn_BottomLabelShift"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
        Me.Btn_BottomMinorTick.Name = "Btn_BottomMinorTick"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.Btn_BottomRefLabShift.Name = "Btn_BottomRefLabShift"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_CensorSymbolsFormat.Name = "Btn_CensorSymbolsFormat"
        Me.Btn_CensorTicksFormat.Name = "Btn_CensorTicksFormat"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.Btn_DataSymbol1G.Name = "Btn_DataSymbol1G"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_FailureSymbolsFormat.Name = "Btn_FailureSymbolsFormat"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_GridMinorH.Name = "Btn_GridMinorH"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_LeftLabelShift.Name = "Btn_LeftLabelShift"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_LeftRefLabShift.Name = "Btn_LeftRefLabShift"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Btn_LegendFont.Name = "Btn_LegendFont"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_LegendTitleFontGroup.Name = "Btn_LegendTitleFontGroup"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.Btn_LegendTitleFontTrend.Name = "Btn_LegendTitleFontTrend"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleLayoutTrend.Name = "Btn_LegendTitleLayoutTrend"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_MainCLLineFillFormat.Name = "Btn_MainCLLineFillFormat"
        Me.Btn_MainCLLineFillFormat1G.Name = "Btn_MainCLLineFillFormat1G"
        Me.Btn_MainCLLineFormat.Name = "Btn_MainCLLineFormat"
        Me.Btn_MainCLLineFormat1G.Name = "Btn_MainCLLineFormat1G"
        Me.Btn_MainLineFillFormat.Name = "Btn_MainLineFillFormat"
        Me.Btn_MainLineFillFormat1G.Name = "Btn_MainLineFillFormat1G"
        Me.Btn_MainLineFormat.Name = "Btn_MainLineFormat"
        Me.Btn_MainLineFormat1G.Name = "Btn_MainLineFormat1G"
        Me.Btn_NumberAtRiskTableX.Name = "Btn_NumberAtRiskTableX"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_RefLineSingle.Name = "Btn_RefLineSingle"
        Me.Btn_RefLineSingle1G.Name = "Btn_RefLineSingle1G"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_RightLabelShift.Name = "Btn_RightLabelShift"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_RightRefLabShift.Name = "Btn_RightRefLabShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_TitleBottom1Font.Name = "Btn_TitleBottom1Font"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleBottom2Font.Name = "Btn_TitleBottom2Font"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleLeft1Font.Name = "Btn_TitleLeft1Font"
        Me.Btn_TitleLeft1Shift.Name = "Btn_TitleLeft1Shift"
        Me.Btn_TitleLeft2Font.Name = "Btn_TitleLeft2Font"
        Me.Btn_TitleLeft2Shift.Name = "Btn_TitleLeft2Shift"
        Me.Btn_TitleRight1Font.Name = "Btn_TitleRight1Font"
        Me.Btn_TitleRight1Shift.Name = "Btn_TitleRight1Shift"
        Me.Btn_TitleRight2Font.Name = "Btn_TitleRight2Font"
        Me.Btn_TitleRight2Shift.Name = "Btn_TitleRight2Shift"
        Me.Btn_TitleTop1Font.Name = "Btn_TitleTop1Font"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleTop2Font.Name = "Btn_TitleTop2Font"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_TLabelFont.Name = "Btn_TLabelFont"
        Me.Btn_TLabelFontI.Name = "Btn_TLabelFontI"
        Me.Btn_TLabelShift.Name = "Btn_TLabelShift"
        Me.Btn_TLabelShiftI.Name = "Btn_TLabelShiftI"
        Me.Btn_TopAxisLabelFont.Name = "Btn_TopAxisLabelFont"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
        Me.Btn_TopLabelShift.Name = "Btn_TopLabelShift"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_TopMinorTick.Name = "Btn_TopMinorTick"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_TopRefLabShift.Name = "Btn_TopRefLabShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.Btn_XRefValsCustomFont.Name = "Btn_XRefValsCustomFont"
        Me.Btn_XRefValsCustomLayout.Name = "Btn_XRefValsCustomLayout"
        Me.Btn_XRefValsLabelFont.Name = "Btn_XRefValsLabelFont"
        Me.Btn_XRefValsLabelFormat.Name = "Btn_XRefValsLabelFormat"
        Me.Btn_XRefValsLabelShift.Name = "Btn_XRefValsLabelShift"
        Me.Btn_XRefValsLineFmt.Name = "Btn_XRefValsLineFmt"
        Me.Btn_YRefValsCustomFont.Name = "Btn_YRefValsCustomFont"
        Me.Btn_YRefValsCustomLayout.Name = "Btn_YRefValsCustomLayout"
        Me.Btn_YRefValsLabelFont.Name = "Btn_YRefValsLabelFont"
        Me.Btn_YRefValsLabelFormat.Name = "Btn_YRefValsLabelFormat"
        Me.Btn_YRefValsLabelShift.Name = "Btn_YRefValsLabelShift"
        Me.Btn_YRefValsLineFmt.Name = "Btn_YRefValsLineFmt"
        Me.btnAddComment.Name = "btnAddComment"
        Me.btnAddLine.Name = "btnAddLine"
        Me.btnAtRiskTableFill.Name = "btnAtRiskTableFill"
        Me.btnAtRiskTableFrame.Name = "btnAtRiskTableFrame"
        Me.btnAtRiskTableGLabelFont.Name = "btnAtRiskTableGLabelFont"
        Me.btnAtRiskTableGLabelFontI.Name = "btnAtRiskTableGLabelFontI"
        Me.btnAtRiskTableGLabelShift.Name = "btnAtRiskTableGLabelShift"
        Me.btnAtRiskTableGLabelShiftI.Name = "btnAtRiskTableGLabelShiftI"
        Me.btnAtRiskTableGValueShift.Name = "btnAtRiskTableGValueShift"
        Me.btnAtRiskTableGValueShiftI.Name = "btnAtRiskTableGValueShiftI"
        Me.btnAtRiskTableOrderDown.Name = "btnAtRiskTableOrderDown"
        Me.btnAtRiskTableOrderUp.Name = "btnAtRiskTableOrderUp"
        Me.btnAtRiskTableTitle1Font.Name = "btnAtRiskTableTitle1Font"
        Me.btnAtRiskTableTitle1Shift.Name = "btnAtRiskTableTitle1Shift"
        Me.btnAtRiskTableTitle2Font.Name = "btnAtRiskTableTitle2Font"
        Me.btnAtRiskTableTitle2Shift.Name = "btnAtRiskTableTitle2Shift"
        Me.btnAuxCLLineFillFormat.Name = "btnAuxCLLineFillFormat"
        Me.btnAuxCLLineFormat.Name = "btnAuxCLLineFormat"
        Me.btnAuxLineFillFormat.Name = "btnAuxLineFillFormat"
        Me.btnAuxLineFormat.Name = "btnAuxLineFormat"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnBottomLabelShift.Name = "btnBottomLabelShift"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.btnBottomMinorTick.Name = "btnBottomMinorTick"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.btnBottomRefLabFormat.Name = "btnBottomRefLabFormat"
        Me.btnBottomRefLabShift.Name = "btnBottomRefLabShift"
        Me.btnCensorSymbolsFormat.Name = "btnCensorSymbolsFormat"
        Me.btnCommentFont.Name = "btnCommentFont"
        Me.btnDataSymbol1G.Name = "btnDataSymbol1G"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnFailureSymbolsFormat.Name = "btnFailureSymbolsFormat"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnGridMinorH.Name = "btnGridMinorH"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnInteriorFill.Name = "btnInteriorFill"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnLeftLabelShift.Name = "btnLeftLabelShift"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnLeftRefLabShift.Name = "btnLeftRefLabShift"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.btnLegendTitleFontGroup.Name = "btnLegendTitleFontGroup"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.btnLegendTitleFontTrend.Name = "btnLegendTitleFontTrend"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleLayoutTrend.Name = "btnLegendTitleLayoutTrend"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.btnMainClLineFillFormat.Name = "btnMainClLineFillFormat"
        Me.btnMainClLineFillFormat1G.Name = "btnMainClLineFillFormat1G"
        Me.btnMainClLineFormat.Name = "btnMainClLineFormat"
        Me.btnMainClLineFormat1G.Name = "btnMainClLineFormat1G"
        Me.btnMainLineFillFormat.Name = "btnMainLineFillFormat"
        Me.btnMainLineFillFormat1G.Name = "btnMainLineFillFormat1G"
        Me.btnMainLineFormat.Name = "btnMainLineFormat"
        Me.btnMainLineFormat1G.Name = "btnMainLineFormat1G"
        Me.btnNumberAtRiskTableX.Name = "btnNumberAtRiskTableX"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.btnRefLine.Name = "btnRefLine"
        Me.btnRefLineSingle.Name = "btnRefLineSingle"
        Me.btnRefLineSingle1G.Name = "btnRefLineSingle1G"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnRightLabelShift.Name = "btnRightLabelShift"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnRightRefLabShift.Name = "btnRightRefLabShift"
        Me.btnTitleBottom1Font.Name = "btnTitleBottom1Font"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleBottom2Font.Name = "btnTitleBottom2Font"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleLeft1Font.Name = "btnTitleLeft1Font"
        Me.btnTitleLeft1Shift.Name = "btnTitleLeft1Shift"
        Me.btnTitleLeft2Font.Name = "btnTitleLeft2Font"
        Me.btnTitleLeft2Shift.Name = "btnTitleLeft2Shift"
        Me.btnTitleRight1Font.Name = "btnTitleRight1Font"
        Me.btnTitleRight1Shift.Name = "btnTitleRight1Shift"
        Me.btnTitleRight2Font.Name = "btnTitleRight2Font"
        Me.btnTitleRight2Shift.Name = "btnTitleRight2Shift"
        Me.btnTitleTop1Font.Name = "btnTitleTop1Font"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleTop2Font.Name = "btnTitleTop2Font"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.btnTopLabelShift.Name = "btnTopLabelShift"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnTopMinorTick.Name = "btnTopMinorTick"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.btnTopRefLabFormat.Name = "btnTopRefLabFormat"
        Me.btnTopRefLabShift.Name = "btnTopRefLabShift"
        Me.btnXRefValsCustomFont.Name = "btnXRefValsCustomFont"
        Me.btnXRefValsCustomLayout.Name = "btnXRefValsCustomLayout"
        Me.btnXRefValsLabelFont.Name = "btnXRefValsLabelFont"
        Me.btnXRefValsLabelFormat.Name = "btnXRefValsLabelFormat"
        Me.btnXRefValsLabelShift.Name = "btnXRefValsLabelShift"
        Me.btnXRefValsLineFmt.Name = "btnXRefValsLineFmt"
        Me.btnYRefValsCustomFont.Name = "btnYRefValsCustomFont"
        Me.btnYRefValsCustomLayout.Name = "btnYRefValsCustomLayout"
        Me.btnYRefValsLabelFont.Name = "btnYRefValsLabelFont"
        Me.btnYRefValsLabelFormat.Name = "btnYRefValsLabelFormat"
        Me.btnYRefValsLabelShift.Name = "btnYRefValsLabelShift"
        Me.btnYRefValsLineFmt.Name = "btnYRefValsLineFmt"
        Me.Button03.Name = "Button03"
        Me.Button032.Name = "Button032"
        Me.Button04.Name = "Button04"
        Me.Button05.Name = "Button05"
        Me.Button06.Name = "Button06"
        Me.Button062.Name = "Button062"
        Me.Button07.Name = "Button07"
        Me.Button072.Name = "Button072"
        Me.Button08.Name = "Button08"
        Me.Button09.Name = "Button09"
        Me.button1.Name = "button1"
        Me.button10.Name = "button10"
        Me.Button102.Name = "Button102"
        Me.Button103.Name = "Button103"
        Me.Button104.Name = "Button104"
        Me.Button105.Name = "Button105"
        Me.Button106.Name = "Button106"
        Me.Button11.Name = "Button11"
        Me.Button110.Name = "Button110"
        Me.Button112.Name = "Button112"
        Me.Button113.Name = "Button113"
        Me.Button12.Name = "Button12"
        Me.Button122.Name = "Button122"
        Me.Button123.Name = "Button123"
        Me.Button13.Name = "Button13"
        Me.Button132.Name = "Button132"
        Me.Button14.Name = "Button14"
        Me.Button142.Name = "Button142"
        Me.Button15.Name = "Button15"
        Me.Button152.Name = "Button152"
        Me.Button16.Name = "Button16"
        Me.Button162.Name = "Button162"
        Me.Button17.Name = "Button17"
        Me.Button172.Name = "Button172"
        Me.Button173.Name = "Button173"
        Me.Button18.Name = "Button18"
        Me.Button182.Name = "Button182"
        Me.Button19.Name = "Button19"
        Me.Button192.Name = "Button192"
        Me.Button2.Name = "Button2"
        Me.Button20.Name = "Button20"
        Me.Button21.Name = "Button21"
        Me.Button22.Name = "Button22"
        Me.Button23.Name = "Button23"
        Me.Button24.Name = "Button24"
        Me.Button25.Name = "Button25"
        Me.Button26.Name = "Button26"
        Me.Button3.Name = "Button3"
        Me.Button32.Name = "Button32"
        Me.Button322.Name = "Button322"
        Me.Button33.Name = "Button33"
        Me.Button34.Name = "Button34"
        Me.Button35.Name = "Button35"
        Me.Button36.Name = "Button36"
        Me.Button37.Name = "Button37"
        Me.Button4.Name = "Button4"
        Me.Button42.Name = "Button42"
        Me.Button43.Name = "Button43"
        Me.Button44.Name = "Button44"
        Me.Button45.Name = "Button45"
        Me.Button5.Name = "Button5"
        Me.Button52.Name = "Button52"
        Me.Button53.Name = "Button53"
        Me.Button54.Name = "Button54"
        Me.Button55.Name = "Button55"
        Me.Button6.Name = "Button6"
        Me.Button62.Name = "Button62"
        Me.Button63.Name = "Button63"
        Me.Button64.Name = "Button64"
        Me.Button65.Name = "Button65"
        Me.Button7.Name = "Button7"
        Me.Button72.Name = "Button72"
        Me.Button73.Name = "Button73"
        Me.Button74.Name = "Button74"
        Me.Button75.Name = "Button75"
        Me.Button8.Name = "Button8"
        Me.Button82.Name = "Button82"
        Me.Button83.Name = "Button83"
        Me.Button84.Name = "Button84"
        Me.Button85.Name = "Button85"
        Me.Button9.Name = "Button9"
        Me.Button92.Name = "Button92"
        Me.Button93.Name = "Button93"
        Me.Button94.Name = "Button94"
        Me.ButtonNC01.Name = "ButtonNC01"
        Me.ButtonNC02.Name = "ButtonNC02"
        Me.ButtonNC03.Name = "ButtonNC03"
        Me.ButtonNC04.Name = "ButtonNC04"
        Me.ButtonNC05.Name = "ButtonNC05"
        Me.ButtonNC06.Name = "ButtonNC06"
        Me.ButtonNC07.Name = "ButtonNC07"
        Me.ButtonNC08.Name = "ButtonNC08"
        Me.ButtonNC09.Name = "ButtonNC09"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.ButtonNC10.Name = "ButtonNC10"
        Me.ButtonNC11.Name = "ButtonNC11"
        Me.ButtonNC12.Name = "ButtonNC12"
        Me.ButtonNC13.Name = "ButtonNC13"
        Me.ButtonNC14.Name = "ButtonNC14"
        Me.ButtonSlot01.Name = "ButtonSlot01"
        Me.ButtonSlot11.Name = "ButtonSlot11"
        Me.ButtonSlot12.Name = "ButtonSlot12"
        Me.ButtonSlot14.Name = "ButtonSlot14"
        Me.ButtonSlot15.Name = "ButtonSlot15"
        Me.ButtonSlot17.Name = "ButtonSlot17"
        Me.ButtonSlot20.Name = "ButtonSlot20"
        Me.ButtonSlot21.Name = "ButtonSlot21"
        Me.ButtonSlot27.Name = "ButtonSlot27"
        Me.ButtonSlot28.Name = "ButtonSlot28"
        Me.ButtonSlot31.Name = "ButtonSlot31"
        Me.ButtonSlot46.Name = "ButtonSlot46"
        Me.ButtonSlot47.Name = "ButtonSlot47"
        Me.ButtonSlot48.Name = "ButtonSlot48"
        Me.ButtonSlot50.Name = "ButtonSlot50"
        Me.ButtonSlot52.Name = "ButtonSlot52"
        Me.ButtonSlot53.Name = "ButtonSlot53"
        Me.ButtonSlot74.Name = "ButtonSlot74"
        Me.ButtonSlot92.Name = "ButtonSlot92"
        Me.ButtonSlot96.Name = "ButtonSlot96"
        Me.cbAtRiskGroup.Name = "cbAtRiskGroup"
        Me.cbLegendGroup.Name = "cbLegendGroup"
        Me.cbLegendSLab.Name = "cbLegendSLab"
        Me.cbLegendTLab.Name = "cbLegendTLab"
        Me.cbLegendVLab.Name = "cbLegendVLab"
        Me.Check_AtRiskTable.Name = "Check_AtRiskTable"
        Me.Check_AtRiskTableFill.Name = "Check_AtRiskTableFill"
        Me.Check_AtRiskTableFrame.Name = "Check_AtRiskTableFrame"
        Me.Check_AtRiskTableGLabelCustomFont.Name = "Check_AtRiskTableGLabelCustomFont"
        Me.Check_AtRiskTableGLabelCustomLabel.Name = "Check_AtRiskTableGLabelCustomLabel"
        Me.Check_AtRiskTableGLabelCustomLayout.Name = "Check_AtRiskTableGLabelCustomLayout"
        Me.Check_AtRiskTableGLabelCustomLineLength.Name = "Check_AtRiskTableGLabelCustomLineLength"
        Me.Check_AtRiskTableGLabelCustomLineWidth.Name = "Check_AtRiskTableGLabelCustomLineWidth"
        Me.Check_AtRiskTableGValueCustomLayout.Name = "Check_AtRiskTableGValueCustomLayout"
        Me.Check_AtRiskTableShowGLabelPrefix.Name = "Check_AtRiskTableShowGLabelPrefix"
        Me.Check_AtRiskTableShowTitle1.Name = "Check_AtRiskTableShowTitle1"
        Me.Check_AtRiskTableShowTitle2.Name = "Check_AtRiskTableShowTitle2"
        Me.Check_AuxCLLine.Name = "Check_AuxCLLine"
        Me.Check_AuxCLLineFill.Name = "Check_AuxCLLineFill"
        Me.Check_AuxLine.Name = "Check_AuxLine"
        Me.Check_AuxLineFill.Name = "Check_AuxLineFill"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_BottomLine.Name = "Check_BottomLine"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Check_CensorSymbols.Name = "Check_CensorSymbols"
        Me.Check_CensorTicks.Name = "Check_CensorTicks"
        Me.Check_DataSymbol1G.Name = "Check_DataSymbol1G"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.Check_FailureSymbols.Name = "Check_FailureSymbols"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Check_GLabelCustomLineLength.Name = "Check_GLabelCustomLineLength"
        Me.Check_GLabelCustomLineWidth.Name = "Check_GLabelCustomLineWidth"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Check_Legend.Name = "Check_Legend"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendShowGroups.Name = "Check_LegendShowGroups"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Check_LegendTitleGroup.Name = "Check_LegendTitleGroup"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.Check_LegendTitleTrend.Name = "Check_LegendTitleTrend"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Check_MainCLLine.Name = "Check_MainCLLine"
        Me.Check_MainCLLine1G.Name = "Check_MainCLLine1G"
        Me.Check_MainCLLineFill.Name = "Check_MainCLLineFill"
        Me.Check_MainCLLineFill1G.Name = "Check_MainCLLineFill1G"
        Me.Check_MainLine.Name = "Check_MainLine"
        Me.Check_MainLine1G.Name = "Check_MainLine1G"
        Me.Check_MainLineFill.Name = "Check_MainLineFill"
        Me.Check_MainLineFill1G.Name = "Check_MainLineFill1G"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Check_MinorGridX.Name = "Check_MinorGridX"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_MinorTicksBottom.Name = "Check_MinorTicksBottom"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_MinorTicksTop.Name = "Check_MinorTicksTop"
        Me.Check_RefLineSingle.Name = "Check_RefLineSingle"
        Me.Check_RefLineSingle1G.Name = "Check_RefLineSingle1G"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.Check_ShowGroupHeading.Name = "Check_ShowGroupHeading"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.Check_TickLabelsBottom.Name = "Check_TickLabelsBottom"
        Me.Check_TickLabelsLeft.Name = "Check_TickLabelsLeft"
        Me.Check_TickLabelsRight.Name = "Check_TickLabelsRight"
        Me.Check_TickLabelsTop.Name = "Check_TickLabelsTop"
        Me.Check_TitleBottom1.Name = "Check_TitleBottom1"
        Me.Check_TitleBottom2.Name = "Check_TitleBottom2"
        Me.Check_TitleLeft1.Name = "Check_TitleLeft1"
        Me.Check_TitleLeft2.Name = "Check_TitleLeft2"
        Me.Check_TitleRight1.Name = "Check_TitleRight1"
        Me.Check_TitleRight2.Name = "Check_TitleRight2"
        Me.Check_TitleTop1.Name = "Check_TitleTop1"
        Me.Check_TitleTop2.Name = "Check_TitleTop2"
        Me.Check_TLabelCustomFont.Name = "Check_TLabelCustomFont"
        Me.Check_TLabelCustomLayout.Name = "Check_TLabelCustomLayout"
        Me.Check_TLabelCustomLength.Name = "Check_TLabelCustomLength"
        Me.Check_TLabelCustomWidth.Name = "Check_TLabelCustomWidth"
        Me.Check_TopLabel.Name = "Check_TopLabel"
        Me.Check_TopLine.Name = "Check_TopLine"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_XRefValsCustomFont.Name = "Check_XRefValsCustomFont"
        Me.Check_XRefValsCustomLabel.Name = "Check_XRefValsCustomLabel"
        Me.Check_XRefValsCustomLayout.Name = "Check_XRefValsCustomLayout"
        Me.Check_XRefValsLabel.Name = "Check_XRefValsLabel"
        Me.Check_XRefValsLine.Name = "Check_XRefValsLine"
        Me.Check_YRefValsCustomFont.Name = "Check_YRefValsCustomFont"
        Me.Check_YRefValsCustomLabel.Name = "Check_YRefValsCustomLabel"
        Me.Check_YRefValsCustomLayout.Name = "Check_YRefValsCustomLayout"
        Me.Check_YRefValsLabel.Name = "Check_YRefValsLabel"
        Me.Check_YRefValsLine.Name = "Check_YRefValsLine"
        Me.checkAtRiskTable.Name = "checkAtRiskTable"
        Me.checkAtRiskTableFill.Name = "checkAtRiskTableFill"
        Me.checkAtRiskTableFrame.Name = "checkAtRiskTableFrame"
        Me.checkAtRiskTableGLabelCustomFont.Name = "checkAtRiskTableGLabelCustomFont"
        Me.checkAtRiskTableGLabelCustomLabel.Name = "checkAtRiskTableGLabelCustomLabel"
        Me.checkAtRiskTableGLabelCustomLayout.Name = "checkAtRiskTableGLabelCustomLayout"
        Me.checkAtRiskTableGLabelCustomLineLength.Name = "checkAtRiskTableGLabelCustomLineLength"
        Me.checkAtRiskTableGLabelCustomLineWidth.Name = "checkAtRiskTableGLabelCustomLineWidth"
        Me.checkAtRiskTableGValueCustomLayout.Name = "checkAtRiskTableGValueCustomLayout"
        Me.CheckAtRiskTableShowGLabelPrefix.Name = "CheckAtRiskTableShowGLabelPrefix"
        Me.checkAtRiskTableShowTitle1.Name = "checkAtRiskTableShowTitle1"
        Me.checkAtRiskTableShowTitle2.Name = "checkAtRiskTableShowTitle2"
        Me.checkAuxCLLine.Name = "checkAuxCLLine"
        Me.checkAuxCLLineFill.Name = "checkAuxCLLineFill"
        Me.checkAuxLine.Name = "checkAuxLine"
        Me.checkAuxLineFill.Name = "checkAuxLineFill"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox082.Name = "CheckBox082"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox103.Name = "CheckBox103"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox110.Name = "CheckBox110"
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox142.Name = "CheckBox142"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox152.Name = "CheckBox152"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox182.Name = "CheckBox182"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox222.Name = "CheckBox222"
        Me.CheckBox223.Name = "CheckBox223"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox232.Name = "CheckBox232"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox39.Name = "CheckBox39"
        Me.checkBox4.Name = "checkBox4"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox45.Name = "CheckBox45"
        Me.checkBox5.Name = "checkBox5"
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBoxFive.Name = "CheckBoxFive"
        Me.CheckBoxFour.Name = "CheckBoxFour"
        Me.CheckBoxNC01.Name = "CheckBoxNC01"
        Me.CheckBoxNC02.Name = "CheckBoxNC02"
        Me.CheckBoxNC03.Name = "CheckBoxNC03"
        Me.CheckBoxNC04.Name = "CheckBoxNC04"
        Me.CheckBoxNC05.Name = "CheckBoxNC05"
        Me.CheckBoxNC06.Name = "CheckBoxNC06"
        Me.CheckBoxNC07.Name = "CheckBoxNC07"
        Me.CheckBoxNC08.Name = "CheckBoxNC08"
        Me.CheckBoxNC09.Name = "CheckBoxNC09"
        Me.CheckBoxNC10.Name = "CheckBoxNC10"
        Me.CheckBoxNC11.Name = "CheckBoxNC11"
        Me.CheckBoxNC12.Name = "CheckBoxNC12"
        Me.CheckBoxNC13.Name = "CheckBoxNC13"
        Me.CheckBoxNC14.Name = "CheckBoxNC14"
        Me.CheckBoxNC15.Name = "CheckBoxNC15"
        Me.CheckBoxNC16.Name = "CheckBoxNC16"
        Me.CheckBoxOne.Name = "CheckBoxOne"
        Me.CheckBoxSlot03.Name = "CheckBoxSlot03"
        Me.CheckBoxSlot04.Name = "CheckBoxSlot04"
        Me.CheckBoxSlot05.Name = "CheckBoxSlot05"
        Me.CheckBoxSlot07.Name = "CheckBoxSlot07"
        Me.CheckBoxSlot15.Name = "CheckBoxSlot15"
        Me.CheckBoxSlot30.Name = "CheckBoxSlot30"
        Me.CheckBoxSlot31.Name = "CheckBoxSlot31"
        Me.CheckBoxSlot32.Name = "CheckBoxSlot32"
        Me.CheckBoxSlot33.Name = "CheckBoxSlot33"
        Me.CheckBoxSlot46.Name = "CheckBoxSlot46"
        Me.CheckBoxSlot47.Name = "CheckBoxSlot47"
        Me.CheckBoxSlot49.Name = "CheckBoxSlot49"
        Me.CheckBoxSlot50.Name = "CheckBoxSlot50"
        Me.CheckBoxThree.Name = "CheckBoxThree"
        Me.CheckBoxTwo.Name = "CheckBoxTwo"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me.checkCensorSymbols.Name = "checkCensorSymbols"
        Me.checkCensorTicks.Name = "checkCensorTicks"
        Me.checkDataSymbol1G.Name = "checkDataSymbol1G"
        Me.CheckedList1.Name = "CheckedList1"
        Me.CheckedList2.Name = "CheckedList2"
        Me.CheckedList3.Name = "CheckedList3"
        Me.CheckedList4.Name = "CheckedList4"
        Me.CheckedList5.Name = "CheckedList5"
        Me.CheckedList6.Name = "CheckedList6"
        Me.CheckedList7.Name = "CheckedList7"
        Me.CheckedListBox31.Name = "CheckedListBox31"
        Me.CheckedListBox40.Name = "CheckedListBox40"
        Me.CheckedListBoxSlot07.Name = "CheckedListBoxSlot07"
        Me.checkGLabelCustomLineLength.Name = "checkGLabelCustomLineLength"
        Me.checkGLabelCustomLineWidth.Name = "checkGLabelCustomLineWidth"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.checkLegend.Name = "checkLegend"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.checkLegendNewColTrend.Name = "checkLegendNewColTrend"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.checkLegendTitleTrend.Name = "checkLegendTitleTrend"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.checkLegendVSpaceTrend.Name = "checkLegendVSpaceTrend"
        Me.checkLegendVSpaceValue.Name = "checkLegendVSpaceValue"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.checkMainCLLine1G.Name = "checkMainCLLine1G"
        Me.checkMainClLineFill.Name = "checkMainClLineFill"
        Me.checkMainCLLineFill1G.Name = "checkMainCLLineFill1G"
        Me.checkMainLine1G.Name = "checkMainLine1G"
        Me.checkMainLineFill1G.Name = "checkMainLineFill1G"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.checkMinorGridX.Name = "checkMinorGridX"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkMinorTicksBottom.Name = "checkMinorTicksBottom"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkMinorTicksTop.Name = "checkMinorTicksTop"
        Me.checkRefLineSingle.Name = "checkRefLineSingle"
        Me.checkRefLineSingle1G.Name = "checkRefLineSingle1G"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkTickLabelsBottom.Name = "checkTickLabelsBottom"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.checkTickLabelsTop.Name = "checkTickLabelsTop"
        Me.checkTitleBottom1.Name = "checkTitleBottom1"
        Me.checkTitleBottom2.Name = "checkTitleBottom2"
        Me.checkTitleLeft1.Name = "checkTitleLeft1"
        Me.checkTitleLeft2.Name = "checkTitleLeft2"
        Me.checkTitleRight1.Name = "checkTitleRight1"
        Me.checkTitleRight2.Name = "checkTitleRight2"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.checkTopLine.Name = "checkTopLine"
        Me.checkXRefValsCustomFont.Name = "checkXRefValsCustomFont"
        Me.checkXRefValsCustomLabel.Name = "checkXRefValsCustomLabel"
        Me.checkXRefValsCustomLayout.Name = "checkXRefValsCustomLayout"
        Me.checkXRefValsLabel.Name = "checkXRefValsLabel"
        Me.checkXRefValsLine.Name = "checkXRefValsLine"
        Me.checkYRefValsCustomFont.Name = "checkYRefValsCustomFont"
        Me.checkYRefValsCustomLabel.Name = "checkYRefValsCustomLabel"
        Me.checkYRefValsCustomLayout.Name = "checkYRefValsCustomLayout"
        Me.checkYRefValsLabel.Name = "checkYRefValsLabel"
        Me.checkYRefValsLine.Name = "checkYRefValsLine"
        Me.ckAtRiskFill.Name = "ckAtRiskFill"
        Me.ckAtRiskFrame.Name = "ckAtRiskFrame"
        Me.ckAtRiskGroupFont.Name = "ckAtRiskGroupFont"
        Me.ckAtRiskGroupHeading.Name = "ckAtRiskGroupHeading"
        Me.ckAtRiskGroupLabel.Name = "ckAtRiskGroupLabel"
        Me.ckAtRiskGroupLayout.Name = "ckAtRiskGroupLayout"
        Me.ckAtRiskGroupLength.Name = "ckAtRiskGroupLength"
        Me.ckAtRiskGroupWidth.Name = "ckAtRiskGroupWidth"
        Me.ckAtRiskLabel.Name = "ckAtRiskLabel"
        Me.ckAtRiskLabel2.Name = "ckAtRiskLabel2"
        Me.ckAtRiskPrefix.Name = "ckAtRiskPrefix"
        Me.ckAtRiskTable.Name = "ckAtRiskTable"
        Me.ckAtRiskValuesLayout.Name = "ckAtRiskValuesLayout"
        Me.ckAxisGridMajor0.Name = "ckAxisGridMajor0"
        Me.ckAxisGridMajor3.Name = "ckAxisGridMajor3"
        Me.ckAxisGridMinor0.Name = "ckAxisGridMinor0"
        Me.ckAxisGridMinor3.Name = "ckAxisGridMinor3"
        Me.ckAxisLabel0.Name = "ckAxisLabel0"
        Me.ckAxisLabel1.Name = "ckAxisLabel1"
        Me.ckAxisLabel2.Name = "ckAxisLabel2"
        Me.ckAxisLabel3.Name = "ckAxisLabel3"
        Me.ckAxisLine0.Name = "ckAxisLine0"
        Me.ckAxisLine1.Name = "ckAxisLine1"
        Me.ckAxisLine2.Name = "ckAxisLine2"
        Me.ckAxisLine3.Name = "ckAxisLine3"
        Me.ckAxisRef0.Name = "ckAxisRef0"
        Me.ckAxisRef1.Name = "ckAxisRef1"
        Me.ckAxisRef2.Name = "ckAxisRef2"
        Me.ckAxisRef3.Name = "ckAxisRef3"
        Me.ckAxisTickMajor0.Name = "ckAxisTickMajor0"
        Me.ckAxisTickMajor1.Name = "ckAxisTickMajor1"
        Me.ckAxisTickMajor2.Name = "ckAxisTickMajor2"
        Me.ckAxisTickMajor3.Name = "ckAxisTickMajor3"
        Me.ckAxisTickMinor0.Name = "ckAxisTickMinor0"
        Me.ckAxisTickMinor1.Name = "ckAxisTickMinor1"
        Me.ckAxisTickMinor2.Name = "ckAxisTickMinor2"
        Me.ckAxisTickMinor3.Name = "ckAxisTickMinor3"
        Me.ckBackgroundFill.Name = "ckBackgroundFill"
        Me.ckBackgroundFrame.Name = "ckBackgroundFrame"
        Me.ckCensorSymbols.Name = "ckCensorSymbols"
        Me.ckCensorTick.Name = "ckCensorTick"
        Me.ckCLLine1.Name = "ckCLLine1"
        Me.ckCLLine1Style.Name = "ckCLLine1Style"
        Me.ckCLLine2.Name = "ckCLLine2"
        Me.ckCLShade1.Name = "ckCLShade1"
        Me.ckCLShade1Props.Name = "ckCLShade1Props"
        Me.ckCLShade2.Name = "ckCLShade2"
        Me.ckDataSymbols.Name = "ckDataSymbols"
        Me.ckDataSymbolsStyle.Name = "ckDataSymbolsStyle"
        Me.ckGridLine1A.Name = "ckGridLine1A"
        Me.ckGridLine1B.Name = "ckGridLine1B"
        Me.ckGridLine2A.Name = "ckGridLine2A"
        Me.ckGridLine2B.Name = "ckGridLine2B"
        Me.ckInteriorFill.Name = "ckInteriorFill"
        Me.ckLegend.Name = "ckLegend"
        Me.ckLegendFill.Name = "ckLegendFill"
        Me.ckLegendFrame.Name = "ckLegendFrame"
        Me.ckLegendGroupFont.Name = "ckLegendGroupFont"
        Me.ckLegendGroupLabel.Name = "ckLegendGroupLabel"
        Me.ckLegendGroupLayout.Name = "ckLegendGroupLayout"
        Me.ckLegendGroupLength.Name = "ckLegendGroupLength"
        Me.ckLegendGroupNewColumn.Name = "ckLegendGroupNewColumn"
        Me.ckLegendGroups.Name = "ckLegendGroups"
        Me.ckLegendGroupTitle.Name = "ckLegendGroupTitle"
        Me.ckLegendGroupVertSpace.Name = "ckLegendGroupVertSpace"
        Me.ckLegendGroupWidth.Name = "ckLegendGroupWidth"
        Me.ckLegendLabel.Name = "ckLegendLabel"
        Me.ckLegendLabel2.Name = "ckLegendLabel2"
        Me.ckLegendSLabFont.Name = "ckLegendSLabFont"
        Me.ckLegendSLabLayout.Name = "ckLegendSLabLayout"
        Me.ckLegendSLabNewColumn.Name = "ckLegendSLabNewColumn"
        Me.ckLegendSLabSize.Name = "ckLegendSLabSize"
        Me.ckLegendSLabTitle.Name = "ckLegendSLabTitle"
        Me.ckLegendSLabVertSpace.Name = "ckLegendSLabVertSpace"
        Me.ckLegendTLabByGroups.Name = "ckLegendTLabByGroups"
        Me.ckLegendTLabFont.Name = "ckLegendTLabFont"
        Me.ckLegendTLabLayout.Name = "ckLegendTLabLayout"
        Me.ckLegendTLabLength.Name = "ckLegendTLabLength"
        Me.ckLegendTLabNewColumn.Name = "ckLegendTLabNewColumn"
        Me.ckLegendTLabTitle.Name = "ckLegendTLabTitle"
        Me.ckLegendTLabVertSpace.Name = "ckLegendTLabVertSpace"
        Me.ckLegendTLabWidth.Name = "ckLegendTLabWidth"
        Me.ckLegendVLabFont.Name = "ckLegendVLabFont"
        Me.ckLegendVLabLayout.Name = "ckLegendVLabLayout"
        Me.ckLegendVLabLength.Name = "ckLegendVLabLength"
        Me.ckLegendVLabNewColumn.Name = "ckLegendVLabNewColumn"
        Me.ckLegendVLabTitle.Name = "ckLegendVLabTitle"
        Me.ckLegendVLabVertSpace.Name = "ckLegendVLabVertSpace"
        Me.ckLegendVLabWidth.Name = "ckLegendVLabWidth"
        Me.ckPlotLine1.Name = "ckPlotLine1"
        Me.ckPlotLine1Style.Name = "ckPlotLine1Style"
        Me.ckPlotLine2.Name = "ckPlotLine2"
        Me.ckPlotShade1.Name = "ckPlotShade1"
        Me.ckPlotShade1Props.Name = "ckPlotShade1Props"
        Me.ckPlotShade2.Name = "ckPlotShade2"
        Me.ckRefLine.Name = "ckRefLine"
        Me.ckRefLineStyle.Name = "ckRefLineStyle"
        Me.ckTitle1_0.Name = "ckTitle1_0"
        Me.ckTitle1_1.Name = "ckTitle1_1"
        Me.ckTitle1_2.Name = "ckTitle1_2"
        Me.ckTitle1_3.Name = "ckTitle1_3"
        Me.ckTitle2_0.Name = "ckTitle2_0"
        Me.ckTitle2_1.Name = "ckTitle2_1"
        Me.ckTitle2_2.Name = "ckTitle2_2"
        Me.ckTitle2_3.Name = "ckTitle2_3"
        Me.ckXRefCustomFont.Name = "ckXRefCustomFont"
        Me.ckXRefCustomLabel.Name = "ckXRefCustomLabel"
        Me.ckXRefCustomLayout.Name = "ckXRefCustomLayout"
        Me.ckXRefValsLabs.Name = "ckXRefValsLabs"
        Me.ckXRefValsLine.Name = "ckXRefValsLine"
        Me.ckYRefCustomFont.Name = "ckYRefCustomFont"
        Me.ckYRefCustomLabel.Name = "ckYRefCustomLabel"
        Me.ckYRefCustomLayout.Name = "ckYRefCustomLayout"
        Me.ckYRefValsLabs.Name = "ckYRefValsLabs"
        Me.ckYRefValsLine.Name = "ckYRefValsLine"
        Me.ClickMenuItem.Name = "ClickMenuItem"
        Me.Combo_AtRiskTableGLabelPrefix.Name = "Combo_AtRiskTableGLabelPrefix"
        Me.Combo_AtRiskTableTitle1.Name = "Combo_AtRiskTableTitle1"
        Me.Combo_AtRiskTableTitle2.Name = "Combo_AtRiskTableTitle2"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Combo_ExXMax.Name = "Combo_ExXMax"
        Me.Combo_ExXMin.Name = "Combo_ExXMin"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Combo_TitleBottom1.Name = "Combo_TitleBottom1"
        Me.Combo_TitleBottom2.Name = "Combo_TitleBottom2"
        Me.Combo_TitleLeft1.Name = "Combo_TitleLeft1"
        Me.Combo_TitleLeft2.Name = "Combo_TitleLeft2"
        Me.Combo_TitleRight1.Name = "Combo_TitleRight1"
        Me.Combo_TitleRight2.Name = "Combo_TitleRight2"
        Me.Combo_TitleTop1.Name = "Combo_TitleTop1"
        Me.Combo_TitleTop2.Name = "Combo_TitleTop2"
        Me.Combo_TopLabel.Name = "Combo_TopLabel"
        Me.Combo_TrendLineLabel.Name = "Combo_TrendLineLabel"
        Me.Combo_XAxisMax.Name = "Combo_XAxisMax"
        Me.Combo_XAxisMin.Name = "Combo_XAxisMin"
        Me.Combo_XCrossesYBottom.Name = "Combo_XCrossesYBottom"
        Me.Combo_XCrossesYTop.Name = "Combo_XCrossesYTop"
        Me.Combo_XGrid1.Name = "Combo_XGrid1"
        Me.Combo_XGrid2.Name = "Combo_XGrid2"
        Me.Combo_XLineMax.Name = "Combo_XLineMax"
        Me.Combo_XLineMin.Name = "Combo_XLineMin"
        Me.Combo_XRefVals.Name = "Combo_XRefVals"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.Combo_YCrossesXLeft.Name = "Combo_YCrossesXLeft"
        Me.Combo_YCrossesXRight.Name = "Combo_YCrossesXRight"
        Me.Combo_YGrid1.Name = "Combo_YGrid1"
        Me.Combo_YGrid2.Name = "Combo_YGrid2"
        Me.Combo_YLineMax.Name = "Combo_YLineMax"
        Me.Combo_YLineMin.Name = "Combo_YLineMin"
        Me.Combo_YRefVals.Name = "Combo_YRefVals"
        Me.comboAtRiskTableGLabelPrefix.Name = "comboAtRiskTableGLabelPrefix"
        Me.comboAtRiskTableTitle1.Name = "comboAtRiskTableTitle1"
        Me.comboAtRiskTableTitle2.Name = "comboAtRiskTableTitle2"
        Me.comboBottomLabel.Name = "comboBottomLabel"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox110.Name = "ComboBox110"
        Me.ComboBox111.Name = "ComboBox111"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox122.Name = "ComboBox122"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox132.Name = "ComboBox132"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox242.Name = "ComboBox242"
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox26.Name = "ComboBox26"
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox34.Name = "ComboBox34"
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox36.Name = "ComboBox36"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox44.Name = "ComboBox44"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox53.Name = "ComboBox53"
        Me.ComboBox54.Name = "ComboBox54"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox62.Name = "ComboBox62"
        Me.ComboBox63.Name = "ComboBox63"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.comboBoxNc6.Name = "comboBoxNc6"
        Me.comboBoxNc7.Name = "comboBoxNc7"
        Me.ComboBoxOne.Name = "ComboBoxOne"
        Me.ComboBoxSlot03.Name = "ComboBoxSlot03"
        Me.ComboBoxSlot10.Name = "ComboBoxSlot10"
        Me.ComboBoxSlot11.Name = "ComboBoxSlot11"
        Me.ComboBoxSlot13.Name = "ComboBoxSlot13"
        Me.ComboBoxSlot16.Name = "ComboBoxSlot16"
        Me.ComboBoxSlot17.Name = "ComboBoxSlot17"
        Me.ComboBoxSlot19.Name = "ComboBoxSlot19"
        Me.ComboBoxSlot22.Name = "ComboBoxSlot22"
        Me.ComboBoxSlot25.Name = "ComboBoxSlot25"
        Me.ComboBoxSlot35.Name = "ComboBoxSlot35"
        Me.ComboBoxSlot41.Name = "ComboBoxSlot41"
        Me.ComboBoxSlot42.Name = "ComboBoxSlot42"
        Me.ComboBoxSlot43.Name = "ComboBoxSlot43"
        Me.ComboBoxSlot45.Name = "ComboBoxSlot45"
        Me.ComboBoxSlot51.Name = "ComboBoxSlot51"
        Me.ComboBoxSlot54.Name = "ComboBoxSlot54"
        Me.ComboBoxTwo.Name = "ComboBoxTwo"
        Me.comboExXMax.Name = "comboExXMax"
        Me.comboExXMin.Name = "comboExXMin"
        Me.comboExYMax.Name = "comboExYMax"
        Me.comboExYMin.Name = "comboExYMin"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.comboLegend.Name = "comboLegend"
        Me.comboLegend2.Name = "comboLegend2"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.comboTitleLeft1.Name = "comboTitleLeft1"
        Me.comboTitleLeft2.Name = "comboTitleLeft2"
        Me.comboTitleRight1.Name = "comboTitleRight1"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.comboTitleTop1.Name = "comboTitleTop1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.comboXAxisMin.Name = "comboXAxisMin"
        Me.comboXCrossesYBottom.Name = "comboXCrossesYBottom"
        Me.comboXCrossesYTop.Name = "comboXCrossesYTop"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.comboXLineMax.Name = "comboXLineMax"
        Me.comboXLineMin.Name = "comboXLineMin"
        Me.comboXRefVals.Name = "comboXRefVals"
        Me.comboYAxisMax.Name = "comboYAxisMax"
        Me.comboYAxisMin.Name = "comboYAxisMin"
        Me.comboYCrossesXLeft.Name = "comboYCrossesXLeft"
        Me.comboYCrossesXRight.Name = "comboYCrossesXRight"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.comboYLineMax.Name = "comboYLineMax"
        Me.comboYLineMin.Name = "comboYLineMin"
        Me.comboYRefVals.Name = "comboYRefVals"
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContextMenu.Name = "ContextMenu"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.contextMenuStrip2.Name = "contextMenuStrip2"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.DropDown_AtRiskTableContents.Name = "DropDown_AtRiskTableContents"
        Me.DropDown_AtRiskTableDispLineGrp.Name = "DropDown_AtRiskTableDispLineGrp"
        Me.DropDown_AtRiskTableGLabelColorSource.Name = "DropDown_AtRiskTableGLabelColorSource"
        Me.DropDown_AtRiskTableGValueColorSource.Name = "DropDown_AtRiskTableGValueColorSource"
        Me.DropDown_AtRiskTableLineSymSizeSource.Name = "DropDown_AtRiskTableLineSymSizeSource"
        Me.DropDown_AtRiskTableLineSymSource.Name = "DropDown_AtRiskTableLineSymSource"
        Me.DropDown_AtRiskTableShowGroups.Name = "DropDown_AtRiskTableShowGroups"
        Me.DropDown_AtRiskTableVertSpacingGrp.Name = "DropDown_AtRiskTableVertSpacingGrp"
        Me.DropDown_AtRiskTableWidthSourceGrp.Name = "DropDown_AtRiskTableWidthSourceGrp"
        Me.DropDown_AuxLineFillDirection.Name = "DropDown_AuxLineFillDirection"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.DropDown_LegendDispLineGrp.Name = "DropDown_LegendDispLineGrp"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.DropDown_LegendLabelOrder.Name = "DropDown_LegendLabelOrder"
        Me.DropDown_LegendLineSymSizeSource.Name = "DropDown_LegendLineSymSizeSource"
        Me.DropDown_LegendLineSymSource.Name = "DropDown_LegendLineSymSource"
        Me.DropDown_LegendShowGroups.Name = "DropDown_LegendShowGroups"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.DropDown_LegendWidthSourceGrp.Name = "DropDown_LegendWidthSourceGrp"
        Me.DropDown_LogBaseX.Name = "DropDown_LogBaseX"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatX.Name = "DropDown_LogFormatX"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.DropDown_MainLineFillDirection.Name = "DropDown_MainLineFillDirection"
        Me.DropDown_MainLineFillDirection1G.Name = "DropDown_MainLineFillDirection1G"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.DropDown_ScaleX.Name = "DropDown_ScaleX"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.dropDownAtRiskTableContents.Name = "dropDownAtRiskTableContents"
        Me.dropDownAtRiskTableDispLineGrp.Name = "dropDownAtRiskTableDispLineGrp"
        Me.dropDownAtRiskTableGLabelColorSource.Name = "dropDownAtRiskTableGLabelColorSource"
        Me.dropDownAtRiskTableGValueColorSource.Name = "dropDownAtRiskTableGValueColorSource"
        Me.dropDownAtRiskTableLineSymSizeSource.Name = "dropDownAtRiskTableLineSymSizeSource"
        Me.dropDownAtRiskTableLineSymSource.Name = "dropDownAtRiskTableLineSymSource"
        Me.DropDownAtRiskTableShowGroups.Name = "DropDownAtRiskTableShowGroups"
        Me.dropDownAtRiskTableVertSpacingGrp.Name = "dropDownAtRiskTableVertSpacingGrp"
        Me.dropDownAtRiskTableWidthSourceGrp.Name = "dropDownAtRiskTableWidthSourceGrp"
        Me.dropDownAuxLineFillDirection.Name = "dropDownAuxLineFillDirection"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.dropDownLegendLineSymSizeSource.Name = "dropDownLegendLineSymSizeSource"
        Me.dropDownLegendLineSymSource.Name = "dropDownLegendLineSymSource"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.dropDownMainLineFillDirection.Name = "dropDownMainLineFillDirection"
        Me.dropDownMainLineFillDirection1G.Name = "dropDownMainLineFillDirection1G"
        Me.dropDownNumLegendColumns.Name = "dropDownNumLegendColumns"
        Me.ExportButton.Name = "ExportButton"
        Me.FooterPanel.Name = "FooterPanel"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.Heading1.Name = "Heading1"
        Me.Heading10.Name = "Heading10"
        Me.Heading11.Name = "Heading11"
        Me.Heading12.Name = "Heading12"
        Me.Heading2.Name = "Heading2"
        Me.Heading22.Name = "Heading22"
        Me.Heading3.Name = "Heading3"
        Me.Heading4.Name = "Heading4"
        Me.Heading42.Name = "Heading42"
        Me.Heading5.Name = "Heading5"
        Me.Heading6.Name = "Heading6"
        Me.Heading7.Name = "Heading7"
        Me.Heading8.Name = "Heading8"
        Me.Heading9.Name = "Heading9"
        Me.HeadingLine.Name = "HeadingLine"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingLine9.Name = "HeadingLine9"
        Me.HeadingSlot16.Name = "HeadingSlot16"
        Me.HeadingSlot22.Name = "HeadingSlot22"
        Me.HeadingSlot34.Name = "HeadingSlot34"
        Me.HeadingSlot43.Name = "HeadingSlot43"
        Me.HeadingSlot51.Name = "HeadingSlot51"
        Me.HeadingSlot53.Name = "HeadingSlot53"
        Me.HeadingUnderline01.Name = "HeadingUnderline01"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.HeadingUnderline13.Name = "HeadingUnderline13"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.HeadingUnderline16.Name = "HeadingUnderline16"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.HeadingUnderline23.Name = "HeadingUnderline23"
        Me.HeadingUnderline24.Name = "HeadingUnderline24"
        Me.headingUnderline25.Name = "headingUnderline25"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.HeadingUnderline31.Name = "HeadingUnderline31"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.HeadingUnderline33.Name = "HeadingUnderline33"
        Me.HeadingUnderline34.Name = "HeadingUnderline34"
        Me.HeadingUnderline35.Name = "HeadingUnderline35"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.headingUnderline40.Name = "headingUnderline40"
        Me.HeadingUnderline41.Name = "HeadingUnderline41"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.headingUnderline47.Name = "headingUnderline47"
        Me.headingUnderline48.Name = "headingUnderline48"
        Me.headingUnderline49.Name = "headingUnderline49"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.headingUnderline50.Name = "headingUnderline50"
        Me.headingUnderline51.Name = "headingUnderline51"
        Me.HeadingUnderline52.Name = "HeadingUnderline52"
        Me.headingUnderline53.Name = "headingUnderline53"
        Me.HeadingUnderline54.Name = "HeadingUnderline54"
        Me.HeadingUnderline55.Name = "HeadingUnderline55"
        Me.HeadingUnderline56.Name = "HeadingUnderline56"
        Me.HeadingUnderline57.Name = "HeadingUnderline57"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.HeadingUnderline63.Name = "HeadingUnderline63"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.HeadingUnderlineOne.Name = "HeadingUnderlineOne"
        Me.HeadingUnderlineTwo.Name = "HeadingUnderlineTwo"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.Label1.Name = "Label1"
        Me.Label10.Name = "Label10"
        Me.Label104.Name = "Label104"
        Me.Label107.Name = "Label107"
        Me.Label108.Name = "Label108"
        Me.Label11.Name = "Label11"
        Me.Label111.Name = "Label111"
        Me.Label122.Name = "Label122"
        Me.Label13.Name = "Label13"
        Me.Label132.Name = "Label132"
        Me.Label14.Name = "Label14"
        Me.Label146.Name = "Label146"
        Me.Label149.Name = "Label149"
        Me.Label15.Name = "Label15"
        Me.Label150.Name = "Label150"
        Me.Label151.Name = "Label151"
        Me.Label153.Name = "Label153"
        Me.Label157.Name = "Label157"
        Me.Label16.Name = "Label16"
        Me.Label160.Name = "Label160"
        Me.Label161.Name = "Label161"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.label167.Name = "label167"
        Me.label169.Name = "label169"
        Me.Label17.Name = "Label17"
        Me.label170.Name = "label170"
        Me.Label172.Name = "Label172"
        Me.Label173.Name = "Label173"
        Me.Label174.Name = "Label174"
        Me.Label177.Name = "Label177"
        Me.Label178.Name = "Label178"
        Me.Label18.Name = "Label18"
        Me.Label185.Name = "Label185"
        Me.Label186.Name = "Label186"
        Me.Label187.Name = "Label187"
        Me.Label19.Name = "Label19"
        Me.Label191.Name = "Label191"
        Me.Label192.Name = "Label192"
        Me.Label193.Name = "Label193"
        Me.Label2.Name = "Label2"
        Me.Label20.Name = "Label20"
        Me.Label202.Name = "Label202"
        Me.Label203.Name = "Label203"
        Me.Label204.Name = "Label204"
        Me.Label205.Name = "Label205"
        Me.Label208.Name = "Label208"
        Me.Label21.Name = "Label21"
        Me.Label215.Name = "Label215"
        Me.Label216.Name = "Label216"
        Me.Label217.Name = "Label217"
        Me.Label218.Name = "Label218"
        Me.Label219.Name = "Label219"
        Me.Label22.Name = "Label22"
        Me.Label220.Name = "Label220"
        Me.Label221.Name = "Label221"
        Me.Label222.Name = "Label222"
        Me.Label223.Name = "Label223"
        Me.Label229.Name = "Label229"
        Me.Label23.Name = "Label23"
        Me.Label230.Name = "Label230"
        Me.Label231.Name = "Label231"
        Me.Label24.Name = "Label24"
        Me.Label3.Name = "Label3"
        Me.Label32.Name = "Label32"
        Me.Label4.Name = "Label4"
        Me.Label42.Name = "Label42"
        Me.Label43.Name = "Label43"
        Me.Label47.Name = "Label47"
        Me.Label5.Name = "Label5"
        Me.Label50.Name = "Label50"
        Me.Label51.Name = "Label51"
        Me.Label52.Name = "Label52"
        Me.Label55.Name = "Label55"
        Me.Label6.Name = "Label6"
        Me.Label7.Name = "Label7"
        Me.Label8.Name = "Label8"
        Me.Label9.Name = "Label9"
        Me.LabelFive.Name = "LabelFive"
        Me.LabelFour.Name = "LabelFour"
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC10.Name = "LabelNC10"
        Me.labelNc100.Name = "labelNc100"
        Me.LabelNC101.Name = "LabelNC101"
        Me.LabelNC102.Name = "LabelNC102"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC13.Name = "LabelNC13"
        Me.labelNc14.Name = "labelNc14"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC16.Name = "LabelNC16"
        Me.LabelNC17.Name = "LabelNC17"
        Me.LabelNC18.Name = "LabelNC18"
        Me.LabelNC19.Name = "LabelNC19"
        Me.labelNc2.Name = "labelNc2"
        Me.LabelNC20.Name = "LabelNC20"
        Me.LabelNC21.Name = "LabelNC21"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC25.Name = "LabelNC25"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC28.Name = "LabelNC28"
        Me.LabelNC29.Name = "LabelNC29"
        Me.labelNc3.Name = "labelNc3"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC32.Name = "LabelNC32"
        Me.LabelNC33.Name = "LabelNC33"
        Me.LabelNC34.Name = "LabelNC34"
        Me.LabelNC35.Name = "LabelNC35"
        Me.LabelNC36.Name = "LabelNC36"
        Me.LabelNC37.Name = "LabelNC37"
        Me.labelNc38.Name = "labelNc38"
        Me.LabelNC39.Name = "LabelNC39"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC40.Name = "LabelNC40"
        Me.LabelNC41.Name = "LabelNC41"
        Me.LabelNC42.Name = "LabelNC42"
        Me.labelNc43.Name = "labelNc43"
        Me.labelNc44.Name = "labelNc44"
        Me.LabelNC45.Name = "LabelNC45"
        Me.labelNc46.Name = "labelNc46"
        Me.labelNc47.Name = "labelNc47"
        Me.labelNc48.Name = "labelNc48"
        Me.labelNc49.Name = "labelNc49"
        Me.LabelNC5.Name = "LabelNC5"
        Me.LabelNC50.Name = "LabelNC50"
        Me.LabelNC51.Name = "LabelNC51"
        Me.LabelNC52.Name = "LabelNC52"
        Me.LabelNC53.Name = "LabelNC53"
        Me.LabelNC54.Name = "LabelNC54"
        Me.LabelNC55.Name = "LabelNC55"
        Me.LabelNC56.Name = "LabelNC56"
        Me.LabelNC57.Name = "LabelNC57"
        Me.LabelNC58.Name = "LabelNC58"
        Me.LabelNC59.Name = "LabelNC59"
        Me.LabelNC6.Name = "LabelNC6"
        Me.LabelNC60.Name = "LabelNC60"
        Me.LabelNC61.Name = "LabelNC61"
        Me.LabelNC62.Name = "LabelNC62"
        Me.LabelNC63.Name = "LabelNC63"
        Me.LabelNC64.Name = "LabelNC64"
        Me.LabelNC65.Name = "LabelNC65"
        Me.LabelNC66.Name = "LabelNC66"
        Me.LabelNC67.Name = "LabelNC67"
        Me.LabelNC68.Name = "LabelNC68"
        Me.LabelNC69.Name = "LabelNC69"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC70.Name = "LabelNC70"
        Me.labelNc71.Name = "labelNc71"
        Me.LabelNC72.Name = "LabelNC72"
        Me.LabelNC73.Name = "LabelNC73"
        Me.LabelNC74.Name = "LabelNC74"
        Me.LabelNC75.Name = "LabelNC75"
        Me.LabelNC76.Name = "LabelNC76"
        Me.LabelNC77.Name = "LabelNC77"
        Me.LabelNC78.Name = "LabelNC78"
        Me.labelNc79.Name = "labelNc79"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC80.Name = "LabelNC80"
        Me.LabelNC81.Name = "LabelNC81"
        Me.LabelNC82.Name = "LabelNC82"
        Me.LabelNC83.Name = "LabelNC83"
        Me.LabelNC84.Name = "LabelNC84"
        Me.LabelNC85.Name = "LabelNC85"
        Me.LabelNC86.Name = "LabelNC86"
        Me.LabelNC87.Name = "LabelNC87"
        Me.LabelNC88.Name = "LabelNC88"
        Me.LabelNC89.Name = "LabelNC89"
        Me.LabelNC9.Name = "LabelNC9"
        Me.labelNc90.Name = "labelNc90"
        Me.labelNc91.Name = "labelNc91"
        Me.labelNc92.Name = "labelNc92"
        Me.labelNc93.Name = "labelNc93"
        Me.labelNc94.Name = "labelNc94"
        Me.labelNc95.Name = "labelNc95"
        Me.labelNc96.Name = "labelNc96"
        Me.labelNc97.Name = "labelNc97"
        Me.labelNc98.Name = "labelNc98"
        Me.labelNc99.Name = "labelNc99"
        Me.LabelOne.Name = "LabelOne"
        Me.LabelSlot04.Name = "LabelSlot04"
        Me.LabelSlot09.Name = "LabelSlot09"
        Me.LabelSlot12.Name = "LabelSlot12"
        Me.LabelSlot18.Name = "LabelSlot18"
        Me.LabelSlot182.Name = "LabelSlot182"
        Me.LabelSlot29.Name = "LabelSlot29"
        Me.LabelSlot38.Name = "LabelSlot38"
        Me.LabelSlot40.Name = "LabelSlot40"
        Me.LabelSlot41.Name = "LabelSlot41"
        Me.LabelSlot42.Name = "LabelSlot42"
        Me.LabelSlot48.Name = "LabelSlot48"
        Me.LabelThree.Name = "LabelThree"
        Me.LabelTopPanel1.Name = "LabelTopPanel1"
        Me.LabelTopPanel2.Name = "LabelTopPanel2"
        Me.LabelTopPanelFive.Name = "LabelTopPanelFive"
        Me.LabelTopPanelFour.Name = "LabelTopPanelFour"
        Me.LabelTopPanelOne.Name = "LabelTopPanelOne"
        Me.LabelTopPanelSix.Name = "LabelTopPanelSix"
        Me.LabelTopPanelThree.Name = "LabelTopPanelThree"
        Me.LabelTopPanelTwo.Name = "LabelTopPanelTwo"
        Me.LabelTwo.Name = "LabelTwo"
        Me.LegendGroupLayoutButton.Name = "LegendGroupLayoutButton"
        Me.LegendGroupsPanel.Name = "LegendGroupsPanel"
        Me.LegendLabel2Panel.Name = "LegendLabel2Panel"
        Me.LegendLabelPanel.Name = "LegendLabelPanel"
        Me.LegendSpacingButton.Name = "LegendSpacingButton"
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_GroupAtRiskTable.Name = "ListBox_GroupAtRiskTable"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.ListBox_XRefValsGroups.Name = "ListBox_XRefValsGroups"
        Me.ListBox_YRefValsGroups.Name = "ListBox_YRefValsGroups"
        Me.listBoxComment.Name = "listBoxComment"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxGroupAtRiskTable.Name = "listBoxGroupAtRiskTable"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.listBoxTrendLines.Name = "listBoxTrendLines"
        Me.listBoxXRefValsGroups.Name = "listBoxXRefValsGroups"
        Me.listBoxYRefValsGroups.Name = "listBoxYRefValsGroups"
        Me.lstXRefVals.Name = "lstXRefVals"
        Me.lstYRefVals.Name = "lstYRefVals"
        Me.MainLineShadePanel.Name = "MainLineShadePanel"
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainTabControl.Name = "MainTabControl"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.menuHelpCommonComponents.Name = "menuHelpCommonComponents"
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.NcButtonOne.Name = "NcButtonOne"
        Me.NcButtonTwo.Name = "NcButtonTwo"
        Me.NcPanelFive.Name = "NcPanelFive"
        Me.NcPanelFour.Name = "NcPanelFour"
        Me.NcPanelOne.Name = "NcPanelOne"
        Me.NcPanelThree.Name = "NcPanelThree"
        Me.NcPanelTwo.Name = "NcPanelTwo"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.OrangeButtonEight.Name = "OrangeButtonEight"
        Me.OrangeButtonFive.Name = "OrangeButtonFive"
        Me.OrangeButtonFour.Name = "OrangeButtonFour"
        Me.OrangeButtonNine.Name = "OrangeButtonNine"
        Me.OrangeButtonOne.Name = "OrangeButtonOne"
        Me.OrangeButtonSeven.Name = "OrangeButtonSeven"
        Me.OrangeButtonSix.Name = "OrangeButtonSix"
        Me.OrangeButtonTen.Name = "OrangeButtonTen"
        Me.OrangeButtonThree.Name = "OrangeButtonThree"
        Me.OrangeButtonTwo.Name = "OrangeButtonTwo"
        Me.Panel02.Name = "Panel02"
        Me.Panel022.Name = "Panel022"
        Me.Panel03.Name = "Panel03"
        Me.Panel04.Name = "Panel04"
        Me.Panel042.Name = "Panel042"
        Me.Panel05.Name = "Panel05"
        Me.Panel09.Name = "Panel09"
        Me.Panel1.Name = "Panel1"
        Me.Panel10.Name = "Panel10"
        Me.Panel102.Name = "Panel102"
        Me.Panel11.Name = "Panel11"
        Me.Panel12.Name = "Panel12"
        Me.Panel122.Name = "Panel122"
        Me.Panel123.Name = "Panel123"
        Me.Panel13.Name = "Panel13"
        Me.Panel132.Name = "Panel132"
        Me.Panel14.Name = "Panel14"
        Me.Panel15.Name = "Panel15"
        Me.Panel16.Name = "Panel16"
        Me.Panel17.Name = "Panel17"
        Me.Panel18.Name = "Panel18"
        Me.Panel19.Name = "Panel19"
        Me.Panel2.Name = "Panel2"
        Me.Panel22.Name = "Panel22"
        Me.Panel25.Name = "Panel25"
        Me.Panel27.Name = "Panel27"
        Me.Panel3.Name = "Panel3"
        Me.Panel32.Name = "Panel32"
        Me.Panel33.Name = "Panel33"
        Me.Panel332.Name = "Panel332"
        Me.panel35.Name = "panel35"
        Me.Panel4.Name = "Panel4"
        Me.Panel42.Name = "Panel42"
        Me.Panel43.Name = "Panel43"
        Me.Panel44.Name = "Panel44"
        Me.Panel45.Name = "Panel45"
        Me.panel48.Name = "panel48"
        Me.panel49.Name = "panel49"
        Me.Panel5.Name = "Panel5"
        Me.panel50.Name = "panel50"
        Me.Panel52.Name = "Panel52"
        Me.Panel53.Name = "Panel53"
        Me.Panel6.Name = "Panel6"
        Me.Panel62.Name = "Panel62"
        Me.Panel63.Name = "Panel63"
        Me.Panel65.Name = "Panel65"
        Me.Panel7.Name = "Panel7"
        Me.Panel72.Name = "Panel72"
        Me.Panel73.Name = "Panel73"
        Me.Panel74.Name = "Panel74"
        Me.panel8.Name = "panel8"
        Me.Panel82.Name = "Panel82"
        Me.Panel83.Name = "Panel83"
        Me.Panel9.Name = "Panel9"
        Me.Panel92.Name = "Panel92"
        Me.Panel_AtRiskTableLineSym.Name = "Panel_AtRiskTableLineSym"
        Me.Panel_AuxCL.Name = "Panel_AuxCL"
        Me.Panel_AuxLine.Name = "Panel_AuxLine"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_CensorSyms.Name = "Panel_CensorSyms"
        Me.Panel_DataSyms.Name = "Panel_DataSyms"
        Me.Panel_ExGroups.Name = "Panel_ExGroups"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Panel_LegendLineSym.Name = "Panel_LegendLineSym"
        Me.Panel_MainCL.Name = "Panel_MainCL"
        Me.Panel_MainCL1G.Name = "Panel_MainCL1G"
        Me.Panel_MainLine.Name = "Panel_MainLine"
        Me.Panel_MainLine1G.Name = "Panel_MainLine1G"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Panel_RefLineSingle.Name = "Panel_RefLineSingle"
        Me.Panel_RefLineSingle1G.Name = "Panel_RefLineSingle1G"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.Panel_Symbols1G.Name = "Panel_Symbols1G"
        Me.panelAtRiskTableLineSym.Name = "panelAtRiskTableLineSym"
        Me.panelAuxCL.Name = "panelAuxCL"
        Me.panelAuxLine.Name = "panelAuxLine"
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.panelCensorSyms.Name = "panelCensorSyms"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.panelDataSyms.Name = "panelDataSyms"
        Me.panelExGroups.Name = "panelExGroups"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.panelLegendLineSym.Name = "panelLegendLineSym"
        Me.panelMainCL.Name = "panelMainCL"
        Me.panelMainCL1G.Name = "panelMainCL1G"
        Me.panelMainLine1G.Name = "panelMainLine1G"
        Me.PanelNC01.Name = "PanelNC01"
        Me.PanelNC02.Name = "PanelNC02"
        Me.PanelNC03.Name = "PanelNC03"
        Me.PanelNC05.Name = "PanelNC05"
        Me.panelNc1.Name = "panelNc1"
        Me.PanelNC10.Name = "PanelNC10"
        Me.PanelNC100.Name = "PanelNC100"
        Me.PanelNC101.Name = "PanelNC101"
        Me.PanelNC103.Name = "PanelNC103"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PanelNC105.Name = "PanelNC105"
        Me.PanelNC106.Name = "PanelNC106"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelNC109.Name = "PanelNC109"
        Me.PanelNC11.Name = "PanelNC11"
        Me.PanelNC110.Name = "PanelNC110"
        Me.panelNc111.Name = "panelNc111"
        Me.PanelNC112.Name = "PanelNC112"
        Me.PanelNC113.Name = "PanelNC113"
        Me.PanelNC114.Name = "PanelNC114"
        Me.panelNc115.Name = "panelNc115"
        Me.PanelNC118.Name = "PanelNC118"
        Me.PanelNC12.Name = "PanelNC12"
        Me.panelNc120.Name = "panelNc120"
        Me.PanelNC121.Name = "PanelNC121"
        Me.PanelNC124.Name = "PanelNC124"
        Me.panelNc127.Name = "panelNc127"
        Me.panelNc128.Name = "panelNc128"
        Me.panelNc129.Name = "panelNc129"
        Me.PanelNC13.Name = "PanelNC13"
        Me.PanelNC130.Name = "PanelNC130"
        Me.panelNc131.Name = "panelNc131"
        Me.PanelNC133.Name = "PanelNC133"
        Me.PanelNC134.Name = "PanelNC134"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC136.Name = "PanelNC136"
        Me.PanelNC139.Name = "PanelNC139"
        Me.PanelNC14.Name = "PanelNC14"
        Me.PanelNC140.Name = "PanelNC140"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC159.Name = "PanelNC159"
        Me.PanelNC16.Name = "PanelNC16"
        Me.PanelNC162.Name = "PanelNC162"
        Me.PanelNC163.Name = "PanelNC163"
        Me.PanelNC17.Name = "PanelNC17"
        Me.PanelNC18.Name = "PanelNC18"
        Me.PanelNC19.Name = "PanelNC19"
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC20.Name = "PanelNC20"
        Me.PanelNC21.Name = "PanelNC21"
        Me.PanelNC22.Name = "PanelNC22"
        Me.PanelNC23.Name = "PanelNC23"
        Me.PanelNC24.Name = "PanelNC24"
        Me.PanelNC25.Name = "PanelNC25"
        Me.PanelNC26.Name = "PanelNC26"
        Me.PanelNC27.Name = "PanelNC27"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC29.Name = "PanelNC29"
        Me.PanelNC3.Name = "PanelNC3"
        Me.PanelNC30.Name = "PanelNC30"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC33.Name = "PanelNC33"
        Me.PanelNC34.Name = "PanelNC34"
        Me.PanelNC35.Name = "PanelNC35"
        Me.PanelNC36.Name = "PanelNC36"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC4.Name = "PanelNC4"
        Me.PanelNC40.Name = "PanelNC40"
        Me.PanelNC41.Name = "PanelNC41"
        Me.PanelNC42.Name = "PanelNC42"
        Me.PanelNC43.Name = "PanelNC43"
        Me.PanelNC44.Name = "PanelNC44"
        Me.PanelNC45.Name = "PanelNC45"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC48.Name = "PanelNC48"
        Me.PanelNC49.Name = "PanelNC49"
        Me.PanelNC5.Name = "PanelNC5"
        Me.PanelNC50.Name = "PanelNC50"
        Me.PanelNC51.Name = "PanelNC51"
        Me.panelNc52.Name = "panelNc52"
        Me.PanelNC53.Name = "PanelNC53"
        Me.PanelNC54.Name = "PanelNC54"
        Me.panelNc55.Name = "panelNc55"
        Me.PanelNC56.Name = "PanelNC56"
        Me.PanelNC57.Name = "PanelNC57"
        Me.PanelNC58.Name = "PanelNC58"
        Me.PanelNC59.Name = "PanelNC59"
        Me.PanelNC6.Name = "PanelNC6"
        Me.panelNc60.Name = "panelNc60"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC63.Name = "PanelNC63"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC65.Name = "PanelNC65"
        Me.PanelNC66.Name = "PanelNC66"
        Me.panelNc67.Name = "panelNc67"
        Me.panelNc68.Name = "panelNc68"
        Me.PanelNC69.Name = "PanelNC69"
        Me.panelNc7.Name = "panelNc7"
        Me.PanelNC70.Name = "PanelNC70"
        Me.PanelNC71.Name = "PanelNC71"
        Me.PanelNC72.Name = "PanelNC72"
        Me.PanelNC73.Name = "PanelNC73"
        Me.PanelNC74.Name = "PanelNC74"
        Me.PanelNC75.Name = "PanelNC75"
        Me.PanelNC76.Name = "PanelNC76"
        Me.PanelNC77.Name = "PanelNC77"
        Me.PanelNC78.Name = "PanelNC78"
        Me.PanelNC79.Name = "PanelNC79"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC80.Name = "PanelNC80"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC82.Name = "PanelNC82"
        Me.panelNc83.Name = "panelNc83"
        Me.PanelNC84.Name = "PanelNC84"
        Me.panelNc86.Name = "panelNc86"
        Me.PanelNC9.Name = "PanelNC9"
        Me.PanelNC91.Name = "PanelNC91"
        Me.PanelNC92.Name = "PanelNC92"
        Me.PanelNC96.Name = "PanelNC96"
        Me.PanelNC97.Name = "PanelNC97"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.panelRefLineSingle.Name = "panelRefLineSingle"
        Me.panelRefLineSingle1G.Name = "panelRefLineSingle1G"
        Me.PanelSlot02.Name = "PanelSlot02"
        Me.PanelSlot03.Name = "PanelSlot03"
        Me.PanelSlot04.Name = "PanelSlot04"
        Me.PanelSlot06.Name = "PanelSlot06"
        Me.PanelSlot08.Name = "PanelSlot08"
        Me.PanelSlot09.Name = "PanelSlot09"
        Me.PanelSlot10.Name = "PanelSlot10"
        Me.PanelSlot11.Name = "PanelSlot11"
        Me.PanelSlot17.Name = "PanelSlot17"
        Me.PanelSlot23.Name = "PanelSlot23"
        Me.PanelSlot24.Name = "PanelSlot24"
        Me.PanelSlot33.Name = "PanelSlot33"
        Me.PanelSlot35.Name = "PanelSlot35"
        Me.PanelSlot36.Name = "PanelSlot36"
        Me.PanelSlot38.Name = "PanelSlot38"
        Me.PanelSlot39.Name = "PanelSlot39"
        Me.PanelSlot41.Name = "PanelSlot41"
        Me.PanelSlot44.Name = "PanelSlot44"
        Me.PanelSlot45.Name = "PanelSlot45"
        Me.PanelSlot49.Name = "PanelSlot49"
        Me.PanelSlot502.Name = "PanelSlot502"
        Me.PanelSlot52.Name = "PanelSlot52"
        Me.PanelSlot56.Name = "PanelSlot56"
        Me.PanelSlot94.Name = "PanelSlot94"
        Me.panelSymbols.Name = "panelSymbols"
        Me.panelSymbols1G.Name = "panelSymbols1G"
        Me.PicBox.Name = "PicBox"
        Me.PlotPictureBox.Name = "PlotPictureBox"
        Me.radio1.Name = "radio1"
        Me.radio10.Name = "radio10"
        Me.radio11.Name = "radio11"
        Me.radio12.Name = "radio12"
        Me.radio13.Name = "radio13"
        Me.radio14.Name = "radio14"
        Me.radio15.Name = "radio15"
        Me.radio16.Name = "radio16"
        Me.radio17.Name = "radio17"
        Me.radio18.Name = "radio18"
        Me.radio19.Name = "radio19"
        Me.radio2.Name = "radio2"
        Me.radio20.Name = "radio20"
        Me.radio21.Name = "radio21"
        Me.radio3.Name = "radio3"
        Me.radio4.Name = "radio4"
        Me.radio5.Name = "radio5"
        Me.radio6.Name = "radio6"
        Me.radio7.Name = "radio7"
        Me.radio8.Name = "radio8"
        Me.radio9.Name = "radio9"
        Me.Radio_1.Name = "Radio_1"
        Me.Radio_10.Name = "Radio_10"
        Me.Radio_11.Name = "Radio_11"
        Me.Radio_12.Name = "Radio_12"
        Me.Radio_13.Name = "Radio_13"
        Me.Radio_14.Name = "Radio_14"
        Me.Radio_15.Name = "Radio_15"
        Me.Radio_16.Name = "Radio_16"
        Me.Radio_17.Name = "Radio_17"
        Me.Radio_18.Name = "Radio_18"
        Me.Radio_19.Name = "Radio_19"
        Me.Radio_2.Name = "Radio_2"
        Me.Radio_20.Name = "Radio_20"
        Me.Radio_21.Name = "Radio_21"
        Me.Radio_22.Name = "Radio_22"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_3.Name = "Radio_3"
        Me.Radio_4.Name = "Radio_4"
        Me.Radio_5.Name = "Radio_5"
        Me.Radio_6.Name = "Radio_6"
        Me.Radio_7.Name = "Radio_7"
        Me.Radio_8.Name = "Radio_8"
        Me.Radio_9.Name = "Radio_9"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButtonSlot10.Name = "RadioButtonSlot10"
        Me.RadioButtonSlot12.Name = "RadioButtonSlot12"
        Me.RadioButtonSlot14.Name = "RadioButtonSlot14"
        Me.RadioButtonSlot16.Name = "RadioButtonSlot16"
        Me.RadioButtonSlot18.Name = "RadioButtonSlot18"
        Me.RadioButtonSlot19.Name = "RadioButtonSlot19"
        Me.RadioButtonSlot20.Name = "RadioButtonSlot20"
        Me.RadioButtonSlot202.Name = "RadioButtonSlot202"
        Me.RadioButtonSlot22.Name = "RadioButtonSlot22"
        Me.RadioButtonSlot24.Name = "RadioButtonSlot24"
        Me.RadioButtonSlot26.Name = "RadioButtonSlot26"
        Me.RadioButtonSlot28.Name = "RadioButtonSlot28"
        Me.RadioButtonSlot30.Name = "RadioButtonSlot30"
        Me.RadioButtonSlot32.Name = "RadioButtonSlot32"
        Me.RadioButtonSlot34.Name = "RadioButtonSlot34"
        Me.RadioButtonSlot36.Name = "RadioButtonSlot36"
        Me.RadioButtonSlot38.Name = "RadioButtonSlot38"
        Me.RadioButtonSlot4.Name = "RadioButtonSlot4"
        Me.RadioButtonSlot40.Name = "RadioButtonSlot40"
        Me.RadioButtonSlot42.Name = "RadioButtonSlot42"
        Me.RadioButtonSlot44.Name = "RadioButtonSlot44"
        Me.RadioButtonSlot6.Name = "RadioButtonSlot6"
        Me.RadioButtonSlot8.Name = "RadioButtonSlot8"
        Me.radioExampleAuto.Name = "radioExampleAuto"
        Me.radioExampleCustom.Name = "radioExampleCustom"
        Me.rectangleShape1.Name = "rectangleShape1"
        Me.RectangleShapeSlot34.Name = "RectangleShapeSlot34"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.RightHeadingLine.Name = "RightHeadingLine"
        Me.RunButton.Name = "RunButton"
        Me.ScaleComboBox.Name = "ScaleComboBox"
        Me.SecondarySplitter.Name = "SecondarySplitter"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.Spin_AtRiskTableGLabelLineLengthI.Name = "Spin_AtRiskTableGLabelLineLengthI"
        Me.Spin_AtRiskTableGLabelLineWidthI.Name = "Spin_AtRiskTableGLabelLineWidthI"
        Me.Spin_AtRiskTableGroupIndent.Name = "Spin_AtRiskTableGroupIndent"
        Me.Spin_AtRiskTableMargInBetweenColumns.Name = "Spin_AtRiskTableMargInBetweenColumns"
        Me.Spin_AtRiskTableMarginBottom.Name = "Spin_AtRiskTableMarginBottom"
        Me.Spin_AtRiskTableMarginLeft.Name = "Spin_AtRiskTableMarginLeft"
        Me.Spin_AtRiskTableMarginRight.Name = "Spin_AtRiskTableMarginRight"
        Me.Spin_AtRiskTableMarginTop.Name = "Spin_AtRiskTableMarginTop"
        Me.Spin_AtRiskTableMargSymText.Name = "Spin_AtRiskTableMargSymText"
        Me.Spin_AtRiskTableShiftH.Name = "Spin_AtRiskTableShiftH"
        Me.Spin_AtRiskTableShiftV.Name = "Spin_AtRiskTableShiftV"
        Me.Spin_AtRiskTableSpacingAfter.Name = "Spin_AtRiskTableSpacingAfter"
        Me.Spin_AtRiskTableSpacingBefore.Name = "Spin_AtRiskTableSpacingBefore"
        Me.Spin_AtRiskTableTransparency.Name = "Spin_AtRiskTableTransparency"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_CensorSymShift.Name = "Spin_CensorSymShift"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_ExNumGroups.Name = "Spin_ExNumGroups"
        Me.Spin_FailureSymShift.Name = "Spin_FailureSymShift"
        Me.Spin_GLabelLineLength.Name = "Spin_GLabelLineLength"
        Me.Spin_GLabelLineLengthI.Name = "Spin_GLabelLineLengthI"
        Me.Spin_GLabelLineWidth.Name = "Spin_GLabelLineWidth"
        Me.Spin_GLabelLineWidthI.Name = "Spin_GLabelLineWidthI"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_GValueLineLength.Name = "Spin_GValueLineLength"
        Me.Spin_GValueLineWidth.Name = "Spin_GValueLineWidth"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendShiftH.Name = "Spin_LegendShiftH"
        Me.Spin_LegendShiftV.Name = "Spin_LegendShiftV"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_MainCLLineFillTransparency1G.Name = "Spin_MainCLLineFillTransparency1G"
        Me.Spin_MainLineFillTransparency1G.Name = "Spin_MainLineFillTransparency1G"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_SummaryMargInBottom.Name = "Spin_SummaryMargInBottom"
        Me.Spin_SummaryMargInLeft.Name = "Spin_SummaryMargInLeft"
        Me.Spin_SummaryMargInRight.Name = "Spin_SummaryMargInRight"
        Me.Spin_SummaryMargInTop.Name = "Spin_SummaryMargInTop"
        Me.Spin_TLabelLength.Name = "Spin_TLabelLength"
        Me.Spin_TLabelLengthI.Name = "Spin_TLabelLengthI"
        Me.Spin_TLabelWidth.Name = "Spin_TLabelWidth"
        Me.Spin_TLabelWidthI.Name = "Spin_TLabelWidthI"
        Me.Spin_TLabVSpace.Name = "Spin_TLabVSpace"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.spinAtRiskTableGLabelLineLengthI.Name = "spinAtRiskTableGLabelLineLengthI"
        Me.spinAtRiskTableGLabelLineWidthI.Name = "spinAtRiskTableGLabelLineWidthI"
        Me.spinAtRiskTableGroupIndent.Name = "spinAtRiskTableGroupIndent"
        Me.spinAtRiskTableMargInBetweenColumns.Name = "spinAtRiskTableMargInBetweenColumns"
        Me.spinAtRiskTableMarginBottom.Name = "spinAtRiskTableMarginBottom"
        Me.spinAtRiskTableMarginLeft.Name = "spinAtRiskTableMarginLeft"
        Me.spinAtRiskTableMarginRight.Name = "spinAtRiskTableMarginRight"
        Me.spinAtRiskTableMarginTop.Name = "spinAtRiskTableMarginTop"
        Me.spinAtRiskTableMargSymText.Name = "spinAtRiskTableMargSymText"
        Me.spinAtRiskTableShiftH.Name = "spinAtRiskTableShiftH"
        Me.spinAtRiskTableShiftV.Name = "spinAtRiskTableShiftV"
        Me.spinAtRiskTableSpacingAfter.Name = "spinAtRiskTableSpacingAfter"
        Me.spinAtRiskTableSpacingBefore.Name = "spinAtRiskTableSpacingBefore"
        Me.spinAtRiskTableTransparency.Name = "spinAtRiskTableTransparency"
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox122.Name = "SpinBox122"
        Me.SpinBox123.Name = "SpinBox123"
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox142.Name = "SpinBox142"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox46.Name = "SpinBox46"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox50.Name = "SpinBox50"
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox53.Name = "SpinBox53"
        Me.SpinBox54.Name = "SpinBox54"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox62.Name = "SpinBox62"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox72.Name = "SpinBox72"
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBoxSlot01.Name = "SpinBoxSlot01"
        Me.SpinBoxSlot104.Name = "SpinBoxSlot104"
        Me.SpinBoxSlot108.Name = "SpinBoxSlot108"
        Me.SpinBoxSlot20.Name = "SpinBoxSlot20"
        Me.SpinBoxSlot22.Name = "SpinBoxSlot22"
        Me.SpinBoxSlot23.Name = "SpinBoxSlot23"
        Me.SpinBoxSlot24.Name = "SpinBoxSlot24"
        Me.SpinBoxSlot25.Name = "SpinBoxSlot25"
        Me.SpinBoxSlot26.Name = "SpinBoxSlot26"
        Me.SpinBoxSlot28.Name = "SpinBoxSlot28"
        Me.SpinBoxSlot29.Name = "SpinBoxSlot29"
        Me.SpinBoxSlot36.Name = "SpinBoxSlot36"
        Me.SpinBoxSlot37.Name = "SpinBoxSlot37"
        Me.SpinBoxSlot39.Name = "SpinBoxSlot39"
        Me.SpinBoxSlot44.Name = "SpinBoxSlot44"
        Me.SpinBoxSlot51.Name = "SpinBoxSlot51"
        Me.spinCensorSymShift.Name = "spinCensorSymShift"
        Me.spinCommentAngle.Name = "spinCommentAngle"
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinDataHeight.Name = "spinDataHeight"
        Me.spinDataWidth.Name = "spinDataWidth"
        Me.spinExNumGroups.Name = "spinExNumGroups"
        Me.spinFailureSymShift.Name = "spinFailureSymShift"
        Me.spinGLabelLineLengthI.Name = "spinGLabelLineLengthI"
        Me.spinGLabelLineWidth.Name = "spinGLabelLineWidth"
        Me.spinGLabelLineWidthI.Name = "spinGLabelLineWidthI"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinGValueLineLength.Name = "spinGValueLineLength"
        Me.spinGValueLineWidth.Name = "spinGValueLineWidth"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.spinLegendShiftV.Name = "spinLegendShiftV"
        Me.spinMainCLLineFillTransparency1G.Name = "spinMainCLLineFillTransparency1G"
        Me.spinMainLineFillTransparency1G.Name = "spinMainLineFillTransparency1G"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.spinSummaryMargInBottom.Name = "spinSummaryMargInBottom"
        Me.spinSummaryMargInLeft.Name = "spinSummaryMargInLeft"
        Me.spinSummaryMargInRight.Name = "spinSummaryMargInRight"
        Me.spinSummaryMargInTop.Name = "spinSummaryMargInTop"
        Me.spinTLabVSpace.Name = "spinTLabVSpace"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton012.Name = "SplitButton012"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton022.Name = "SplitButton022"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton07.Name = "SplitButton07"
        Me.SplitButton08.Name = "SplitButton08"
        Me.SplitButton09.Name = "SplitButton09"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton13.Name = "SplitButton13"
        Me.SplitButton14.Name = "SplitButton14"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButtonSlot05.Name = "SplitButtonSlot05"
        Me.SplitButtonSlot40.Name = "SplitButtonSlot40"
        Me.SplitButtonSlot42.Name = "SplitButtonSlot42"
        Me.SplitButtonSlot72.Name = "SplitButtonSlot72"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.Tab1.Name = "Tab1"
        Me.Tab2.Name = "Tab2"
        Me.tabButton11.Name = "tabButton11"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabButton_13.Name = "TabButton_13"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.TabControl1.Name = "TabControl1"
        Me.tabControlNc1.Name = "tabControlNc1"
        Me.TabControlNC2.Name = "TabControlNC2"
        Me.TabControlNC3.Name = "TabControlNC3"
        Me.TabPage1.Name = "TabPage1"
        Me.tabPage11.Name = "tabPage11"
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage3.Name = "TabPage3"
        Me.tabPage3Alt.Name = "tabPage3Alt"
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage4Alt.Name = "tabPage4Alt"
        Me.TabPage5.Name = "TabPage5"
        Me.tabPage5Alt.Name = "tabPage5Alt"
        Me.TabPage6.Name = "TabPage6"
        Me.tabPage6Alt.Name = "tabPage6Alt"
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage9.Name = "TabPage9"
        Me.tabPage9Alt.Name = "tabPage9Alt"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_9.Name = "TabPage_9"
        Me.tabPageEight.Name = "tabPageEight"
        Me.TabPageFive.Name = "TabPageFive"
        Me.TabPageFour.Name = "TabPageFour"
        Me.TabPageOne.Name = "TabPageOne"
        Me.TabPageSix.Name = "TabPageSix"
        Me.TabPageSlot05.Name = "TabPageSlot05"
        Me.TabPageSlot07.Name = "TabPageSlot07"
        Me.TabPageThree.Name = "TabPageThree"
        Me.TabPageTwo.Name = "TabPageTwo"
        Me.tabPanel11.Name = "tabPanel11"
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPanel6.Name = "tabPanel6"
        Me.tabPanel9.Name = "tabPanel9"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox_AtRiskTableGLabelText.Name = "TextBox_AtRiskTableGLabelText"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.TextBox_LegendSeparator.Name = "TextBox_LegendSeparator"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.TextBox_LegendTitleTrend.Name = "TextBox_LegendTitleTrend"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.TextBox_XRefValsCustomLabel.Name = "TextBox_XRefValsCustomLabel"
        Me.TextBox_YRefValsCustomLabel.Name = "TextBox_YRefValsCustomLabel"
        Me.textBoxAtRiskTableGLabelText.Name = "textBoxAtRiskTableGLabelText"
        Me.textBoxComment.Name = "textBoxComment"
        Me.textBoxCommentLocationH.Name = "textBoxCommentLocationH"
        Me.textBoxCommentLocationV.Name = "textBoxCommentLocationV"
        Me.textBoxLegendSeparator.Name = "textBoxLegendSeparator"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
        Me.textBoxLegendTitleTrend.Name = "textBoxLegendTitleTrend"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.TextBoxSlot02.Name = "TextBoxSlot02"
        Me.TextBoxSlot100.Name = "TextBoxSlot100"
        Me.TextBoxSlot102.Name = "TextBoxSlot102"
        Me.TextBoxSlot54.Name = "TextBoxSlot54"
        Me.TextBoxSlot55.Name = "TextBoxSlot55"
        Me.TextBoxSlot58.Name = "TextBoxSlot58"
        Me.TextBoxSlot62.Name = "TextBoxSlot62"
        Me.TextBoxSlot66.Name = "TextBoxSlot66"
        Me.TextBoxSlot70.Name = "TextBoxSlot70"
        Me.TextBoxSlot98.Name = "TextBoxSlot98"
        Me.textBoxXRefValsCustomLabel.Name = "textBoxXRefValsCustomLabel"
        Me.textBoxYRefValsCustomLabel.Name = "textBoxYRefValsCustomLabel"
        Me.Title1FirstPanel.Name = "Title1FirstPanel"
        Me.Title2FourthPanel.Name = "Title2FourthPanel"
        Me.Title2SecondOptionButton.Name = "Title2SecondOptionButton"
        Me.TitleLabelOptionButton.Name = "TitleLabelOptionButton"
        Me.TMS6_1.Name = "TMS6_1"
        Me.TMS6_10.Name = "TMS6_10"
        Me.TMS6_11.Name = "TMS6_11"
        Me.TMS6_2.Name = "TMS6_2"
        Me.TMS6_3.Name = "TMS6_3"
        Me.TMS6_4.Name = "TMS6_4"
        Me.TMS6_5.Name = "TMS6_5"
        Me.TMS6_6.Name = "TMS6_6"
        Me.TMS6_7.Name = "TMS6_7"
        Me.TMS6_8.Name = "TMS6_8"
        Me.TMS6_9.Name = "TMS6_9"
        Me.tms6Item10.Name = "tms6Item10"
        Me.tms6Item11.Name = "tms6Item11"
        Me.tms6Item2.Name = "tms6Item2"
        Me.tms6Item3.Name = "tms6Item3"
        Me.tms6Item4.Name = "tms6Item4"
        Me.tms6Item5.Name = "tms6Item5"
        Me.tms6Item6.Name = "tms6Item6"
        Me.tms6Item7.Name = "tms6Item7"
        Me.tms6Item8.Name = "tms6Item8"
        Me.tms6Item9.Name = "tms6Item9"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.TopHeadingLine.Name = "TopHeadingLine"
        Me.TSM2_1.Name = "TSM2_1"
        Me.TSM2_10.Name = "TSM2_10"
        Me.TSM2_11.Name = "TSM2_11"
        Me.TSM2_2.Name = "TSM2_2"
        Me.TSM2_3.Name = "TSM2_3"
        Me.TSM2_4.Name = "TSM2_4"
        Me.TSM2_5.Name = "TSM2_5"
        Me.TSM2_6.Name = "TSM2_6"
        Me.TSM2_7.Name = "TSM2_7"
        Me.TSM2_8.Name = "TSM2_8"
        Me.TSM2_9.Name = "TSM2_9"
        Me.tsm2Item1.Name = "tsm2Item1"
        Me.tsm2Item10.Name = "tsm2Item10"
        Me.tsm2Item11.Name = "tsm2Item11"
        Me.tsm2Item2.Name = "tsm2Item2"
        Me.tsm2Item3.Name = "tsm2Item3"
        Me.tsm2Item4.Name = "tsm2Item4"
        Me.tsm2Item5.Name = "tsm2Item5"
        Me.tsm2Item6.Name = "tsm2Item6"
        Me.tsm2Item7.Name = "tsm2Item7"
        Me.tsm2Item8.Name = "tsm2Item8"
        Me.tsm2Item9.Name = "tsm2Item9"
        Me.Underline1.Name = "Underline1"
        Me.Underline2.Name = "Underline2"
        Me.Underline3.Name = "Underline3"
        Me.Underline5.Name = "Underline5"
        Me.XRefLabelsPanel.Name = "XRefLabelsPanel"
        Me.FormBackPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.FormBackPanel)
        Me.MainTabControl.TabPages.Add(Me.Tab1)
        Me.MainTabControl.TabPages.Add(Me.Tab2)
        Me.MainTabControl.TabPages.Add(Me.TabPage1)
        Me.MainTabControl.TabPages.Add(Me.tabPage11)
        Me.MainTabControl.TabPages.Add(Me.TabPage16)
        Me.MainTabControl.TabPages.Add(Me.TabPage17)
        Me.MainTabControl.TabPages.Add(Me.TabPage18)
        Me.MainTabControl.TabPages.Add(Me.TabPage2)
        Me.MainTabControl.TabPages.Add(Me.TabPage3)
        Me.MainTabControl.TabPages.Add(Me.tabPage3Alt)
        Me.MainTabControl.TabPages.Add(Me.tabPage4)
        Me.MainTabControl.TabPages.Add(Me.tabPage4Alt)
        Me.MainTabControl.TabPages.Add(Me.TabPage5)
        Me.MainTabControl.TabPages.Add(Me.tabPage5Alt)
        Me.MainTabControl.TabPages.Add(Me.TabPage6)
        Me.MainTabControl.TabPages.Add(Me.tabPage6Alt)
        Me.MainTabControl.TabPages.Add(Me.TabPage7)
        Me.MainTabControl.TabPages.Add(Me.TabPage8)
        Me.MainTabControl.TabPages.Add(Me.TabPage9)
        Me.MainTabControl.TabPages.Add(Me.tabPage9Alt)
        Me.MainTabControl.TabPages.Add(Me.TabPage_1)
        Me.MainTabControl.TabPages.Add(Me.TabPage_10)
        Me.MainTabControl.TabPages.Add(Me.TabPage_11)
        Me.MainTabControl.TabPages.Add(Me.TabPage_12)
        Me.MainTabControl.TabPages.Add(Me.TabPage_13)
        Me.MainTabControl.TabPages.Add(Me.TabPage_2)
        Me.MainTabControl.TabPages.Add(Me.TabPage_3)
        Me.MainTabControl.TabPages.Add(Me.TabPage_4)
        Me.MainTabControl.TabPages.Add(Me.TabPage_5)
        Me.MainTabControl.TabPages.Add(Me.TabPage_6)
        Me.MainTabControl.TabPages.Add(Me.TabPage_7)
        Me.MainTabControl.TabPages.Add(Me.TabPage_8)
        Me.MainTabControl.TabPages.Add(Me.TabPage_9)
        Me.MainTabControl.TabPages.Add(Me.tabPageEight)
        Me.MainTabControl.TabPages.Add(Me.TabPageFive)
        Me.MainTabControl.TabPages.Add(Me.TabPageFour)
        Me.MainTabControl.TabPages.Add(Me.TabPageOne)
        Me.MainTabControl.TabPages.Add(Me.TabPageSix)
        Me.MainTabControl.TabPages.Add(Me.TabPageSlot05)
        Me.MainTabControl.TabPages.Add(Me.TabPageSlot07)
        Me.MainTabControl.TabPages.Add(Me.TabPageThree)
        Me.MainTabControl.TabPages.Add(Me.TabPageTwo)
        Me.FormBackPanel.Controls.Add(Me.MainTabControl)
        Me.tabPage11.Controls.Add(Me.tabPanel11)
        Me.TabPage3.Controls.Add(Me.tabPanel3)
        Me.tabPage4.Controls.Add(Me.tabPanel4)
        Me.TabPage6.Controls.Add(Me.tabPanel6)
        Me.TabPage9.Controls.Add(Me.tabPanel9)
        Me.shapeContainer2.Shapes.Add(Me.rectangleShape1)
        Me.shapeContainer2.Shapes.Add(Me.RectangleShapeSlot34)
        Me.Name = "KMPlotFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMenuItem, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetApplyButton() As RenlevoControls.ButtonNC
        Return ApplyButton
    End Function

    Friend Function GetCheckedList1() As System.Windows.Forms.CheckedListBox
        Return CheckedList1
    End Function

    Friend Function GetCheckedList2() As System.Windows.Forms.CheckedListBox
        Return CheckedList2
    End Function

    Friend Function GetCheckedList3() As System.Windows.Forms.CheckedListBox
        Return CheckedList3
    End Function

    Friend Function GetCheckedList4() As System.Windows.Forms.CheckedListBox
        Return CheckedList4
    End Function

    Friend Function GetCheckedList5() As System.Windows.Forms.CheckedListBox
        Return CheckedList5
    End Function

    Friend Function GetCheckedList7() As System.Windows.Forms.CheckedListBox
        Return CheckedList7
    End Function

    Friend Function GetCheckedListBoxSlot07() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxSlot07
    End Function

    Friend Function GetPanelSlot33() As RenlevoControls.PanelNC
        Return PanelSlot33
    End Function

    Friend Function GetPanelSlot38() As RenlevoControls.PanelNC
        Return PanelSlot38
    End Function

    Friend Function GetSpinBox11() As RenlevoControls.SpinBoxNC
        Return SpinBox11
    End Function

    Friend Function GetSplitButton01() As RenlevoControls.SplitButton
        Return SplitButton01
    End Function

    Friend Function GetSplitButton012() As RenlevoControls.SplitButton
        Return SplitButton012
    End Function

    Friend Function GetSplitButton02() As RenlevoControls.SplitButton
        Return SplitButton02
    End Function

    Friend Function GetSplitButton022() As RenlevoControls.SplitButton
        Return SplitButton022
    End Function

    Friend Function GetSplitButton03() As RenlevoControls.SplitButton
        Return SplitButton03
    End Function

    Friend Function GetSplitButton04() As RenlevoControls.SplitButton
        Return SplitButton04
    End Function

    Friend Function GetSplitButton05() As RenlevoControls.SplitButton
        Return SplitButton05
    End Function

    Friend Function GetSplitButton06() As RenlevoControls.SplitButton
        Return SplitButton06
    End Function

    Friend Function GetSplitButton07() As RenlevoControls.SplitButton
        Return SplitButton07
    End Function

    Friend Function GetSplitButton08() As RenlevoControls.SplitButton
        Return SplitButton08
    End Function

    Friend Function GetSplitButton09() As RenlevoControls.SplitButton
        Return SplitButton09
    End Function

    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function

    Friend Function GetSplitButton10() As RenlevoControls.SplitButton
        Return SplitButton10
    End Function

    Friend Function GetSplitButton12() As RenlevoControls.SplitButton
        Return SplitButton12
    End Function

    Friend Function GetSplitButton13() As RenlevoControls.SplitButton
        Return SplitButton13
    End Function

    Friend Function GetSplitButton14() As RenlevoControls.SplitButton
        Return SplitButton14
    End Function

    Friend Function GetSplitButton2() As RenlevoControls.SplitButton
        Return SplitButton2
    End Function

    Friend Function GetSplitButton22() As RenlevoControls.SplitButton
        Return SplitButton22
    End Function

    Friend Function GetSplitButton3() As RenlevoControls.SplitButton
        Return SplitButton3
    End Function

    Friend Function GetSplitButton4() As RenlevoControls.SplitButton
        Return SplitButton4
    End Function

    Friend Function GetSplitButton5() As RenlevoControls.SplitButton
        Return SplitButton5
    End Function

    Friend Function GetSplitButton6() As RenlevoControls.SplitButton
        Return SplitButton6
    End Function

    Friend Function GetSplitButtonSlot05() As RenlevoControls.SplitButton
        Return SplitButtonSlot05
    End Function

    Friend Function GetSplitButtonSlot40() As RenlevoControls.SplitButton
        Return SplitButtonSlot40
    End Function

    Friend Function GetSplitButtonSlot42() As RenlevoControls.SplitButton
        Return SplitButtonSlot42
    End Function

    Friend Function GetSplitButtonSlot72() As RenlevoControls.SplitButton
        Return SplitButtonSlot72
    End Function
End Class
End Namespace
