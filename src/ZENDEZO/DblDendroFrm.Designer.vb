Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelTickLabelsVertHeatmap As RenlevoControls.PanelNC
    Friend WithEvents btnVarsLowerAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnRowsLowerAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelTickLabelsHortHeatmap As RenlevoControls.PanelNC
    Friend WithEvents panelLabelHortDendro As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutLabelRowsDendro As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutLabelVarsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutTickLabelRowsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelLabelHortHeatmap As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutLabelRowsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents btnFontLabelRowsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents panelLabelVertDendro As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutLabelVarsDendro As RenlevoControls.ButtonNC
    Friend WithEvents btnFontLabelVarsDendro As RenlevoControls.ButtonNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents btnVarsUpperAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnRowsUpperAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelTickLabelsVertDendro As RenlevoControls.PanelNC
    Friend WithEvents btnFontTickLabelsVarsDendro As RenlevoControls.ButtonNC
    Friend WithEvents panelTickLabelsHortDendro As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutTickLabelRowsDendro As RenlevoControls.ButtonNC
    Friend WithEvents btnFontTickLabelsRowsDendro As RenlevoControls.ButtonNC
    Friend WithEvents btnTickmarksRows As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panel12 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents label151 As RenlevoControls.LabelNC
    Friend WithEvents label160 As RenlevoControls.LabelNC
    Friend WithEvents label161 As RenlevoControls.LabelNC
    Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents ActionButton As RenlevoControls.ButtonNC
    Friend WithEvents AddLineButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis0LabelPanel As RenlevoControls.PanelNC
    Friend WithEvents Axis0RefPanel As RenlevoControls.PanelNC
    Friend WithEvents Axis0TickMinorPanel As RenlevoControls.PanelNC
    Friend WithEvents Axis1LinePanel As RenlevoControls.PanelNC
    Friend WithEvents Axis2LabelPanel As RenlevoControls.PanelNC
    Friend WithEvents Axis3GridMajorPanel As RenlevoControls.PanelNC
    Friend WithEvents Axis3LabelPanel As RenlevoControls.PanelNC
    Friend WithEvents Axis3RefPanel As RenlevoControls.PanelNC
    Friend WithEvents AxisTick1LineSB As RenlevoControls.SplitButton
    Friend WithEvents AxisTick2LineSB As RenlevoControls.SplitButton
    Friend WithEvents AxisTick3LineSB As RenlevoControls.SplitButton
    Friend WithEvents AxisTick4LineSB As RenlevoControls.SplitButton
    Friend WithEvents BackgroundFrameSB As RenlevoControls.SplitButton
    Friend WithEvents btnHeatMapColors As RenlevoControls.SplitButton
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button172 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button30 As RenlevoControls.ButtonNC
    Friend WithEvents Button302 As RenlevoControls.ButtonNC
    Friend WithEvents Button31 As RenlevoControls.ButtonNC
    Friend WithEvents Button312 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button342 As RenlevoControls.ButtonNC
    Friend WithEvents Button38 As RenlevoControls.ButtonNC
    Friend WithEvents Button382 As RenlevoControls.ButtonNC
    Friend WithEvents Button39 As RenlevoControls.ButtonNC
    Friend WithEvents Button392 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button40 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button622 As RenlevoControls.ButtonNC
    Friend WithEvents Button63 As RenlevoControls.ButtonNC
    Friend WithEvents Button64 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc16 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc23 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc24 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrange2 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange5 As RenlevoControls.ButtonOrange
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox012 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox023 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox072 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox162 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox34 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox362 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox41 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox46 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox48 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox49 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox50 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox51 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox74 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox76 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox78 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSecond As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot31 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot38 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedListBox19 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox20 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox21 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox23 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox24 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox25 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ClusterFillRowsPanel As RenlevoControls.PanelNC
    Friend WithEvents ClusterLineRowsPanel As RenlevoControls.PanelNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox052 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox19 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox21 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox92 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot39 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot41 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot48 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot51 As RenlevoControls.ComboBoxNC
    Friend WithEvents ContentSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents CopyButton As RenlevoControls.ButtonNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents DataWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents DetailPanel As RenlevoControls.PanelNC
    Friend WithEvents EnableCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents FirstCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents GridLine1Of0SB As RenlevoControls.SplitButton
    Friend WithEvents GridLine2line1IsSB As RenlevoControls.SplitButton
    Friend WithEvents GridLine2Of0SB As RenlevoControls.SplitButton
    Friend WithEvents GridLineAxis4MajorSB As RenlevoControls.SplitButton
    Friend WithEvents GridLineZero As RenlevoControls.SplitButton
    Friend WithEvents GroupLabelButton As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline70 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline88 As RenlevoControls.HeadingUnderline
    Friend WithEvents InnerPosRadio0 As RenlevoControls.RadioButtonNC
    Friend WithEvents InnerPosRadio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents InnerPosRadio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents InnerPosRadio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents InnerPosRadio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents InnerPosRadio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents InnerPosRadio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents InnerPosRadio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents InnerPosRadio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents ItemList As RenlevoControls.ListBoxNC
    Friend WithEvents Label032 As RenlevoControls.LabelNC
    Friend WithEvents LegendFormatButton As RenlevoControls.ButtonNC
    Friend WithEvents LegendFrameLineSB As RenlevoControls.SplitButton
    Friend WithEvents LegFill2_1 As RenlevoControls.TextBoxNC
    Friend WithEvents LegFill_1 As RenlevoControls.TextBoxNC
    Friend WithEvents LegFrameFill_1 As RenlevoControls.TextBoxNC
    Friend WithEvents LegLineColor_1 As RenlevoControls.TextBoxNC
    Friend WithEvents LineNonClusterHorSB As RenlevoControls.SplitButton
    Friend WithEvents LineNonClusterVertSB As RenlevoControls.SplitButton
    Friend WithEvents LineOpMnu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinePanel As RenlevoControls.PanelNC
    Friend WithEvents LineSplitButton As RenlevoControls.SplitButton
    Friend WithEvents LineThickness41CB As RenlevoControls.ComboBoxNC
    Friend WithEvents LineThickness41SB As RenlevoControls.SplitButton
    Friend WithEvents LineX1TextBox As RenlevoControls.TextBoxNC
    Friend WithEvents LineX2TextBox As RenlevoControls.TextBoxNC
    Friend WithEvents LineY1TextBox As RenlevoControls.TextBoxNC
    Friend WithEvents LineY2TextBox As RenlevoControls.TextBoxNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents NextButton As RenlevoControls.ButtonNC
    Friend WithEvents NonClusterFillRowsPanel As RenlevoControls.PanelNC
    Friend WithEvents NonClusterLineRowsPanel As RenlevoControls.PanelNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents OptionCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents OuterPosRadio0 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents OuterPosRadio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel012 As RenlevoControls.PanelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents Panel033 As RenlevoControls.PanelNC
    Friend WithEvents Panel042 As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Panel052 As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel062 As RenlevoControls.PanelNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents Panel082 As RenlevoControls.PanelNC
    Friend WithEvents Panel083 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel092 As RenlevoControls.PanelNC
    Friend WithEvents Panel100 As RenlevoControls.PanelNC
    Friend WithEvents Panel1022 As RenlevoControls.PanelNC
    Friend WithEvents Panel104 As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel132 As RenlevoControls.PanelNC
    Friend WithEvents Panel142 As RenlevoControls.PanelNC
    Friend WithEvents Panel26 As RenlevoControls.PanelNC
    Friend WithEvents Panel27 As RenlevoControls.PanelNC
    Friend WithEvents Panel29 As RenlevoControls.PanelNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents Panel36 As RenlevoControls.PanelNC
    Friend WithEvents Panel37 As RenlevoControls.PanelNC
    Friend WithEvents Panel98 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc As RenlevoControls.PanelNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSecond As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot30 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot34 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot35 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot54 As RenlevoControls.PanelNC
    Friend WithEvents PreviewPictureBox As RenlevoControls.PictureBoxNC
    Friend WithEvents PreviousButton As RenlevoControls.ButtonNC
    Friend WithEvents RadioButton02 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton03 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton04 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton05 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton06 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton07 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton08 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton09 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC2 As RenlevoControls.RadioButtonNC
    Friend WithEvents SelectorComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SettingsTab As System.Windows.Forms.TabPage
    Friend WithEvents Shape05 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Shape06 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Shape07 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Shape08 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents ShowCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SidePanel2 As RenlevoControls.PanelNC
    Friend WithEvents SLabCustomFontCB As RenlevoControls.CheckBoxNC
    Friend WithEvents SLabCustomLayoutCB As RenlevoControls.CheckBoxNC
    Friend WithEvents SortCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents SourceList As RenlevoControls.ListBoxNC
    Friend WithEvents SpinBox012 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox022 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox86 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxGroupSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxLegendMargin As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcFifth As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcFourth As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSecond As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcThird As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNumRows As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot21 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot47 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinGroupSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitAction As RenlevoControls.SplitButton
    Friend WithEvents SplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton27 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton28 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton32 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton54 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSecond As RenlevoControls.SplitButton
    Friend WithEvents SymbolSizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox18 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox20 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox22 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox28 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox35 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox40 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox42 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox46 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox60 As RenlevoControls.TextBoxNC
    Friend WithEvents Title1Item0CB As RenlevoControls.CheckBoxNC
    Friend WithEvents Title1Item1CB As RenlevoControls.CheckBoxNC
    Friend WithEvents Title2Item0CB As RenlevoControls.CheckBoxNC
    Friend WithEvents Title2Item1CB As RenlevoControls.CheckBoxNC
    Friend WithEvents ToolButton As RenlevoControls.ButtonNC
    Friend WithEvents ubaFLegInBC As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInBL As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInBR As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInLB As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInLC As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInLT As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInBL As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInLB As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInLC As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInLT As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInRB As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInRC As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInTC As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInTL As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInPInTR As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInRB As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInRC As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInRT As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInTC As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInTL As RenlevoControls.RadioButtonNC
    Friend WithEvents ubaFLegInTR As RenlevoControls.RadioButtonNC
    Friend WithEvents VLabCustomFontPanel As RenlevoControls.PanelNC
    Friend WithEvents VLabCustomLengthCB As RenlevoControls.CheckBoxNC
    Friend WithEvents VLabCustomLengthPanel As RenlevoControls.PanelNC
    Friend WithEvents VLabCustomWidthCB As RenlevoControls.CheckBoxNC
    Friend WithEvents ZoomInButton As RenlevoControls.ButtonNC
    Friend WithEvents ZoomOutButton As RenlevoControls.ButtonNC

    Friend Function GetActionButton() As RenlevoControls.ButtonNC
        Return ActionButton
    End Function
    Friend Function GetButton042() As RenlevoControls.ButtonNC
        Return Button042
    End Function
    Friend Function GetButton34() As RenlevoControls.ButtonNC
        Return Button34
    End Function
    Friend Function GetButtonNC2() As RenlevoControls.ButtonNC
        Return ButtonNC2
    End Function
    Friend Function GetButtonNC6() As RenlevoControls.ButtonNC
        Return ButtonNC6
    End Function
    Friend Function GetCheckedListBox19() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox19
    End Function
    Friend Function GetCheckedListBox20() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox20
    End Function
    Friend Function GetCheckedListBox21() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox21
    End Function
    Friend Function GetCheckedListBox23() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox23
    End Function
    Friend Function GetCheckedListBox24() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox24
    End Function
    Friend Function GetCheckedListBox25() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox25
    End Function
    Friend Function GetComboBox02() As RenlevoControls.ComboBoxNC
        Return ComboBox02
    End Function
    Friend Function GetComboBox25() As RenlevoControls.ComboBoxNC
        Return ComboBox25
    End Function
    Friend Function GetContentSplitter() As System.Windows.Forms.SplitContainer
        Return ContentSplitter
    End Function
    Friend Function GetLabel032() As RenlevoControls.LabelNC
        Return Label032
    End Function
    Friend Function GetPanel012() As RenlevoControls.PanelNC
        Return Panel012
    End Function
    Friend Function GetPanel02() As RenlevoControls.PanelNC
        Return Panel02
    End Function
    Friend Function GetPanel03() As RenlevoControls.PanelNC
        Return Panel03
    End Function
    Friend Function GetPanel042() As RenlevoControls.PanelNC
        Return Panel042
    End Function
    Friend Function GetPanel052() As RenlevoControls.PanelNC
        Return Panel052
    End Function
    Friend Function GetPanel06() As RenlevoControls.PanelNC
        Return Panel06
    End Function
    Friend Function GetPanel07() As RenlevoControls.PanelNC
        Return Panel07
    End Function
    Friend Function GetPanel082() As RenlevoControls.PanelNC
        Return Panel082
    End Function
    Friend Function GetPanel09() As RenlevoControls.PanelNC
        Return Panel09
    End Function
    Friend Function GetPanel104() As RenlevoControls.PanelNC
        Return Panel104
    End Function
    Friend Function GetPanel112() As RenlevoControls.PanelNC
        Return Panel112
    End Function
    Friend Function GetPanel142() As RenlevoControls.PanelNC
        Return Panel142
    End Function
    Friend Function GetPanel3() As RenlevoControls.PanelNC
        Return panel3
    End Function
    Friend Function GetPanel36() As RenlevoControls.PanelNC
        Return Panel36
    End Function
    Friend Function GetPanel9() As RenlevoControls.PanelNC
        Return Panel9
    End Function
    Friend Function GetRadioButton02() As RenlevoControls.RadioButtonNC
        Return RadioButton02
    End Function
    Friend Function GetRadioButton03() As RenlevoControls.RadioButtonNC
        Return RadioButton03
    End Function
    Friend Function GetRadioButton04() As RenlevoControls.RadioButtonNC
        Return RadioButton04
    End Function
    Friend Function GetRadioButton05() As RenlevoControls.RadioButtonNC
        Return RadioButton05
    End Function
    Friend Function GetRadioButton06() As RenlevoControls.RadioButtonNC
        Return RadioButton06
    End Function
    Friend Function GetRadioButton07() As RenlevoControls.RadioButtonNC
        Return RadioButton07
    End Function
    Friend Function GetRadioButtonNC1() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC1
    End Function
    Friend Function GetRadioButtonNC2() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC2
    End Function
    Friend Function GetSourceList() As RenlevoControls.ListBoxNC
        Return SourceList
    End Function
    Friend Function GetSpinBox09() As RenlevoControls.SpinBoxNC
        Return SpinBox09
    End Function
    Friend Function GetSpinBox1() As RenlevoControls.SpinBoxNC
        Return SpinBox1
    End Function
    Friend Function GetSpinBox12() As RenlevoControls.SpinBoxNC
        Return SpinBox12
    End Function
    Friend Function GetSpinBox15() As RenlevoControls.SpinBoxNC
        Return SpinBox15
    End Function
    Friend Function GetSpinBox2() As RenlevoControls.SpinBoxNC
        Return SpinBox2
    End Function
    Friend Function GetSpinBox24() As RenlevoControls.SpinBoxNC
        Return SpinBox24
    End Function
    Friend Function GetSpinBox28() As RenlevoControls.SpinBoxNC
        Return SpinBox28
    End Function
    Friend Function GetSpinBox30() As RenlevoControls.SpinBoxNC
        Return SpinBox30
    End Function
    Friend Function GetSpinBoxSlot36() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot36
    End Function
    Friend Function GetSplitButton54() As RenlevoControls.SplitButton
        Return SplitButton54
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function
    Friend Function GetTextBox18() As RenlevoControls.TextBoxNC
        Return TextBox18
    End Function
    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function
    Friend Function GetTextBox20() As RenlevoControls.TextBoxNC
        Return TextBox20
    End Function
    Friend Function GetTextBox22() As RenlevoControls.TextBoxNC
        Return TextBox22
    End Function
    Friend Function GetTextBox28() As RenlevoControls.TextBoxNC
        Return TextBox28
    End Function
    Friend Function GetTextBox35() As RenlevoControls.TextBoxNC
        Return TextBox35
    End Function
    Friend Function GetTextBox40() As RenlevoControls.TextBoxNC
        Return TextBox40
    End Function
    Friend Function GetTextBox42() As RenlevoControls.TextBoxNC
        Return TextBox42
    End Function
    Friend Function GetTextBox46() As RenlevoControls.TextBoxNC
        Return TextBox46
    End Function
    Friend Function GetTextBox60() As RenlevoControls.TextBoxNC
        Return TextBox60
    End Function
    Friend Sub SetSourceList(ByVal value As RenlevoControls.ListBoxNC)
        SourceList = value
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.cmdGridMajorColor1Plus = New RenlevoControls.SplitButton()
        Me.cmdGridMajorColor2Plus = New RenlevoControls.SplitButton()
        Me.cmdGridMajorColor3Plus = New RenlevoControls.SplitButton()
        Me.cmdGridMajorColor4Plus = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.cmdGridMinorColor2Plus = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.cmdGridLine1Color2Plus = New RenlevoControls.SplitButton()
        Me.cmdGridLine2Color1Plus = New RenlevoControls.SplitButton()
        Me.cmdGridLine2Color2Plus = New RenlevoControls.SplitButton()
        Me.cmddBackgroundColorPlus = New RenlevoControls.SplitButton()
        Me.cmdLegendFramePlus = New RenlevoControls.SplitButton()
        Me.cmdSeriesColor1Plus = New RenlevoControls.SplitButton()
        Me.cboSeries1 = New System.Windows.Forms.CheckedListBox()
        Me.SplitButton25 = New RenlevoControls.SplitButton()
        Me.cmDNonClusterLineColorPlus = New RenlevoControls.SplitButton()
        Me.cmDNonClusterLineColorVarsPlus = New RenlevoControls.SplitButton()
        Me.cmdColorBox1Plus = New RenlevoControls.SplitButton()
        Me.cmdColorBox2Plus = New RenlevoControls.SplitButton()
        Me.cmdBackgroundInteriorFillPlus = New RenlevoControls.SplitButton()
        Me.cmdInteriorFillPlus = New RenlevoControls.SplitButton()
        Me.cmdLegendFillPlus = New RenlevoControls.SplitButton()
        Me.cmdMissingValueFillPlus = New RenlevoControls.SplitButton()
        Me.cboSymbolNum5Plus = New RenlevoControls.SplitButton()
        Me.cboSymbolSeries5Plus = New System.Windows.Forms.CheckedListBox()
        Me._tsmItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me._spinNumRows = New RenlevoControls.SpinBoxNC()
        Me._tabPage4Legacy = New System.Windows.Forms.TabPage()
        Me._tabPage8Legacy = New System.Windows.Forms.TabPage()
        Me._radio5 = New RenlevoControls.RadioButtonNC()
        Me._radio14 = New RenlevoControls.RadioButtonNC()
        Me._radio9 = New RenlevoControls.RadioButtonNC()
        Me._radio4 = New RenlevoControls.RadioButtonNC()
        Me._radio18 = New RenlevoControls.RadioButtonNC()
        Me._radio13 = New RenlevoControls.RadioButtonNC()
        Me._radio8 = New RenlevoControls.RadioButtonNC()
        Me._radio21 = New RenlevoControls.RadioButtonNC()
        Me._radio20 = New RenlevoControls.RadioButtonNC()
        Me._radio19 = New RenlevoControls.RadioButtonNC()
        Me._radio3 = New RenlevoControls.RadioButtonNC()
        Me._radio2 = New RenlevoControls.RadioButtonNC()
        Me._radio1 = New RenlevoControls.RadioButtonNC()
        Me._radio17 = New RenlevoControls.RadioButtonNC()
        Me._radio16 = New RenlevoControls.RadioButtonNC()
        Me._radio15 = New RenlevoControls.RadioButtonNC()
        Me._radio12 = New RenlevoControls.RadioButtonNC()
        Me._radio11 = New RenlevoControls.RadioButtonNC()
        Me._radio10 = New RenlevoControls.RadioButtonNC()
        Me._radio7 = New RenlevoControls.RadioButtonNC()
        Me._radio6 = New RenlevoControls.RadioButtonNC()
        Me._spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me._btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me._textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me._textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me._textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me._textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me._btnRefLine = New RenlevoControls.SplitButton()
        Me._btnAddLine = New RenlevoControls.ButtonNC()
        Me.labelNc14 = New RenlevoControls.LabelNC()
        Me.labelNc47 = New RenlevoControls.LabelNC()
        Me.labelNc48 = New RenlevoControls.LabelNC()
        Me.labelNc49 = New RenlevoControls.LabelNC()
        Me.labelNc46 = New RenlevoControls.LabelNC()
        Me.panelNc129 = New RenlevoControls.PanelNC()
        Me.btnAddComment = New RenlevoControls.ButtonNC()
        Me.panelNc131 = New RenlevoControls.PanelNC()
        Me.btnCommentFont = New RenlevoControls.ButtonNC()
        Me.textBoxComment = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.label170 = New RenlevoControls.LabelNC()
        Me.spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.label172 = New RenlevoControls.LabelNC()
        Me.btnAddSymbol = New RenlevoControls.ButtonNC()
        Me.panelNc73 = New RenlevoControls.PanelNC()
        Me.labelNc50 = New RenlevoControls.LabelNC()
        Me.labelNc51 = New RenlevoControls.LabelNC()
        Me.textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me.labelNc53 = New RenlevoControls.LabelNC()
        Me.textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me.labelNc55 = New RenlevoControls.LabelNC()
        Me.labelNc57 = New RenlevoControls.LabelNC()
        Me.labelNc59 = New RenlevoControls.LabelNC()
        Me.btnRefSym = New RenlevoControls.SplitButton()
        Me.headingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.label176 = New RenlevoControls.LabelNC()
        Me.textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me.btnGLabelFont = New RenlevoControls.ButtonNC()
        Me.btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.tabPage16Legacy = New System.Windows.Forms.TabPage()
        Me.panel2 = New RenlevoControls.PanelNC()
        Me.headingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.panel5 = New RenlevoControls.PanelNC()
        Me.label179 = New RenlevoControls.LabelNC()
        Me.label180 = New RenlevoControls.LabelNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.headingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.label173 = New RenlevoControls.LabelNC()
        Me.dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.panelNc78 = New RenlevoControls.PanelNC()
        Me.panelNc82 = New RenlevoControls.PanelNC()
        Me.panelNc86 = New RenlevoControls.PanelNC()
        Me.panelNc85 = New RenlevoControls.PanelNC()
        Me.panelNc84 = New RenlevoControls.PanelNC()
        Me.panelNc92 = New RenlevoControls.PanelNC()
        Me.panel13 = New RenlevoControls.PanelNC()
        Me.label202 = New RenlevoControls.LabelNC()
        Me._comboLegend = New RenlevoControls.ComboBoxNC()
        Me._btnLegendFont = New RenlevoControls.ButtonNC()
        Me._btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me._checkLegend = New RenlevoControls.CheckBoxNC()
        Me._checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me._btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me._btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me._comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me._checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me._comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me._comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me._checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me._checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me._comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me._btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me._btnInteriorFill = New RenlevoControls.SplitButton()
        Me._btnBackgroundFill = New RenlevoControls.SplitButton()
        Me._btnFontLabelVarsHeatmap = New RenlevoControls.ButtonNC()
        Me._btnFontLabelRowsDendro = New RenlevoControls.ButtonNC()
        Me._checkLabelRowsHeatmap = New RenlevoControls.CheckBoxNC()
        Me._checkLabelVarsDendro = New RenlevoControls.CheckBoxNC()
        Me._checkLabelVarsHeatmap = New RenlevoControls.CheckBoxNC()
        Me._checkVarsUpperLine = New RenlevoControls.CheckBoxNC()
        Me._checkVarsLowerLine = New RenlevoControls.CheckBoxNC()
        Me._btnTickmarkVars = New RenlevoControls.ButtonNC()
        Me._btnFontTickLabelsVarsHeatmap = New RenlevoControls.ButtonNC()
        Me._btnFontTickLabelsRowsHeatmap = New RenlevoControls.ButtonNC()
        Me._tabPage5 = New System.Windows.Forms.TabPage()
        Me._tabButton11 = New RenlevoControls.ButtonOrange()
        Me._tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me._checkTickmarksVars = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelVarsDendro = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelVarsHeatmap = New RenlevoControls.CheckBoxNC()
        Me._checkRowsLowerLine = New RenlevoControls.CheckBoxNC()
        Me._checkRowsUpperLine = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelRowsHeatmap = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelRowsDendro = New RenlevoControls.CheckBoxNC()
        Me._checkTickmarksRows = New RenlevoControls.CheckBoxNC()
        Me._checkLabelRowsDendro = New RenlevoControls.CheckBoxNC()
        Me._checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me._panelPicBox = New RenlevoControls.PanelNC()
        Me._checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me._panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me._btnExHide = New RenlevoControls.ButtonNC()
        Me._btnDetach = New RenlevoControls.ButtonNC()
        Me._dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me._richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me._menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me._toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnuFileSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me._panelHelp = New RenlevoControls.PanelNC()
        Me._menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me._btnHelp = New RenlevoControls.ButtonOrange()
        Me._tabPage17 = New System.Windows.Forms.TabPage()
        Me._tabButton18 = New RenlevoControls.ButtonOrange()
        Me._tabPanel17 = New RenlevoControls.PanelLabelTop()
        Me._tabPage18 = New System.Windows.Forms.TabPage()
        Me._tabPanel18 = New RenlevoControls.PanelLabelTop()
        Me.dropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnVLabelShift = New RenlevoControls.ButtonNC()
        Me.btnVLabelFont = New RenlevoControls.ButtonNC()
        Me.dropDownSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelFont = New RenlevoControls.ButtonNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.labelNc97 = New RenlevoControls.LabelNC()
        Me.dropDownGradientLegendTitleLocation = New RenlevoControls.ComboBoxNC()
        Me.labelNc95 = New RenlevoControls.LabelNC()
        Me.dropDownGradientLegendTitleOrientation = New RenlevoControls.ComboBoxNC()
        Me.comboGradientLegendTitle = New RenlevoControls.ComboBoxNC()
        Me.btnGradientLegendTitleFont = New RenlevoControls.ButtonNC()
        Me.labelNc91 = New RenlevoControls.LabelNC()
        Me.spinGradientLegendWidth = New RenlevoControls.SpinBoxNC()
        Me.labelNc89 = New RenlevoControls.LabelNC()
        Me.labelNc81 = New RenlevoControls.LabelNC()
        Me.checkGradientLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.dropDownGradientLegendLocation = New RenlevoControls.ComboBoxNC()
        Me.checkGradientLegendLabels = New RenlevoControls.CheckBoxNC()
        Me.checkShowGradientLegend = New RenlevoControls.CheckBoxNC()
        Me.panelNc57 = New RenlevoControls.PanelNC()
        Me.panelNonClusteredVars = New RenlevoControls.PanelNC()
        Me.spinNonClusteredTransparencyVars = New RenlevoControls.SpinBoxNC()
        Me.labelNc82 = New RenlevoControls.LabelNC()
        Me.btnNonClusteredFillVars = New RenlevoControls.SplitButton()
        Me.headingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.checkNonClusteredFillVars = New RenlevoControls.CheckBoxNC()
        Me.panelDendroFillsVars = New RenlevoControls.PanelNC()
        Me.btnDendroFillsVars = New RenlevoControls.ButtonNC()
        Me.checkDendroFillVars = New RenlevoControls.CheckBoxNC()
        Me.panelNc54 = New RenlevoControls.PanelNC()
        Me.panelNonClusterLinesVars = New RenlevoControls.PanelNC()
        Me.btnNonClusterLinesVars = New RenlevoControls.SplitButton()
        Me.panelDendroLinesVars = New RenlevoControls.PanelNC()
        Me.btnDendroLinesVars = New RenlevoControls.ButtonNC()
        Me.checkNonClusterLinesVars = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.checkDendroLinesVars = New RenlevoControls.CheckBoxNC()
        Me.btnTickNumberVars = New RenlevoControls.ButtonNC()
        Me.btnDecimalsTickLabelsVars = New RenlevoControls.ButtonNC()
        Me.comboLabelVarsHeatmap = New RenlevoControls.ComboBoxNC()
        Me.comboLabelVarsDendro = New RenlevoControls.ComboBoxNC()
        Me.panelNc106 = New RenlevoControls.PanelNC()
        Me.headingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.panelNc63 = New RenlevoControls.PanelNC()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.panelNc62 = New RenlevoControls.PanelNC()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.panelNc53 = New RenlevoControls.PanelNC()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.panelNc23 = New RenlevoControls.PanelNC()
        Me.panelNc65 = New RenlevoControls.PanelNC()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.panelNc64 = New RenlevoControls.PanelNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkBox33 = New RenlevoControls.CheckBoxNC()
        Me.spinBox36 = New RenlevoControls.SpinBoxNC()
        Me.checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.radioLayout7 = New RenlevoControls.RadioButtonNC()
        Me.radioLayout2 = New RenlevoControls.RadioButtonNC()
        Me.radioLayout3 = New RenlevoControls.RadioButtonNC()
        Me.panelLayout7 = New RenlevoControls.PanelNC()
        Me.shapeContainer6 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.panelLayout3 = New RenlevoControls.PanelNC()
        Me.shapeContainer7 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.panelLayout2 = New RenlevoControls.PanelNC()
        Me.shapeContainer8 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.panelLayout5 = New RenlevoControls.PanelNC()
        Me.shapeContainer9 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.radioLayout5 = New RenlevoControls.RadioButtonNC()
        Me.panelLayout6 = New RenlevoControls.PanelNC()
        Me.shapeContainer5 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.radioLayout0 = New RenlevoControls.RadioButtonNC()
        Me.radioLayout4 = New RenlevoControls.RadioButtonNC()
        Me.panelLayout1 = New RenlevoControls.PanelNC()
        Me.shapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.panelLayout0 = New RenlevoControls.PanelNC()
        Me.shapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.radioLayout1 = New RenlevoControls.RadioButtonNC()
        Me.panelLayout4 = New RenlevoControls.PanelNC()
        Me.shapeContainer10 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.panelNc52 = New RenlevoControls.PanelNC()
        Me.textBoxGradientRangeCustomMax = New RenlevoControls.TextBoxNC()
        Me.labelNc35 = New RenlevoControls.LabelNC()
        Me.textBoxGradientRangeCustomMin = New RenlevoControls.TextBoxNC()
        Me.labelNc80 = New RenlevoControls.LabelNC()
        Me.radioGradientRangeCustom = New RenlevoControls.RadioButtonNC()
        Me.labelNc74 = New RenlevoControls.LabelNC()
        Me.radioGradientRangeMinMax = New RenlevoControls.RadioButtonNC()
        Me.radioGradientRangeAuto = New RenlevoControls.RadioButtonNC()
        Me.spinGradientResolution = New RenlevoControls.SpinBoxNC()
        Me.labelNc71 = New RenlevoControls.LabelNC()
        Me.panelNc56 = New RenlevoControls.PanelNC()
        Me.headingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.panelNc55 = New RenlevoControls.PanelNC()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.checkTrunkRows = New RenlevoControls.CheckBoxNC()
        Me.checkTrunkVars = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.labelNc63 = New RenlevoControls.LabelNC()
        Me.labelNc37 = New RenlevoControls.LabelNC()
        Me.labelNc28 = New RenlevoControls.LabelNC()
        Me.labelNc36 = New RenlevoControls.LabelNC()
        Me.headingLine1 = New RenlevoControls.HeadingLine()
        Me.btnMissingValueFill = New RenlevoControls.SplitButton()
        Me.labelNc32 = New RenlevoControls.LabelNC()
        Me.spinMissingValueTransparency = New RenlevoControls.SpinBoxNC()
        Me.labelNc68 = New RenlevoControls.LabelNC()
        Me.spinMaxVariableClusters = New RenlevoControls.SpinBoxNC()
        Me.panelTickLabelsVertHeatmap = New RenlevoControls.PanelNC()
        Me.btnVarsLowerAxisLine = New RenlevoControls.SplitButton()
        Me.btnRowsLowerAxisLine = New RenlevoControls.SplitButton()
        Me.panelTickLabelsHortHeatmap = New RenlevoControls.PanelNC()
        Me.panelLabelHortDendro = New RenlevoControls.PanelNC()
        Me.btnLayoutLabelRowsDendro = New RenlevoControls.ButtonNC()
        Me.btnLayoutLabelVarsHeatmap = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.btnLayoutTickLabelRowsHeatmap = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.panel1 = New RenlevoControls.PanelNC()
        Me.headingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.panelLabelHortHeatmap = New RenlevoControls.PanelNC()
        Me.btnLayoutLabelRowsHeatmap = New RenlevoControls.ButtonNC()
        Me.btnFontLabelRowsHeatmap = New RenlevoControls.ButtonNC()
        Me.panelLabelVertDendro = New RenlevoControls.PanelNC()
        Me.btnLayoutLabelVarsDendro = New RenlevoControls.ButtonNC()
        Me.btnFontLabelVarsDendro = New RenlevoControls.ButtonNC()
        Me.panel3 = New RenlevoControls.PanelNC()
        Me.btnVarsUpperAxisLine = New RenlevoControls.SplitButton()
        Me.btnRowsUpperAxisLine = New RenlevoControls.SplitButton()
        Me.panelTickLabelsVertDendro = New RenlevoControls.PanelNC()
        Me.btnFontTickLabelsVarsDendro = New RenlevoControls.ButtonNC()
        Me.panelTickLabelsHortDendro = New RenlevoControls.PanelNC()
        Me.btnLayoutTickLabelRowsDendro = New RenlevoControls.ButtonNC()
        Me.btnFontTickLabelsRowsDendro = New RenlevoControls.ButtonNC()
        Me.btnTickmarksRows = New RenlevoControls.ButtonNC()
        Me.btnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleRight2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleRight1Font = New RenlevoControls.ButtonNC()
        Me.checkTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.btnTitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.panel12 = New RenlevoControls.PanelNC()
        Me.headingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.label146 = New RenlevoControls.LabelNC()
        Me.label151 = New RenlevoControls.LabelNC()
        Me.label160 = New RenlevoControls.LabelNC()
        Me.label161 = New RenlevoControls.LabelNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC6 = New RenlevoControls.ComboBoxNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Panel35 = New RenlevoControls.PanelNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC7 = New RenlevoControls.ComboBoxNC()
        Me.Button10 = New RenlevoControls.ButtonNC()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Btn_LegendFont = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Font = New RenlevoControls.ButtonNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.Btn_TitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Font = New RenlevoControls.ButtonNC()
        Me.Combo_TitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.Check_TitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.Combo_TitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.Check_TitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.Combo_TitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.PanelLabelVertHeatmap = New RenlevoControls.PanelNC()
        Me.Btn_FontLabelVarsHeatmap = New RenlevoControls.ButtonNC()
        Me.Btn_FontLabelRowsDendro = New RenlevoControls.ButtonNC()
        Me.Check_LabelRowsHeatmap = New RenlevoControls.CheckBoxNC()
        Me.Check_LabelVarsDendro = New RenlevoControls.CheckBoxNC()
        Me.Check_LabelVarsHeatmap = New RenlevoControls.CheckBoxNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.Check_VarsUpperLine = New RenlevoControls.CheckBoxNC()
        Me.Check_VarsLowerLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_TickmarkVars = New RenlevoControls.ButtonNC()
        Me.Btn_FontTickLabelsVarsHeatmap = New RenlevoControls.ButtonNC()
        Me.Btn_FontTickLabelsRowsHeatmap = New RenlevoControls.ButtonNC()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.Check_TickmarksVars = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelVarsDendro = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelVarsHeatmap = New RenlevoControls.CheckBoxNC()
        Me.Check_RowsLowerLine = New RenlevoControls.CheckBoxNC()
        Me.Check_RowsUpperLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelRowsHeatmap = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelRowsDendro = New RenlevoControls.CheckBoxNC()
        Me.Check_TickmarksRows = New RenlevoControls.CheckBoxNC()
        Me.Check_LabelRowsDendro = New RenlevoControls.CheckBoxNC()
        Me.Btn_VarsLowerAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RowsLowerAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_LayoutLabelRowsDendro = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutLabelVarsHeatmap = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutTickLabelRowsHeatmap = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutLabelRowsHeatmap = New RenlevoControls.ButtonNC()
        Me.Btn_FontLabelRowsHeatmap = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutLabelVarsDendro = New RenlevoControls.ButtonNC()
        Me.Btn_FontLabelVarsDendro = New RenlevoControls.ButtonNC()
        Me.Btn_VarsUpperAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RowsUpperAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_FontTickLabelsVarsDendro = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutTickLabelRowsDendro = New RenlevoControls.ButtonNC()
        Me.Btn_FontTickLabelsRowsDendro = New RenlevoControls.ButtonNC()
        Me.Btn_TickmarksRows = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleRight2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleRight1Font = New RenlevoControls.ButtonNC()
        Me.Check_TitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.Btn_TitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.Check_TitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.TabButton_15 = New RenlevoControls.ButtonOrange()
        Me.TabButton_14 = New RenlevoControls.ButtonOrange()
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.TabButton_16 = New RenlevoControls.ButtonOrange()
        Me.TabPage_16 = New System.Windows.Forms.TabPage()
        Me.TabPanel_16 = New RenlevoControls.PanelLabelTop()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelNC107 = New RenlevoControls.PanelNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.Spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TMS6_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spin_LegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TSM2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spin_LegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Spin_NumRows = New RenlevoControls.SpinBoxNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.Radio_5 = New RenlevoControls.RadioButtonNC()
        Me.Radio_14 = New RenlevoControls.RadioButtonNC()
        Me.Radio_9 = New RenlevoControls.RadioButtonNC()
        Me.Radio_4 = New RenlevoControls.RadioButtonNC()
        Me.Radio_18 = New RenlevoControls.RadioButtonNC()
        Me.Radio_13 = New RenlevoControls.RadioButtonNC()
        Me.Radio_8 = New RenlevoControls.RadioButtonNC()
        Me.Radio_21 = New RenlevoControls.RadioButtonNC()
        Me.Radio_20 = New RenlevoControls.RadioButtonNC()
        Me.Radio_19 = New RenlevoControls.RadioButtonNC()
        Me.Radio_3 = New RenlevoControls.RadioButtonNC()
        Me.Radio_2 = New RenlevoControls.RadioButtonNC()
        Me.Radio_1 = New RenlevoControls.RadioButtonNC()
        Me.Radio_17 = New RenlevoControls.RadioButtonNC()
        Me.Radio_16 = New RenlevoControls.RadioButtonNC()
        Me.Radio_15 = New RenlevoControls.RadioButtonNC()
        Me.Radio_12 = New RenlevoControls.RadioButtonNC()
        Me.Radio_11 = New RenlevoControls.RadioButtonNC()
        Me.Radio_10 = New RenlevoControls.RadioButtonNC()
        Me.Radio_7 = New RenlevoControls.RadioButtonNC()
        Me.Radio_6 = New RenlevoControls.RadioButtonNC()
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.Spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.PanelNC120 = New RenlevoControls.PanelNC()
        Me.PanelNC127 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.LabelNC38 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.LabelNC43 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.LabelNC44 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC83 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.PanelNC95 = New RenlevoControls.PanelNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.Spin_VLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.PanelNC102 = New RenlevoControls.PanelNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.PanelNC119 = New RenlevoControls.PanelNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.Radio_25 = New RenlevoControls.RadioButtonNC()
        Me.Radio_24 = New RenlevoControls.RadioButtonNC()
        Me.Radio_23 = New RenlevoControls.RadioButtonNC()
        Me.Radio_22 = New RenlevoControls.RadioButtonNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Label216 = New RenlevoControls.LabelNC()
        Me.Spin_LegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Label217 = New RenlevoControls.LabelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.DropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC64 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.PanelNC137 = New RenlevoControls.PanelNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.LabelNC66 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.LabelNC67 = New RenlevoControls.LabelNC()
        Me.Label215 = New RenlevoControls.LabelNC()
        Me.Label221 = New RenlevoControls.LabelNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Label203 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.LabelNC58 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.PanelNC139 = New RenlevoControls.PanelNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC101 = New RenlevoControls.PanelNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelNC141 = New RenlevoControls.PanelNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC143 = New RenlevoControls.PanelNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC144 = New RenlevoControls.PanelNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC72 = New RenlevoControls.PanelNC()
        Me.PanelNC103 = New RenlevoControls.PanelNC()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC56 = New RenlevoControls.LabelNC()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label104 = New RenlevoControls.LabelNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.Combo_XAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.Btn_ExNewData = New RenlevoControls.ButtonNC()
        Me.PanelNC67 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelNC68 = New RenlevoControls.PanelNC()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PicBox = New RenlevoControls.PictureBoxNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.TabPage_17 = New System.Windows.Forms.TabPage()
        Me.TabButton_18 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_17 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_18 = New System.Windows.Forms.TabPage()
        Me.TabPanel_18 = New RenlevoControls.PanelLabelTop()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Btn_ExDetach = New RenlevoControls.ButtonOrange()
        Me.LabelNC75 = New RenlevoControls.LabelNC()
        Me.Spin_MaxRowClusters = New RenlevoControls.SpinBoxNC()
        Me.PanelNC189 = New RenlevoControls.PanelNC()
        Me.HeadingLine14 = New RenlevoControls.HeadingLine()
        Me.HeadingLine13 = New RenlevoControls.HeadingLine()
        Me.HeadingLine12 = New RenlevoControls.HeadingLine()
        Me.HeadingLine15 = New RenlevoControls.HeadingLine()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.TabButton_17 = New RenlevoControls.ButtonOrange()
        Me.Btn_LayoutTickLabelVarsHeatmap = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutTickLabelVarsDendro = New RenlevoControls.ButtonNC()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.Btn_GradientLegendFrame = New RenlevoControls.SplitButton()
        Me.Spin_GradientLegendRightMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC93 = New RenlevoControls.LabelNC()
        Me.Spin_GradientLegendLeftMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC92 = New RenlevoControls.LabelNC()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.Btn_GradientLegendLabelsFormat = New RenlevoControls.ButtonNC()
        Me.Spin_GradientLegendLabelLeftMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC99 = New RenlevoControls.LabelNC()
        Me.DropDown_GradientLegendLabelLocation = New RenlevoControls.ComboBoxNC()
        Me.LabelNC94 = New RenlevoControls.LabelNC()
        Me.Btn_GradientLegendLabelFont = New RenlevoControls.ButtonNC()
        Me.Radio_GradientLegendLabelNumber = New RenlevoControls.RadioButtonNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.Spin_GradientLegendLabelNumber = New RenlevoControls.SpinBoxNC()
        Me.TextBox_GradientLegendLabelMax = New RenlevoControls.TextBoxNC()
        Me.LabelNC84 = New RenlevoControls.LabelNC()
        Me.TextBox_GradientLegendLabelMin = New RenlevoControls.TextBoxNC()
        Me.LabelNC85 = New RenlevoControls.LabelNC()
        Me.Radio_GradientLegendLabelList = New RenlevoControls.RadioButtonNC()
        Me.TextBox_GradientLegendLabelList = New RenlevoControls.TextBoxNC()
        Me.Check_GradientLegendTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelNC41 = New RenlevoControls.PanelNC()
        Me.Spin_GradientLegendTitleLeftMargin = New RenlevoControls.SpinBoxNC()
        Me.DropDown_GradientLegendTitleLocation = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GradientLegendTitleOrientation = New RenlevoControls.ComboBoxNC()
        Me.Combo_GradientLegendTitle = New RenlevoControls.ComboBoxNC()
        Me.Btn_GradientLegendTitleFont = New RenlevoControls.ButtonNC()
        Me.Spin_GradientLegendWidth = New RenlevoControls.SpinBoxNC()
        Me.Check_GradientLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.DropDown_GradientLegendLocation = New RenlevoControls.ComboBoxNC()
        Me.Check_GradientLegendLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowGradientLegend = New RenlevoControls.CheckBoxNC()
        Me.Panel_NonClusteredVars = New RenlevoControls.PanelNC()
        Me.Spin_NonClusteredTransparencyVars = New RenlevoControls.SpinBoxNC()
        Me.Btn_NonClusteredFillVars = New RenlevoControls.SplitButton()
        Me.Check_NonClusteredFillVars = New RenlevoControls.CheckBoxNC()
        Me.Panel_DendroFillsVars = New RenlevoControls.PanelNC()
        Me.Btn_DendroFillsVars = New RenlevoControls.ButtonNC()
        Me.Check_DendroFillVars = New RenlevoControls.CheckBoxNC()
        Me.Panel_NonClusterLinesVars = New RenlevoControls.PanelNC()
        Me.Btn_NonClusterLinesVars = New RenlevoControls.SplitButton()
        Me.Panel_DendroLinesVars = New RenlevoControls.PanelNC()
        Me.Btn_DendroLinesVars = New RenlevoControls.ButtonNC()
        Me.Check_NonClusterLinesVars = New RenlevoControls.CheckBoxNC()
        Me.Check_DendroLinesVars = New RenlevoControls.CheckBoxNC()
        Me.Btn_TickNumberVars = New RenlevoControls.ButtonNC()
        Me.Btn_DecimalsTickLabelsVars = New RenlevoControls.ButtonNC()
        Me.Combo_LabelVarsHeatmap = New RenlevoControls.ComboBoxNC()
        Me.Combo_LabelVarsDendro = New RenlevoControls.ComboBoxNC()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Combo_XGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Combo_XGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Combo_YGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Combo_YGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Check_GridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.PanelNC154 = New RenlevoControls.PanelNC()
        Me.Btn_GridBetweenX = New RenlevoControls.SplitButton()
        Me.Combo_XAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.Spin_GradientLegendTitleRightMargin = New RenlevoControls.SpinBoxNC()
        Me.Spin_GradientLegendLabelRightMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC98 = New RenlevoControls.LabelNC()
        Me.LabelNC96 = New RenlevoControls.LabelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.Combo_YCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Combo_YLineMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.PanelNC49 = New RenlevoControls.PanelNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Combo_XLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.Combo_XCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Panel_NonClusteredRows = New RenlevoControls.PanelNC()
        Me.Spin_NonClusteredTransparencyRows = New RenlevoControls.SpinBoxNC()
        Me.Btn_NonClusteredFillRows = New RenlevoControls.SplitButton()
        Me.Check_NonClusteredFillRows = New RenlevoControls.CheckBoxNC()
        Me.Panel_DendroFillsRows = New RenlevoControls.PanelNC()
        Me.Btn_DendroFillsRows = New RenlevoControls.ButtonNC()
        Me.Check_DendroFillRows = New RenlevoControls.CheckBoxNC()
        Me.Panel_NonClusterLinesRows = New RenlevoControls.PanelNC()
        Me.Btn_NonClusterLinesRows = New RenlevoControls.SplitButton()
        Me.Panel_DendroLinesRows = New RenlevoControls.PanelNC()
        Me.Btn_DendroLinesRows = New RenlevoControls.ButtonNC()
        Me.Check_NonClusterLinesRows = New RenlevoControls.CheckBoxNC()
        Me.Check_DendroLinesRows = New RenlevoControls.CheckBoxNC()
        Me.Btn_TickNumberRows = New RenlevoControls.ButtonNC()
        Me.Btn_DecimalsTickLabelsRows = New RenlevoControls.ButtonNC()
        Me.Combo_LabelRowsHeatmap = New RenlevoControls.ComboBoxNC()
        Me.Combo_LabelRowsDendro = New RenlevoControls.ComboBoxNC()
        Me.Btn_HeatmapFill = New RenlevoControls.SplitButton()
        Me.Spin_HeatmapTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_ScaleVars = New RenlevoControls.SpinBoxNC()
        Me.Spin_ScaleRows = New RenlevoControls.SpinBoxNC()
        Me.TabPage_19 = New System.Windows.Forms.TabPage()
        Me.TabPage_20 = New System.Windows.Forms.TabPage()
        Me.Radio_Layout6 = New RenlevoControls.RadioButtonNC()
        Me.Radio_Layout7 = New RenlevoControls.RadioButtonNC()
        Me.Radio_Layout2 = New RenlevoControls.RadioButtonNC()
        Me.Radio_Layout3 = New RenlevoControls.RadioButtonNC()
        Me.Panel_Layout7 = New RenlevoControls.PanelNC()
        Me.Panel_Layout3 = New RenlevoControls.PanelNC()
        Me.Panel_Layout2 = New RenlevoControls.PanelNC()
        Me.Panel_Layout5 = New RenlevoControls.PanelNC()
        Me.Radio_Layout5 = New RenlevoControls.RadioButtonNC()
        Me.Panel_Layout6 = New RenlevoControls.PanelNC()
        Me.Radio_Layout0 = New RenlevoControls.RadioButtonNC()
        Me.Radio_Layout4 = New RenlevoControls.RadioButtonNC()
        Me.Panel_Layout1 = New RenlevoControls.PanelNC()
        Me.Panel_Layout0 = New RenlevoControls.PanelNC()
        Me.Radio_Layout1 = New RenlevoControls.RadioButtonNC()
        Me.Panel_Layout4 = New RenlevoControls.PanelNC()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.TextBox_GradientRangeCustomMax = New RenlevoControls.TextBoxNC()
        Me.TextBox_GradientRangeCustomMin = New RenlevoControls.TextBoxNC()
        Me.Radio_GradientRangeCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_GradientRangeMinMax = New RenlevoControls.RadioButtonNC()
        Me.Radio_GradientRangeAuto = New RenlevoControls.RadioButtonNC()
        Me.Spin_GradientResolution = New RenlevoControls.SpinBoxNC()
        Me.Check_TrunkRows = New RenlevoControls.CheckBoxNC()
        Me.Check_TrunkVars = New RenlevoControls.CheckBoxNC()
        Me.Btn_MissingValueFill = New RenlevoControls.SplitButton()
        Me.Spin_MissingValueTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_MaxVariableClusters = New RenlevoControls.SpinBoxNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.Spin_NumVars = New RenlevoControls.SpinBoxNC()
        Me.LabelNC73 = New RenlevoControls.LabelNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.Radio_GradientLegendLabelAuto = New RenlevoControls.RadioButtonNC()
        Me.Btn_HeatMapFrame = New RenlevoControls.SplitButton()
        Me.Check_HeatMapFrame = New RenlevoControls.CheckBoxNC()
        Me._activeTabPage = New System.Windows.Forms.TabPage()
        Me.panelNc36 = New RenlevoControls.PanelNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.panelNc25 = New RenlevoControls.PanelNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.panelNc30 = New RenlevoControls.PanelNC()
        Me.panelNonClusteredRows = New RenlevoControls.PanelNC()
        Me.spinNonClusteredTransparencyRows = New RenlevoControls.SpinBoxNC()
        Me.labelNc40 = New RenlevoControls.LabelNC()
        Me.btnNonClusteredFillRows = New RenlevoControls.SplitButton()
        Me.headingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.checkNonClusteredFillRows = New RenlevoControls.CheckBoxNC()
        Me.panelDendroFillsRows = New RenlevoControls.PanelNC()
        Me.btnDendroFillsRows = New RenlevoControls.ButtonNC()
        Me.checkDendroFillRows = New RenlevoControls.CheckBoxNC()
        Me.panelNc208 = New RenlevoControls.PanelNC()
        Me.panelNonClusterLinesRows = New RenlevoControls.PanelNC()
        Me.btnNonClusterLinesRows = New RenlevoControls.SplitButton()
        Me.panelDendroLinesRows = New RenlevoControls.PanelNC()
        Me.btnDendroLinesRows = New RenlevoControls.ButtonNC()
        Me.checkNonClusterLinesRows = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.checkDendroLinesRows = New RenlevoControls.CheckBoxNC()
        Me.btnTickNumberRows = New RenlevoControls.ButtonNC()
        Me.btnDecimalsTickLabelsRows = New RenlevoControls.ButtonNC()
        Me.comboLabelRowsHeatmap = New RenlevoControls.ComboBoxNC()
        Me.comboLabelRowsDendro = New RenlevoControls.ComboBoxNC()
        Me.panelNc17 = New RenlevoControls.PanelNC()
        Me.headingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.labelNc62 = New RenlevoControls.LabelNC()
        Me.panelNc9 = New RenlevoControls.PanelNC()
        Me.labelNc39 = New RenlevoControls.LabelNC()
        Me.headingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.labelNc60 = New RenlevoControls.LabelNC()
        Me.labelNc78 = New RenlevoControls.LabelNC()
        Me.labelNc77 = New RenlevoControls.LabelNC()
        Me.labelNc70 = New RenlevoControls.LabelNC()
        Me.labelNc69 = New RenlevoControls.LabelNC()
        Me.panelNc60 = New RenlevoControls.PanelNC()
        Me.headingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.btnHeatmapFill = New RenlevoControls.SplitButton()
        Me.labelNc72 = New RenlevoControls.LabelNC()
        Me.spinHeatmapTransparency = New RenlevoControls.SpinBoxNC()
        Me.panelNc24 = New RenlevoControls.PanelNC()
        Me.spinScaleVars = New RenlevoControls.SpinBoxNC()
        Me.labelNc18 = New RenlevoControls.LabelNC()
        Me.spinScaleRows = New RenlevoControls.SpinBoxNC()
        Me.tabPage19 = New System.Windows.Forms.TabPage()
        Me.tabPage20 = New System.Windows.Forms.TabPage()
        Me.panelNc50 = New RenlevoControls.PanelNC()
        Me.radioLayout6 = New RenlevoControls.RadioButtonNC()
        Me.SpinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.TabButton12 = New RenlevoControls.ButtonOrange()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.TabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.TabButton15 = New RenlevoControls.ButtonOrange()
        Me.TabButton14 = New RenlevoControls.ButtonOrange()
        Me.TabButton13 = New RenlevoControls.ButtonOrange()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.TabPanel13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel15 = New RenlevoControls.PanelLabelTop()
        Me.TabButton16 = New RenlevoControls.ButtonOrange()
        Me.TabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.SpinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.SpinBgTransparency = New RenlevoControls.SpinBoxNC()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.tmsItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.tsmItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.tabPage1Legacy = New System.Windows.Forms.TabPage()
        Me.tabPage2Legacy = New System.Windows.Forms.TabPage()
        Me.labelSubtitle = New RenlevoControls.LabelNC()
        Me.tabPage7Legacy = New System.Windows.Forms.TabPage()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.btnExNewData = New RenlevoControls.ButtonNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.LabelNc01 = New RenlevoControls.LabelNC()
        Me.ButtonOrange03 = New RenlevoControls.ButtonOrange()
        Me.LabelNc04 = New RenlevoControls.LabelNC()
        Me.SpinBoxNc05 = New RenlevoControls.SpinBoxNC()
        Me.PanelNc06 = New RenlevoControls.PanelNC()
        Me.HeadingLine07 = New RenlevoControls.HeadingLine()
        Me.HeadingLine08 = New RenlevoControls.HeadingLine()
        Me.HeadingLine09 = New RenlevoControls.HeadingLine()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.PanelNc11 = New RenlevoControls.PanelNC()
        Me.ButtonNc14 = New RenlevoControls.ButtonNC()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBoxNc16 = New RenlevoControls.CheckBoxNC()
        Me.RectangleShape17 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer18 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ButtonOrange19 = New RenlevoControls.ButtonOrange()
        Me.ButtonNc20 = New RenlevoControls.ButtonNC()
        Me.ButtonNc21 = New RenlevoControls.ButtonNC()
        Me.TabPage22 = New System.Windows.Forms.TabPage()
        Me.SpinBoxNc26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc28 = New RenlevoControls.SpinBoxNC()
        Me.ButtonNc31 = New RenlevoControls.ButtonNC()
        Me.SpinBoxNc32 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxNc34 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNc36 = New RenlevoControls.ButtonNC()
        Me.RadioButtonNc37 = New RenlevoControls.RadioButtonNC()
        Me.SpinBoxNc39 = New RenlevoControls.SpinBoxNC()
        Me.TextBoxNc40 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNc42 = New RenlevoControls.TextBoxNC()
        Me.RadioButtonNc44 = New RenlevoControls.RadioButtonNC()
        Me.TextBoxNc45 = New RenlevoControls.TextBoxNC()
        Me.CheckBoxNc46 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNc48 = New RenlevoControls.SpinBoxNC()
        Me.FormBackground = New RenlevoControls.PanelFormBack()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.InnerSplitter = New System.Windows.Forms.SplitContainer()
        Me.AccentBorder = New RenlevoControls.PanelBlueBorder()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.SecondaryBorder = New RenlevoControls.PanelBlueBorder()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.AcceptButton = New RenlevoControls.ButtonOrange()
        Me.CancelButton = New RenlevoControls.ButtonOrange()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.PrintButton = New RenlevoControls.ButtonOrange()
        Me.ResetButton = New RenlevoControls.ButtonOrange()
        Me.RefreshButton = New RenlevoControls.ButtonOrange()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.BrowseButton = New RenlevoControls.ButtonOrange()
        Me.SaveButton = New RenlevoControls.ButtonOrange()
        Me.CloseButton = New RenlevoControls.ButtonOrange()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.FirstTab = New System.Windows.Forms.TabPage()
        Me.HeaderPanel = New RenlevoControls.PanelLabelTop()
        Me.SecondTab = New System.Windows.Forms.TabPage()
        Me.SubHeaderPanel = New RenlevoControls.PanelLabelTop()
        Me.ThirdTab = New System.Windows.Forms.TabPage()
        Me.FooterPanel = New RenlevoControls.PanelLabelTop()
        Me.FourthTab = New System.Windows.Forms.TabPage()
        Me.LeftLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.FifthTab = New System.Windows.Forms.TabPage()
        Me.RightLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.SixthTab = New System.Windows.Forms.TabPage()
        Me.CaptionPanel = New RenlevoControls.PanelLabelTop()
        Me.SeventhTab = New System.Windows.Forms.TabPage()
        Me.NoteLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.EighthTab = New System.Windows.Forms.TabPage()
        Me.DetailLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.NinthTab = New System.Windows.Forms.TabPage()
        Me.ValueLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.GridPanel = New RenlevoControls.PanelNC()
        Me.HintTooltip = New System.Windows.Forms.ToolTip(Me._components)
        Me.AccentHeaderPanel = New RenlevoControls.PanelBlueTop()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.UnitLabel = New RenlevoControls.LabelNC()
        Me.TopRule = New RenlevoControls.HeadingLine()
        Me.TopUnderline = New RenlevoControls.HeadingUnderline()
        Me.BottomUnderline = New RenlevoControls.HeadingUnderline()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.DendroCombo = New RenlevoControls.ComboBoxNC()
        Me.GroupCombo = New RenlevoControls.ComboBoxNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.Label15 = New RenlevoControls.LabelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.ActionButton = New RenlevoControls.ButtonNC()
        Me.AddLineButton = New RenlevoControls.ButtonNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.Axis0LabelPanel = New RenlevoControls.PanelNC()
        Me.Axis0RefPanel = New RenlevoControls.PanelNC()
        Me.Axis0TickMinorPanel = New RenlevoControls.PanelNC()
        Me.Axis1LinePanel = New RenlevoControls.PanelNC()
        Me.Axis2LabelPanel = New RenlevoControls.PanelNC()
        Me.Axis3GridMajorPanel = New RenlevoControls.PanelNC()
        Me.Axis3LabelPanel = New RenlevoControls.PanelNC()
        Me.Axis3RefPanel = New RenlevoControls.PanelNC()
        Me.AxisTick1LineSB = New RenlevoControls.SplitButton()
        Me.AxisTick2LineSB = New RenlevoControls.SplitButton()
        Me.AxisTick3LineSB = New RenlevoControls.SplitButton()
        Me.AxisTick4LineSB = New RenlevoControls.SplitButton()
        Me.BackgroundFrameSB = New RenlevoControls.SplitButton()
        Me.btnHeatMapColors = New RenlevoControls.SplitButton()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button172 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button30 = New RenlevoControls.ButtonNC()
        Me.Button302 = New RenlevoControls.ButtonNC()
        Me.Button31 = New RenlevoControls.ButtonNC()
        Me.Button312 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button342 = New RenlevoControls.ButtonNC()
        Me.Button38 = New RenlevoControls.ButtonNC()
        Me.Button382 = New RenlevoControls.ButtonNC()
        Me.Button39 = New RenlevoControls.ButtonNC()
        Me.Button392 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button40 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button622 = New RenlevoControls.ButtonNC()
        Me.Button63 = New RenlevoControls.ButtonNC()
        Me.Button64 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.ButtonNc10 = New RenlevoControls.ButtonNC()
        Me.ButtonNc11 = New RenlevoControls.ButtonNC()
        Me.ButtonNc12 = New RenlevoControls.ButtonNC()
        Me.ButtonNc13 = New RenlevoControls.ButtonNC()
        Me.ButtonNc15 = New RenlevoControls.ButtonNC()
        Me.ButtonNc16 = New RenlevoControls.ButtonNC()
        Me.ButtonNc17 = New RenlevoControls.ButtonNC()
        Me.ButtonNc18 = New RenlevoControls.ButtonNC()
        Me.ButtonNc19 = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.ButtonNc22 = New RenlevoControls.ButtonNC()
        Me.ButtonNc23 = New RenlevoControls.ButtonNC()
        Me.ButtonNc24 = New RenlevoControls.ButtonNC()
        Me.ButtonNc3 = New RenlevoControls.ButtonNC()
        Me.ButtonNc4 = New RenlevoControls.ButtonNC()
        Me.ButtonNc5 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.ButtonNc7 = New RenlevoControls.ButtonNC()
        Me.ButtonNc8 = New RenlevoControls.ButtonNC()
        Me.ButtonNc9 = New RenlevoControls.ButtonNC()
        Me.ButtonOrange2 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange5 = New RenlevoControls.ButtonOrange()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox012 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox023 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox072 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox162 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox362 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox41 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox46 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox48 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox49 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox50 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox51 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox74 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox76 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox78 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSecond = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot31 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot38 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot52 = New RenlevoControls.CheckBoxNC()
        Me.CheckedListBox19 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox20 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox21 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox23 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox24 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox25 = New System.Windows.Forms.CheckedListBox()
        Me.ClusterFillRowsPanel = New RenlevoControls.PanelNC()
        Me.ClusterLineRowsPanel = New RenlevoControls.PanelNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox052 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox19 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox21 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox92 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot39 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot41 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot48 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot51 = New RenlevoControls.ComboBoxNC()
        Me.ContentSplitter = New System.Windows.Forms.SplitContainer()
        Me.CopyButton = New RenlevoControls.ButtonNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.DataWorker = New System.ComponentModel.BackgroundWorker()
        Me.DataWorker.WorkerSupportsCancellation = True
        Me.DetailPanel = New RenlevoControls.PanelNC()
        Me.EnableCheck = New RenlevoControls.CheckBoxNC()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterCombo = New RenlevoControls.ComboBoxNC()
        Me.FirstCheckBox = New RenlevoControls.CheckBoxNC()
        Me.GridLine1Of0SB = New RenlevoControls.SplitButton()
        Me.GridLine2line1IsSB = New RenlevoControls.SplitButton()
        Me.GridLine2Of0SB = New RenlevoControls.SplitButton()
        Me.GridLineAxis4MajorSB = New RenlevoControls.SplitButton()
        Me.GridLineZero = New RenlevoControls.SplitButton()
        Me.GroupLabelButton = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline70 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline88 = New RenlevoControls.HeadingUnderline()
        Me.InnerPosRadio0 = New RenlevoControls.RadioButtonNC()
        Me.InnerPosRadio1 = New RenlevoControls.RadioButtonNC()
        Me.InnerPosRadio10 = New RenlevoControls.RadioButtonNC()
        Me.InnerPosRadio12 = New RenlevoControls.RadioButtonNC()
        Me.InnerPosRadio2 = New RenlevoControls.RadioButtonNC()
        Me.InnerPosRadio3 = New RenlevoControls.RadioButtonNC()
        Me.InnerPosRadio4 = New RenlevoControls.RadioButtonNC()
        Me.InnerPosRadio5 = New RenlevoControls.RadioButtonNC()
        Me.InnerPosRadio7 = New RenlevoControls.RadioButtonNC()
        Me.ItemList = New RenlevoControls.ListBoxNC()
        Me.Label032 = New RenlevoControls.LabelNC()
        Me.LegendFormatButton = New RenlevoControls.ButtonNC()
        Me.LegendFrameLineSB = New RenlevoControls.SplitButton()
        Me.LegFill2_1 = New RenlevoControls.TextBoxNC()
        Me.LegFill_1 = New RenlevoControls.TextBoxNC()
        Me.LegFrameFill_1 = New RenlevoControls.TextBoxNC()
        Me.LegLineColor_1 = New RenlevoControls.TextBoxNC()
        Me.LineNonClusterHorSB = New RenlevoControls.SplitButton()
        Me.LineNonClusterVertSB = New RenlevoControls.SplitButton()
        Me.LineOpMnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinePanel = New RenlevoControls.PanelNC()
        Me.LineSplitButton = New RenlevoControls.SplitButton()
        Me.LineThickness41CB = New RenlevoControls.ComboBoxNC()
        Me.LineThickness41SB = New RenlevoControls.SplitButton()
        Me.LineX1TextBox = New RenlevoControls.TextBoxNC()
        Me.LineX2TextBox = New RenlevoControls.TextBoxNC()
        Me.LineY1TextBox = New RenlevoControls.TextBoxNC()
        Me.LineY2TextBox = New RenlevoControls.TextBoxNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.NonClusterFillRowsPanel = New RenlevoControls.PanelNC()
        Me.NonClusterLineRowsPanel = New RenlevoControls.PanelNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.OptionCheckBox = New RenlevoControls.CheckBoxNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.OuterPosRadio0 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio1 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio10 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio11 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio2 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio3 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio4 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio5 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio6 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio7 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio8 = New RenlevoControls.RadioButtonNC()
        Me.OuterPosRadio9 = New RenlevoControls.RadioButtonNC()
        Me.Panel012 = New RenlevoControls.PanelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.Panel033 = New RenlevoControls.PanelNC()
        Me.Panel042 = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Panel052 = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel062 = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel082 = New RenlevoControls.PanelNC()
        Me.Panel083 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel092 = New RenlevoControls.PanelNC()
        Me.Panel100 = New RenlevoControls.PanelNC()
        Me.Panel1022 = New RenlevoControls.PanelNC()
        Me.Panel104 = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.Panel142 = New RenlevoControls.PanelNC()
        Me.Panel26 = New RenlevoControls.PanelNC()
        Me.Panel27 = New RenlevoControls.PanelNC()
        Me.Panel29 = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.Panel36 = New RenlevoControls.PanelNC()
        Me.Panel37 = New RenlevoControls.PanelNC()
        Me.Panel98 = New RenlevoControls.PanelNC()
        Me.PanelNc = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.PanelNcSecond = New RenlevoControls.PanelNC()
        Me.PanelSlot30 = New RenlevoControls.PanelNC()
        Me.PanelSlot34 = New RenlevoControls.PanelNC()
        Me.PanelSlot35 = New RenlevoControls.PanelNC()
        Me.PanelSlot54 = New RenlevoControls.PanelNC()
        Me.PreviewPictureBox = New RenlevoControls.PictureBoxNC()
        Me.PreviousButton = New RenlevoControls.ButtonNC()
        Me.RadioButton02 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton03 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton04 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton05 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton06 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton07 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton08 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton09 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC2 = New RenlevoControls.RadioButtonNC()
        Me.SelectorComboBox = New RenlevoControls.ComboBoxNC()
        Me.SettingsTab = New System.Windows.Forms.TabPage()
        Me.Shape05 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Shape06 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Shape07 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Shape08 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShowCheck = New RenlevoControls.CheckBoxNC()
        Me.SidePanel2 = New RenlevoControls.PanelNC()
        Me.SLabCustomFontCB = New RenlevoControls.CheckBoxNC()
        Me.SLabCustomLayoutCB = New RenlevoControls.CheckBoxNC()
        Me.SortCombo = New RenlevoControls.ComboBoxNC()
        Me.SourceList = New RenlevoControls.ListBoxNC()
        Me.SpinBox012 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox022 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox86 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxGroupSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxLegendMargin = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcFifth = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcFourth = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSecond = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcThird = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNumRows = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot21 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot45 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot47 = New RenlevoControls.SpinBoxNC()
        Me.SpinGroupSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.SpinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.SplitAction = New RenlevoControls.SplitButton()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton27 = New RenlevoControls.SplitButton()
        Me.SplitButton28 = New RenlevoControls.SplitButton()
        Me.SplitButton32 = New RenlevoControls.SplitButton()
        Me.SplitButton54 = New RenlevoControls.SplitButton()
        Me.SplitButtonSecond = New RenlevoControls.SplitButton()
        Me.SymbolSizeSpinBox = New RenlevoControls.SpinBoxNC()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox18 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox20 = New RenlevoControls.TextBoxNC()
        Me.TextBox22 = New RenlevoControls.TextBoxNC()
        Me.TextBox28 = New RenlevoControls.TextBoxNC()
        Me.TextBox35 = New RenlevoControls.TextBoxNC()
        Me.TextBox40 = New RenlevoControls.TextBoxNC()
        Me.TextBox42 = New RenlevoControls.TextBoxNC()
        Me.TextBox46 = New RenlevoControls.TextBoxNC()
        Me.TextBox60 = New RenlevoControls.TextBoxNC()
        Me.Title1Item0CB = New RenlevoControls.CheckBoxNC()
        Me.Title1Item1CB = New RenlevoControls.CheckBoxNC()
        Me.Title2Item0CB = New RenlevoControls.CheckBoxNC()
        Me.Title2Item1CB = New RenlevoControls.CheckBoxNC()
        Me.ToolButton = New RenlevoControls.ButtonNC()
        Me.ubaFLegInBC = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInBL = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInBR = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInLB = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInLC = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInLT = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInBL = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInLB = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInLC = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInLT = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInRB = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInRC = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInTC = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInTL = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInPInTR = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInRB = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInRC = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInRT = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInTC = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInTL = New RenlevoControls.RadioButtonNC()
        Me.ubaFLegInTR = New RenlevoControls.RadioButtonNC()
        Me.VLabCustomFontPanel = New RenlevoControls.PanelNC()
        Me.VLabCustomLengthCB = New RenlevoControls.CheckBoxNC()
        Me.VLabCustomLengthPanel = New RenlevoControls.PanelNC()
        Me.VLabCustomWidthCB = New RenlevoControls.CheckBoxNC()
        Me.ZoomInButton = New RenlevoControls.ButtonNC()
        Me.ZoomOutButton = New RenlevoControls.ButtonNC()
        Me._tabPanel5.SuspendLayout()
        Me.PanelFormBack1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_6.SuspendLayout()
        Me.TabPage_9.SuspendLayout()
        Me.TabPage_10.SuspendLayout()
        Me.TabPage_11.SuspendLayout()
        Me.TabPage_5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage_17.SuspendLayout()
        Me.TabPage_18.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        CType(Me.ContentSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentSplitter.Panel1.SuspendLayout()
        Me.ContentSplitter.Panel2.SuspendLayout()
        Me.ContentSplitter.SuspendLayout()
        Me.SuspendLayout()
        Me.cmdGridMajorColor1Plus.Name = "cmdGridMajorColor1Plus"
        Me.cmdGridMajorColor2Plus.Name = "cmdGridMajorColor2Plus"
        Me.cmdGridMajorColor3Plus.Name = "cmdGridMajorColor3Plus"
        Me.cmdGridMajorColor4Plus.Name = "cmdGridMajorColor4Plus"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton3.Name = "SplitButton3"
        Me.cmdGridMinorColor2Plus.Name = "cmdGridMinorColor2Plus"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton1.Name = "SplitButton1"
        Me.cmdGridLine1Color2Plus.Name = "cmdGridLine1Color2Plus"
        Me.cmdGridLine2Color1Plus.Name = "cmdGridLine2Color1Plus"
        Me.cmdGridLine2Color2Plus.Name = "cmdGridLine2Color2Plus"
        Me.cmddBackgroundColorPlus.Name = "cmddBackgroundColorPlus"
        Me.cmdLegendFramePlus.Name = "cmdLegendFramePlus"
        Me.cmdSeriesColor1Plus.Name = "cmdSeriesColor1Plus"
        Me.cboSeries1.Name = "cboSeries1"
        Me.SplitButton25.Name = "SplitButton25"
        Me.cmDNonClusterLineColorPlus.Name = "cmDNonClusterLineColorPlus"
        Me.cmDNonClusterLineColorVarsPlus.Name = "cmDNonClusterLineColorVarsPlus"
        Me.cmdColorBox1Plus.Name = "cmdColorBox1Plus"
        Me.cmdColorBox2Plus.Name = "cmdColorBox2Plus"
        Me.cmdBackgroundInteriorFillPlus.Name = "cmdBackgroundInteriorFillPlus"
        Me.cmdInteriorFillPlus.Name = "cmdInteriorFillPlus"
        Me.cmdLegendFillPlus.Name = "cmdLegendFillPlus"
        Me.cmdMissingValueFillPlus.Name = "cmdMissingValueFillPlus"
        Me.cboSymbolNum5Plus.Name = "cboSymbolNum5Plus"
        Me.cboSymbolSeries5Plus.Name = "cboSymbolSeries5Plus"
        Me._spinNumRows.Name = "_spinNumRows"
        Me._spinNumRows.Maximum = 100000
        Me._spinNumRows.Minimum = -100000
        '
        '_tabPage4Legacy
        '
        Me._tabPage4Legacy.Name = "_tabPage4Legacy"
        Me._tabPage4Legacy.Size = New System.Drawing.Size(600, 450)
        '
        '_tabPage8Legacy
        '
        Me._tabPage8Legacy.Name = "_tabPage8Legacy"
        Me._tabPage8Legacy.Size = New System.Drawing.Size(600, 450)
        Me._radio5.Name = "_radio5"
        Me._radio14.Name = "_radio14"
        Me._radio9.Name = "_radio9"
        Me._radio4.Name = "_radio4"
        Me._radio18.Name = "_radio18"
        Me._radio13.Name = "_radio13"
        Me._radio8.Name = "_radio8"
        Me._radio21.Name = "_radio21"
        Me._radio20.Name = "_radio20"
        Me._radio19.Name = "_radio19"
        Me._radio3.Name = "_radio3"
        Me._radio2.Name = "_radio2"
        Me._radio1.Name = "_radio1"
        Me._radio17.Name = "_radio17"
        Me._radio16.Name = "_radio16"
        Me._radio15.Name = "_radio15"
        Me._radio12.Name = "_radio12"
        Me._radio11.Name = "_radio11"
        Me._radio10.Name = "_radio10"
        Me._radio7.Name = "_radio7"
        Me._radio6.Name = "_radio6"
        Me._spinGLabelSymbolSizeI.Name = "_spinGLabelSymbolSizeI"
        Me._spinGLabelSymbolSizeI.Maximum = 100000
        Me._spinGLabelSymbolSizeI.Minimum = -100000
        Me._btnGLabelFontI.Name = "_btnGLabelFontI"
        Me._textBoxRefLineY2.Name = "_textBoxRefLineY2"
        Me._textBoxRefLineX2.Name = "_textBoxRefLineX2"
        Me._textBoxRefLineY1.Name = "_textBoxRefLineY1"
        Me._textBoxRefLineX1.Name = "_textBoxRefLineX1"
        Me._btnRefLine.Name = "_btnRefLine"
        Me._btnAddLine.Name = "_btnAddLine"
        Me.labelNc14.Name = "labelNc14"
        Me.labelNc47.Name = "labelNc47"
        Me.labelNc48.Name = "labelNc48"
        Me.labelNc49.Name = "labelNc49"
        Me.labelNc46.Name = "labelNc46"
        Me.panelNc129.Name = "panelNc129"
        Me.btnAddComment.Name = "btnAddComment"
        Me.panelNc131.Name = "panelNc131"
        Me.btnCommentFont.Name = "btnCommentFont"
        Me.textBoxComment.Name = "textBoxComment"
        Me.textBoxCommentLocationH.Name = "textBoxCommentLocationH"
        Me.textBoxCommentLocationV.Name = "textBoxCommentLocationV"
        Me.spinCommentAngle.Name = "spinCommentAngle"
        Me.spinCommentAngle.Maximum = 100000
        Me.spinCommentAngle.Minimum = -100000
        Me.label170.Name = "label170"
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinCommentShiftV.Maximum = 100000
        Me.spinCommentShiftV.Minimum = -100000
        Me.spinCommentShiftH.Name = "spinCommentShiftH"
        Me.spinCommentShiftH.Maximum = 100000
        Me.spinCommentShiftH.Minimum = -100000
        Me.label172.Name = "label172"
        Me.btnAddSymbol.Name = "btnAddSymbol"
        Me.panelNc73.Name = "panelNc73"
        Me.labelNc50.Name = "labelNc50"
        Me.labelNc51.Name = "labelNc51"
        Me.textBoxRefSymbolY.Name = "textBoxRefSymbolY"
        Me.labelNc53.Name = "labelNc53"
        Me.textBoxRefSymbolX.Name = "textBoxRefSymbolX"
        Me.labelNc55.Name = "labelNc55"
        Me.labelNc57.Name = "labelNc57"
        Me.labelNc59.Name = "labelNc59"
        Me.btnRefSym.Name = "btnRefSym"
        Me.headingUnderline54.Name = "headingUnderline54"
        Me.label176.Name = "label176"
        Me.textBoxGLabelText.Name = "textBoxGLabelText"
        Me.btnGLabelFont.Name = "btnGLabelFont"
        Me.btnGLabelShiftI.Name = "btnGLabelShiftI"
        '
        'tabPage16Legacy
        '
        Me.tabPage16Legacy.Name = "tabPage16Legacy"
        Me.tabPage16Legacy.Size = New System.Drawing.Size(600, 450)
        Me.panel2.Name = "panel2"
        Me.headingUnderline38.Name = "headingUnderline38"
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.panel5.Name = "panel5"
        Me.label179.Name = "label179"
        Me.label180.Name = "label180"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.spinGLabelSymbolSize.Maximum = 100000
        Me.spinGLabelSymbolSize.Minimum = -100000
        Me.headingUnderline39.Name = "headingUnderline39"
        Me.label173.Name = "label173"
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.panelNc78.Name = "panelNc78"
        Me.panelNc82.Name = "panelNc82"
        Me.panelNc86.Name = "panelNc86"
        Me.panelNc85.Name = "panelNc85"
        Me.panelNc84.Name = "panelNc84"
        Me.panelNc92.Name = "panelNc92"
        Me.panel13.Name = "panel13"
        Me.label202.Name = "label202"
        Me._comboLegend.Name = "_comboLegend"
        Me._btnLegendFont.Name = "_btnLegendFont"
        Me._btnTitleTop1Font.Name = "_btnTitleTop1Font"
        Me._checkLegend.Name = "_checkLegend"
        Me._checkTitleTop1.Name = "_checkTitleTop1"
        Me._btnTitleBottom2Font.Name = "_btnTitleBottom2Font"
        Me._btnTitleTop2Font.Name = "_btnTitleTop2Font"
        Me._comboTitleBottom2.Name = "_comboTitleBottom2"
        Me._checkTitleTop2.Name = "_checkTitleTop2"
        Me._comboTitleBottom1.Name = "_comboTitleBottom1"
        Me._comboTitleTop2.Name = "_comboTitleTop2"
        Me._checkTitleBottom2.Name = "_checkTitleBottom2"
        Me._checkTitleBottom1.Name = "_checkTitleBottom1"
        Me._comboTitleTop1.Name = "_comboTitleTop1"
        Me._btnTitleBottom1Font.Name = "_btnTitleBottom1Font"
        Me._btnInteriorFill.Name = "_btnInteriorFill"
        Me._btnBackgroundFill.Name = "_btnBackgroundFill"
        Me._btnFontLabelVarsHeatmap.Name = "_btnFontLabelVarsHeatmap"
        Me._btnFontLabelRowsDendro.Name = "_btnFontLabelRowsDendro"
        Me._checkLabelRowsHeatmap.Name = "_checkLabelRowsHeatmap"
        Me._checkLabelVarsDendro.Name = "_checkLabelVarsDendro"
        Me._checkLabelVarsHeatmap.Name = "_checkLabelVarsHeatmap"
        Me._checkVarsUpperLine.Name = "_checkVarsUpperLine"
        Me._checkVarsLowerLine.Name = "_checkVarsLowerLine"
        Me._btnTickmarkVars.Name = "_btnTickmarkVars"
        Me._btnFontTickLabelsVarsHeatmap.Name = "_btnFontTickLabelsVarsHeatmap"
        Me._btnFontTickLabelsRowsHeatmap.Name = "_btnFontTickLabelsRowsHeatmap"
        '
        '_tabPage5
        '
        Me._tabPage5.Name = "_tabPage5"
        Me._tabPage5.Size = New System.Drawing.Size(600, 450)
        Me._tabButton11.Name = "_tabButton11"
        '
        '_tabPanel5
        '
        Me._tabPanel5.Controls.Add(Me.cmdGridMajorColor1Plus)
        Me._tabPanel5.Controls.Add(Me.cmdGridMajorColor2Plus)
        Me._tabPanel5.Controls.Add(Me.cmdGridMajorColor3Plus)
        Me._tabPanel5.Controls.Add(Me.cmdGridMajorColor4Plus)
        Me._tabPanel5.Controls.Add(Me.SplitButton2)
        Me._tabPanel5.Controls.Add(Me.SplitButton3)
        Me._tabPanel5.Controls.Add(Me.cmdGridMinorColor2Plus)
        Me._tabPanel5.Controls.Add(Me.SplitButton4)
        Me._tabPanel5.Controls.Add(Me.SplitButton1)
        Me._tabPanel5.Controls.Add(Me.cmdGridLine1Color2Plus)
        Me._tabPanel5.Controls.Add(Me.cmdGridLine2Color1Plus)
        Me._tabPanel5.Controls.Add(Me.cmdGridLine2Color2Plus)
        Me._tabPanel5.Controls.Add(Me.cmddBackgroundColorPlus)
        Me._tabPanel5.Controls.Add(Me.cmdLegendFramePlus)
        Me._tabPanel5.Controls.Add(Me.cmdSeriesColor1Plus)
        Me._tabPanel5.Controls.Add(Me.cboSeries1)
        Me._tabPanel5.Controls.Add(Me.SplitButton25)
        Me._tabPanel5.Controls.Add(Me.cmDNonClusterLineColorPlus)
        Me._tabPanel5.Controls.Add(Me.cmDNonClusterLineColorVarsPlus)
        Me._tabPanel5.Controls.Add(Me.cmdColorBox1Plus)
        Me._tabPanel5.Controls.Add(Me.cmdColorBox2Plus)
        Me._tabPanel5.Controls.Add(Me.cmdBackgroundInteriorFillPlus)
        Me._tabPanel5.Controls.Add(Me.cmdInteriorFillPlus)
        Me._tabPanel5.Controls.Add(Me.cmdLegendFillPlus)
        Me._tabPanel5.Controls.Add(Me.cmdMissingValueFillPlus)
        Me._tabPanel5.Controls.Add(Me.cboSymbolNum5Plus)
        Me._tabPanel5.Controls.Add(Me.cboSymbolSeries5Plus)
        Me._tabPanel5.Controls.Add(Me._spinNumRows)
        Me._tabPanel5.Controls.Add(Me._radio5)
        Me._tabPanel5.Controls.Add(Me._radio14)
        Me._tabPanel5.Controls.Add(Me._radio9)
        Me._tabPanel5.Controls.Add(Me._radio4)
        Me._tabPanel5.Controls.Add(Me._radio18)
        Me._tabPanel5.Controls.Add(Me._radio13)
        Me._tabPanel5.Controls.Add(Me._radio8)
        Me._tabPanel5.Controls.Add(Me._radio21)
        Me._tabPanel5.Controls.Add(Me._radio20)
        Me._tabPanel5.Controls.Add(Me._radio19)
        Me._tabPanel5.Controls.Add(Me._radio3)
        Me._tabPanel5.Controls.Add(Me._radio2)
        Me._tabPanel5.Controls.Add(Me._radio1)
        Me._tabPanel5.Controls.Add(Me._radio17)
        Me._tabPanel5.Controls.Add(Me._radio16)
        Me._tabPanel5.Controls.Add(Me._radio15)
        Me._tabPanel5.Controls.Add(Me._radio12)
        Me._tabPanel5.Controls.Add(Me._radio11)
        Me._tabPanel5.Controls.Add(Me._radio10)
        Me._tabPanel5.Controls.Add(Me._radio7)
        Me._tabPanel5.Controls.Add(Me._radio6)
        Me._tabPanel5.Controls.Add(Me._spinGLabelSymbolSizeI)
        Me._tabPanel5.Controls.Add(Me._btnGLabelFontI)
        Me._tabPanel5.Controls.Add(Me._textBoxRefLineY2)
        Me._tabPanel5.Controls.Add(Me._textBoxRefLineX2)
        Me._tabPanel5.Controls.Add(Me._textBoxRefLineY1)
        Me._tabPanel5.Controls.Add(Me._textBoxRefLineX1)
        Me._tabPanel5.Controls.Add(Me._btnRefLine)
        Me._tabPanel5.Controls.Add(Me._btnAddLine)
        Me._tabPanel5.Controls.Add(Me.labelNc14)
        Me._tabPanel5.Controls.Add(Me.labelNc47)
        Me._tabPanel5.Controls.Add(Me.labelNc48)
        Me._tabPanel5.Controls.Add(Me.labelNc49)
        Me._tabPanel5.Controls.Add(Me.labelNc46)
        Me._tabPanel5.Controls.Add(Me.panelNc129)
        Me._tabPanel5.Controls.Add(Me.btnAddComment)
        Me._tabPanel5.Controls.Add(Me.panelNc131)
        Me._tabPanel5.Controls.Add(Me.btnCommentFont)
        Me._tabPanel5.Controls.Add(Me.textBoxComment)
        Me._tabPanel5.Controls.Add(Me.textBoxCommentLocationH)
        Me._tabPanel5.Controls.Add(Me.textBoxCommentLocationV)
        Me._tabPanel5.Controls.Add(Me.spinCommentAngle)
        Me._tabPanel5.Controls.Add(Me.label170)
        Me._tabPanel5.Controls.Add(Me.spinCommentShiftV)
        Me._tabPanel5.Controls.Add(Me.spinCommentShiftH)
        Me._tabPanel5.Controls.Add(Me.label172)
        Me._tabPanel5.Controls.Add(Me.btnAddSymbol)
        Me._tabPanel5.Controls.Add(Me.panelNc73)
        Me._tabPanel5.Controls.Add(Me.labelNc50)
        Me._tabPanel5.Controls.Add(Me.labelNc51)
        Me._tabPanel5.Controls.Add(Me.textBoxRefSymbolY)
        Me._tabPanel5.Controls.Add(Me.labelNc53)
        Me._tabPanel5.Controls.Add(Me.textBoxRefSymbolX)
        Me._tabPanel5.Controls.Add(Me.labelNc55)
        Me._tabPanel5.Controls.Add(Me.labelNc57)
        Me._tabPanel5.Controls.Add(Me.labelNc59)
        Me._tabPanel5.Controls.Add(Me.btnRefSym)
        Me._tabPanel5.Controls.Add(Me.headingUnderline54)
        Me._tabPanel5.Controls.Add(Me.label176)
        Me._tabPanel5.Controls.Add(Me.textBoxGLabelText)
        Me._tabPanel5.Controls.Add(Me.btnGLabelFont)
        Me._tabPanel5.Controls.Add(Me.btnGLabelShiftI)
        Me._tabPanel5.Controls.Add(Me.panel2)
        Me._tabPanel5.Controls.Add(Me.headingUnderline38)
        Me._tabPanel5.Controls.Add(Me.btnGLabelShift)
        Me._tabPanel5.Controls.Add(Me.checkGLabelCustomLabel)
        Me._tabPanel5.Controls.Add(Me.checkGLabelCustomFont)
        Me._tabPanel5.Controls.Add(Me.checkGLabelCustomLayout)
        Me._tabPanel5.Controls.Add(Me.panel5)
        Me._tabPanel5.Controls.Add(Me.label179)
        Me._tabPanel5.Controls.Add(Me.label180)
        Me._tabPanel5.Controls.Add(Me.spinGLabelSymbolSize)
        Me._tabPanel5.Controls.Add(Me.headingUnderline39)
        Me._tabPanel5.Controls.Add(Me.label173)
        Me._tabPanel5.Controls.Add(Me.dropDownGLabelColorSource)
        Me._tabPanel5.Controls.Add(Me.panelNc78)
        Me._tabPanel5.Controls.Add(Me.panelNc82)
        Me._tabPanel5.Controls.Add(Me.panelNc86)
        Me._tabPanel5.Controls.Add(Me.panelNc85)
        Me._tabPanel5.Controls.Add(Me.panelNc84)
        Me._tabPanel5.Controls.Add(Me.panelNc92)
        Me._tabPanel5.Controls.Add(Me.panel13)
        Me._tabPanel5.Controls.Add(Me.label202)
        Me._tabPanel5.Controls.Add(Me._comboLegend)
        Me._tabPanel5.Controls.Add(Me._btnLegendFont)
        Me._tabPanel5.Controls.Add(Me._btnTitleTop1Font)
        Me._tabPanel5.Controls.Add(Me._checkLegend)
        Me._tabPanel5.Controls.Add(Me._checkTitleTop1)
        Me._tabPanel5.Controls.Add(Me._btnTitleBottom2Font)
        Me._tabPanel5.Controls.Add(Me._btnTitleTop2Font)
        Me._tabPanel5.Controls.Add(Me._comboTitleBottom2)
        Me._tabPanel5.Controls.Add(Me._checkTitleTop2)
        Me._tabPanel5.Controls.Add(Me._comboTitleBottom1)
        Me._tabPanel5.Controls.Add(Me._comboTitleTop2)
        Me._tabPanel5.Controls.Add(Me._checkTitleBottom2)
        Me._tabPanel5.Controls.Add(Me._checkTitleBottom1)
        Me._tabPanel5.Controls.Add(Me._comboTitleTop1)
        Me._tabPanel5.Controls.Add(Me._btnTitleBottom1Font)
        Me._tabPanel5.Controls.Add(Me._btnInteriorFill)
        Me._tabPanel5.Controls.Add(Me._btnBackgroundFill)
        Me._tabPanel5.Controls.Add(Me._btnFontLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me._btnFontLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me._checkLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me._checkLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me._checkLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me._checkVarsUpperLine)
        Me._tabPanel5.Controls.Add(Me._checkVarsLowerLine)
        Me._tabPanel5.Controls.Add(Me._btnTickmarkVars)
        Me._tabPanel5.Controls.Add(Me._btnFontTickLabelsVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me._btnFontTickLabelsRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me._tabButton11)
        Me._tabPanel5.Controls.Add(Me._checkTickmarksVars)
        Me._tabPanel5.Controls.Add(Me._checkTickLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me._checkTickLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me._checkRowsLowerLine)
        Me._tabPanel5.Controls.Add(Me._checkRowsUpperLine)
        Me._tabPanel5.Controls.Add(Me._checkTickLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me._checkTickLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me._checkTickmarksRows)
        Me._tabPanel5.Controls.Add(Me._checkLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me._checkInteriorFill)
        Me._tabPanel5.Controls.Add(Me._panelPicBox)
        Me._tabPanel5.Controls.Add(Me._checkExActualSize)
        Me._tabPanel5.Controls.Add(Me._btnExHide)
        Me._tabPanel5.Controls.Add(Me._btnDetach)
        Me._tabPanel5.Controls.Add(Me._dropDownShowLegend)
        Me._tabPanel5.Controls.Add(Me._richTextBoxNotes)
        Me._tabPanel5.Controls.Add(Me._panelHelp)
        Me._tabPanel5.Controls.Add(Me._btnHelp)
        Me._tabPanel5.Controls.Add(Me._tabButton18)
        Me._tabPanel5.Controls.Add(Me.dropDownVLabelColorSource)
        Me._tabPanel5.Controls.Add(Me.btnVLabelShift)
        Me._tabPanel5.Controls.Add(Me.btnVLabelFont)
        Me._tabPanel5.Controls.Add(Me.dropDownSLabelColorSource)
        Me._tabPanel5.Controls.Add(Me.btnSLabelShift)
        Me._tabPanel5.Controls.Add(Me.btnSLabelFont)
        Me._tabPanel5.Controls.Add(Me.spinVLabelLengthI)
        Me._tabPanel5.Controls.Add(Me.spinVLabelWidthI)
        Me._tabPanel5.Controls.Add(Me.btnVLabelShiftI)
        Me._tabPanel5.Controls.Add(Me.btnVLabelFontI)
        Me._tabPanel5.Controls.Add(Me.checkVLabCustomLength)
        Me._tabPanel5.Controls.Add(Me.checkVLabCustomWidth)
        Me._tabPanel5.Controls.Add(Me.checkVLabCustomLayout)
        Me._tabPanel5.Controls.Add(Me.checkVLabCustomFont)
        Me._tabPanel5.Controls.Add(Me.spinVLabelWidth)
        Me._tabPanel5.Controls.Add(Me.spinVLabelLength)
        Me._tabPanel5.Controls.Add(Me.dropDownVLabelWidthSource)
        Me._tabPanel5.Controls.Add(Me.btnSLabelShiftI)
        Me._tabPanel5.Controls.Add(Me.btnSLabelFontI)
        Me._tabPanel5.Controls.Add(Me.checkSLabCustomLayout)
        Me._tabPanel5.Controls.Add(Me.checkSLabCustomFont)
        Me._tabPanel5.Controls.Add(Me.textBoxValueLineLabel)
        Me._tabPanel5.Controls.Add(Me.textBoxRefSymbolLabel)
        Me._tabPanel5.Controls.Add(Me.radio25)
        Me._tabPanel5.Controls.Add(Me.radio24)
        Me._tabPanel5.Controls.Add(Me.radio23)
        Me._tabPanel5.Controls.Add(Me.radio22)
        Me._tabPanel5.Controls.Add(Me.checkLegendSymbolDisplay)
        Me._tabPanel5.Controls.Add(Me.labelNc97)
        Me._tabPanel5.Controls.Add(Me.dropDownGradientLegendTitleLocation)
        Me._tabPanel5.Controls.Add(Me.labelNc95)
        Me._tabPanel5.Controls.Add(Me.dropDownGradientLegendTitleOrientation)
        Me._tabPanel5.Controls.Add(Me.comboGradientLegendTitle)
        Me._tabPanel5.Controls.Add(Me.btnGradientLegendTitleFont)
        Me._tabPanel5.Controls.Add(Me.labelNc91)
        Me._tabPanel5.Controls.Add(Me.spinGradientLegendWidth)
        Me._tabPanel5.Controls.Add(Me.labelNc89)
        Me._tabPanel5.Controls.Add(Me.labelNc81)
        Me._tabPanel5.Controls.Add(Me.checkGradientLegendFrame)
        Me._tabPanel5.Controls.Add(Me.dropDownGradientLegendLocation)
        Me._tabPanel5.Controls.Add(Me.checkGradientLegendLabels)
        Me._tabPanel5.Controls.Add(Me.checkShowGradientLegend)
        Me._tabPanel5.Controls.Add(Me.panelNc57)
        Me._tabPanel5.Controls.Add(Me.panelNonClusteredVars)
        Me._tabPanel5.Controls.Add(Me.spinNonClusteredTransparencyVars)
        Me._tabPanel5.Controls.Add(Me.labelNc82)
        Me._tabPanel5.Controls.Add(Me.btnNonClusteredFillVars)
        Me._tabPanel5.Controls.Add(Me.headingUnderline16)
        Me._tabPanel5.Controls.Add(Me.checkNonClusteredFillVars)
        Me._tabPanel5.Controls.Add(Me.panelDendroFillsVars)
        Me._tabPanel5.Controls.Add(Me.btnDendroFillsVars)
        Me._tabPanel5.Controls.Add(Me.checkDendroFillVars)
        Me._tabPanel5.Controls.Add(Me.panelNc54)
        Me._tabPanel5.Controls.Add(Me.panelNonClusterLinesVars)
        Me._tabPanel5.Controls.Add(Me.btnNonClusterLinesVars)
        Me._tabPanel5.Controls.Add(Me.panelDendroLinesVars)
        Me._tabPanel5.Controls.Add(Me.btnDendroLinesVars)
        Me._tabPanel5.Controls.Add(Me.checkNonClusterLinesVars)
        Me._tabPanel5.Controls.Add(Me.headingUnderline13)
        Me._tabPanel5.Controls.Add(Me.checkDendroLinesVars)
        Me._tabPanel5.Controls.Add(Me.btnTickNumberVars)
        Me._tabPanel5.Controls.Add(Me.btnDecimalsTickLabelsVars)
        Me._tabPanel5.Controls.Add(Me.comboLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.comboLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.panelNc106)
        Me._tabPanel5.Controls.Add(Me.headingUnderline46)
        Me._tabPanel5.Controls.Add(Me.panelNc63)
        Me._tabPanel5.Controls.Add(Me.btnLine2Hort)
        Me._tabPanel5.Controls.Add(Me.comboXGrid2)
        Me._tabPanel5.Controls.Add(Me.panelNc62)
        Me._tabPanel5.Controls.Add(Me.btnLine1Hort)
        Me._tabPanel5.Controls.Add(Me.comboXGrid1)
        Me._tabPanel5.Controls.Add(Me.checkLine1Hort)
        Me._tabPanel5.Controls.Add(Me.checkMajorGridX)
        Me._tabPanel5.Controls.Add(Me.checkLine2Hort)
        Me._tabPanel5.Controls.Add(Me.panelNc53)
        Me._tabPanel5.Controls.Add(Me.btnGridMajorH)
        Me._tabPanel5.Controls.Add(Me.panelNc23)
        Me._tabPanel5.Controls.Add(Me.panelNc65)
        Me._tabPanel5.Controls.Add(Me.btnLine2Vert)
        Me._tabPanel5.Controls.Add(Me.comboYGrid2)
        Me._tabPanel5.Controls.Add(Me.headingUnderline19)
        Me._tabPanel5.Controls.Add(Me.panelNc64)
        Me._tabPanel5.Controls.Add(Me.spinLegendSpacingAfter)
        Me._tabPanel5.Controls.Add(Me.spinLegendSpacingBefore)
        Me._tabPanel5.Controls.Add(Me.spinLegendMarginRight)
        Me._tabPanel5.Controls.Add(Me.spinLegendMarginTop)
        Me._tabPanel5.Controls.Add(Me.spinLegendMarginBottom)
        Me._tabPanel5.Controls.Add(Me.spinLegMargInBetweenColumns)
        Me._tabPanel5.Controls.Add(Me.spinLegMargInBottom)
        Me._tabPanel5.Controls.Add(Me.spinLegMargInTop)
        Me._tabPanel5.Controls.Add(Me.spinLegMargInRight)
        Me._tabPanel5.Controls.Add(Me.spinLegMargInLeft)
        Me._tabPanel5.Controls.Add(Me.dropDownLegendVertSpacingGrp)
        Me._tabPanel5.Controls.Add(Me.dropDownLegendUseSizeGrp)
        Me._tabPanel5.Controls.Add(Me.dropDownLegendDispSymGrp)
        Me._tabPanel5.Controls.Add(Me.checkGLabelCustomSize)
        Me._tabPanel5.Controls.Add(Me.checkLegendNewColValue)
        Me._tabPanel5.Controls.Add(Me.checkLegendNewColRefSym)
        Me._tabPanel5.Controls.Add(Me.checkBox33)
        Me._tabPanel5.Controls.Add(Me.spinBox36)
        Me._tabPanel5.Controls.Add(Me.checkSLabelCustomSize)
        Me._tabPanel5.Controls.Add(Me.dropDownLegendDispSymRefSym)
        Me._tabPanel5.Controls.Add(Me.dropDownLegendUseSizeRefSym)
        Me._tabPanel5.Controls.Add(Me.spinSLabelSymbolSize)
        Me._tabPanel5.Controls.Add(Me.spinLegendMargSymText)
        Me._tabPanel5.Controls.Add(Me.dropDownNumLegendColumns)
        Me._tabPanel5.Controls.Add(Me.dropDownLegendEntryOrder)
        Me._tabPanel5.Controls.Add(Me.checkLegendNewColGroup)
        Me._tabPanel5.Controls.Add(Me.radioLayout7)
        Me._tabPanel5.Controls.Add(Me.radioLayout2)
        Me._tabPanel5.Controls.Add(Me.radioLayout3)
        Me._tabPanel5.Controls.Add(Me.panelLayout7)
        Me._tabPanel5.Controls.Add(Me.panelLayout3)
        Me._tabPanel5.Controls.Add(Me.panelLayout2)
        Me._tabPanel5.Controls.Add(Me.panelLayout5)
        Me._tabPanel5.Controls.Add(Me.radioLayout5)
        Me._tabPanel5.Controls.Add(Me.panelLayout6)
        Me._tabPanel5.Controls.Add(Me.radioLayout0)
        Me._tabPanel5.Controls.Add(Me.radioLayout4)
        Me._tabPanel5.Controls.Add(Me.panelLayout1)
        Me._tabPanel5.Controls.Add(Me.panelLayout0)
        Me._tabPanel5.Controls.Add(Me.radioLayout1)
        Me._tabPanel5.Controls.Add(Me.panelLayout4)
        Me._tabPanel5.Controls.Add(Me.panelNc52)
        Me._tabPanel5.Controls.Add(Me.textBoxGradientRangeCustomMax)
        Me._tabPanel5.Controls.Add(Me.labelNc35)
        Me._tabPanel5.Controls.Add(Me.textBoxGradientRangeCustomMin)
        Me._tabPanel5.Controls.Add(Me.labelNc80)
        Me._tabPanel5.Controls.Add(Me.radioGradientRangeCustom)
        Me._tabPanel5.Controls.Add(Me.labelNc74)
        Me._tabPanel5.Controls.Add(Me.radioGradientRangeMinMax)
        Me._tabPanel5.Controls.Add(Me.radioGradientRangeAuto)
        Me._tabPanel5.Controls.Add(Me.spinGradientResolution)
        Me._tabPanel5.Controls.Add(Me.labelNc71)
        Me._tabPanel5.Controls.Add(Me.panelNc56)
        Me._tabPanel5.Controls.Add(Me.headingUnderline7)
        Me._tabPanel5.Controls.Add(Me.panelNc55)
        Me._tabPanel5.Controls.Add(Me.headingUnderline3)
        Me._tabPanel5.Controls.Add(Me.checkTrunkRows)
        Me._tabPanel5.Controls.Add(Me.checkTrunkVars)
        Me._tabPanel5.Controls.Add(Me.headingUnderline40)
        Me._tabPanel5.Controls.Add(Me.labelNc63)
        Me._tabPanel5.Controls.Add(Me.labelNc37)
        Me._tabPanel5.Controls.Add(Me.labelNc28)
        Me._tabPanel5.Controls.Add(Me.labelNc36)
        Me._tabPanel5.Controls.Add(Me.headingLine1)
        Me._tabPanel5.Controls.Add(Me.btnMissingValueFill)
        Me._tabPanel5.Controls.Add(Me.labelNc32)
        Me._tabPanel5.Controls.Add(Me.spinMissingValueTransparency)
        Me._tabPanel5.Controls.Add(Me.labelNc68)
        Me._tabPanel5.Controls.Add(Me.spinMaxVariableClusters)
        Me._tabPanel5.Controls.Add(Me.panelTickLabelsVertHeatmap)
        Me._tabPanel5.Controls.Add(Me.btnVarsLowerAxisLine)
        Me._tabPanel5.Controls.Add(Me.btnRowsLowerAxisLine)
        Me._tabPanel5.Controls.Add(Me.panelTickLabelsHortHeatmap)
        Me._tabPanel5.Controls.Add(Me.panelLabelHortDendro)
        Me._tabPanel5.Controls.Add(Me.btnLayoutLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.btnLayoutLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.btnTitleBottom2Shift)
        Me._tabPanel5.Controls.Add(Me.btnTitleTop1Shift)
        Me._tabPanel5.Controls.Add(Me.btnTitleBottom1Shift)
        Me._tabPanel5.Controls.Add(Me.btnTitleTop2Shift)
        Me._tabPanel5.Controls.Add(Me.btnLayoutTickLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.btnLegendShift)
        Me._tabPanel5.Controls.Add(Me.panel1)
        Me._tabPanel5.Controls.Add(Me.headingUnderline11)
        Me._tabPanel5.Controls.Add(Me.panelLabelHortHeatmap)
        Me._tabPanel5.Controls.Add(Me.btnLayoutLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.btnFontLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.panelLabelVertDendro)
        Me._tabPanel5.Controls.Add(Me.btnLayoutLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.btnFontLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.panel3)
        Me._tabPanel5.Controls.Add(Me.btnVarsUpperAxisLine)
        Me._tabPanel5.Controls.Add(Me.btnRowsUpperAxisLine)
        Me._tabPanel5.Controls.Add(Me.panelTickLabelsVertDendro)
        Me._tabPanel5.Controls.Add(Me.btnFontTickLabelsVarsDendro)
        Me._tabPanel5.Controls.Add(Me.panelTickLabelsHortDendro)
        Me._tabPanel5.Controls.Add(Me.btnLayoutTickLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.btnFontTickLabelsRowsDendro)
        Me._tabPanel5.Controls.Add(Me.btnTickmarksRows)
        Me._tabPanel5.Controls.Add(Me.btnTitleRight2Shift)
        Me._tabPanel5.Controls.Add(Me.comboTitleRight2)
        Me._tabPanel5.Controls.Add(Me.btnTitleRight2Font)
        Me._tabPanel5.Controls.Add(Me.btnTitleRight1Shift)
        Me._tabPanel5.Controls.Add(Me.comboTitleRight1)
        Me._tabPanel5.Controls.Add(Me.btnTitleRight1Font)
        Me._tabPanel5.Controls.Add(Me.checkTitleRight1)
        Me._tabPanel5.Controls.Add(Me.checkTitleRight2)
        Me._tabPanel5.Controls.Add(Me.btnTitleLeft2Shift)
        Me._tabPanel5.Controls.Add(Me.comboTitleLeft2)
        Me._tabPanel5.Controls.Add(Me.btnTitleLeft2Font)
        Me._tabPanel5.Controls.Add(Me.btnTitleLeft1Shift)
        Me._tabPanel5.Controls.Add(Me.comboTitleLeft1)
        Me._tabPanel5.Controls.Add(Me.btnTitleLeft1Font)
        Me._tabPanel5.Controls.Add(Me.checkTitleLeft1)
        Me._tabPanel5.Controls.Add(Me.checkTitleLeft2)
        Me._tabPanel5.Controls.Add(Me.panel12)
        Me._tabPanel5.Controls.Add(Me.headingUnderline14)
        Me._tabPanel5.Controls.Add(Me.label146)
        Me._tabPanel5.Controls.Add(Me.label151)
        Me._tabPanel5.Controls.Add(Me.label160)
        Me._tabPanel5.Controls.Add(Me.label161)
        Me._tabPanel5.Controls.Add(Me.spinBorderTop)
        Me._tabPanel5.Controls.Add(Me.spinBorderBottom)
        Me._tabPanel5.Controls.Add(Me.spinBorderRight)
        Me._tabPanel5.Controls.Add(Me.PanelBlueBorder1)
        Me._tabPanel5.Controls.Add(Me.TabButtonsPanel)
        Me._tabPanel5.Controls.Add(Me.PanelBlueBorder2)
        Me._tabPanel5.Controls.Add(Me.Panel_Buttons)
        Me._tabPanel5.Controls.Add(Me.Btn_Cancel)
        Me._tabPanel5.Controls.Add(Me.Btn_OK)
        Me._tabPanel5.Controls.Add(Me.TabButton_7)
        Me._tabPanel5.Controls.Add(Me.TabButton_10)
        Me._tabPanel5.Controls.Add(Me.TabButton_5)
        Me._tabPanel5.Controls.Add(Me.TabButton_4)
        Me._tabPanel5.Controls.Add(Me.TabButton_6)
        Me._tabPanel5.Controls.Add(Me.TabButton_8)
        Me._tabPanel5.Controls.Add(Me.TabButton_9)
        Me._tabPanel5.Controls.Add(Me.TabButton_3)
        Me._tabPanel5.Controls.Add(Me.TabButton_1)
        Me._tabPanel5.Controls.Add(Me.TabButton_2)
        Me._tabPanel5.Controls.Add(Me.Panel4)
        Me._tabPanel5.Controls.Add(Me.PanelBlueTop1)
        Me._tabPanel5.Controls.Add(Me.Label1)
        Me._tabPanel5.Controls.Add(Me.Label2)
        Me._tabPanel5.Controls.Add(Me.HeadingLine3)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline27)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline28)
        Me._tabPanel5.Controls.Add(Me.Label3)
        Me._tabPanel5.Controls.Add(Me.Label4)
        Me._tabPanel5.Controls.Add(Me.ComboBoxNC4)
        Me._tabPanel5.Controls.Add(Me.ComboBoxNC5)
        Me._tabPanel5.Controls.Add(Me.Label5)
        Me._tabPanel5.Controls.Add(Me.Panel33)
        Me._tabPanel5.Controls.Add(Me.CheckBox2)
        Me._tabPanel5.Controls.Add(Me.CheckBox3)
        Me._tabPanel5.Controls.Add(Me.ComboBoxNC6)
        Me._tabPanel5.Controls.Add(Me.Button1)
        Me._tabPanel5.Controls.Add(Me.Panel35)
        Me._tabPanel5.Controls.Add(Me.CheckBox4)
        Me._tabPanel5.Controls.Add(Me.CheckBox5)
        Me._tabPanel5.Controls.Add(Me.ComboBoxNC7)
        Me._tabPanel5.Controls.Add(Me.Button10)
        Me._tabPanel5.Controls.Add(Me.Combo_Legend)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendFont)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleTop1Font)
        Me._tabPanel5.Controls.Add(Me.Check_Legend)
        Me._tabPanel5.Controls.Add(Me.Check_TitleTop1)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleBottom2Font)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleTop2Font)
        Me._tabPanel5.Controls.Add(Me.Combo_TitleBottom2)
        Me._tabPanel5.Controls.Add(Me.Check_TitleTop2)
        Me._tabPanel5.Controls.Add(Me.Combo_TitleBottom1)
        Me._tabPanel5.Controls.Add(Me.Combo_TitleTop2)
        Me._tabPanel5.Controls.Add(Me.Check_TitleBottom2)
        Me._tabPanel5.Controls.Add(Me.Check_TitleBottom1)
        Me._tabPanel5.Controls.Add(Me.Combo_TitleTop1)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleBottom1Font)
        Me._tabPanel5.Controls.Add(Me.Btn_InteriorFill)
        Me._tabPanel5.Controls.Add(Me.Btn_BackgroundFill)
        Me._tabPanel5.Controls.Add(Me.PanelLabelVertHeatmap)
        Me._tabPanel5.Controls.Add(Me.Btn_FontLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Btn_FontLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.Check_LabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Check_LabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.Check_LabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Panel50)
        Me._tabPanel5.Controls.Add(Me.Check_VarsUpperLine)
        Me._tabPanel5.Controls.Add(Me.Check_VarsLowerLine)
        Me._tabPanel5.Controls.Add(Me.Btn_TickmarkVars)
        Me._tabPanel5.Controls.Add(Me.Btn_FontTickLabelsVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Btn_FontTickLabelsRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.TabButton_11)
        Me._tabPanel5.Controls.Add(Me.Check_TickmarksVars)
        Me._tabPanel5.Controls.Add(Me.Check_TickLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.Check_TickLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Check_RowsLowerLine)
        Me._tabPanel5.Controls.Add(Me.Check_RowsUpperLine)
        Me._tabPanel5.Controls.Add(Me.Check_TickLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Check_TickLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.Check_TickmarksRows)
        Me._tabPanel5.Controls.Add(Me.Check_LabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_VarsLowerAxisLine)
        Me._tabPanel5.Controls.Add(Me.Btn_RowsLowerAxisLine)
        Me._tabPanel5.Controls.Add(Me.Btn_LayoutLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_LayoutLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleTop1Shift)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleTop2Shift)
        Me._tabPanel5.Controls.Add(Me.Btn_LayoutTickLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendShift)
        Me._tabPanel5.Controls.Add(Me.Btn_LayoutLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Btn_FontLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Btn_LayoutLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_FontLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_VarsUpperAxisLine)
        Me._tabPanel5.Controls.Add(Me.Btn_RowsUpperAxisLine)
        Me._tabPanel5.Controls.Add(Me.Btn_FontTickLabelsVarsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_LayoutTickLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_FontTickLabelsRowsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_TickmarksRows)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleRight2Shift)
        Me._tabPanel5.Controls.Add(Me.Combo_TitleRight2)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleRight2Font)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleRight1Shift)
        Me._tabPanel5.Controls.Add(Me.Combo_TitleRight1)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleRight1Font)
        Me._tabPanel5.Controls.Add(Me.Check_TitleRight1)
        Me._tabPanel5.Controls.Add(Me.Check_TitleRight2)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me._tabPanel5.Controls.Add(Me.Combo_TitleLeft2)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleLeft2Font)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me._tabPanel5.Controls.Add(Me.Combo_TitleLeft1)
        Me._tabPanel5.Controls.Add(Me.Btn_TitleLeft1Font)
        Me._tabPanel5.Controls.Add(Me.Check_TitleLeft1)
        Me._tabPanel5.Controls.Add(Me.Check_TitleLeft2)
        Me._tabPanel5.Controls.Add(Me.Spin_BorderTop)
        Me._tabPanel5.Controls.Add(Me.Spin_BorderBottom)
        Me._tabPanel5.Controls.Add(Me.Spin_BorderRight)
        Me._tabPanel5.Controls.Add(Me.Spin_BorderLeft)
        Me._tabPanel5.Controls.Add(Me.TabButton_12)
        Me._tabPanel5.Controls.Add(Me.PanelBlueBorder3)
        Me._tabPanel5.Controls.Add(Me.PanelNC40)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline17)
        Me._tabPanel5.Controls.Add(Me.LabelNC30)
        Me._tabPanel5.Controls.Add(Me.LabelNC31)
        Me._tabPanel5.Controls.Add(Me.PanelNC10)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline12)
        Me._tabPanel5.Controls.Add(Me.PanelNC37)
        Me._tabPanel5.Controls.Add(Me.PanelNC32)
        Me._tabPanel5.Controls.Add(Me.PanelNC31)
        Me._tabPanel5.Controls.Add(Me.PanelNC28)
        Me._tabPanel5.Controls.Add(Me.PanelNC15)
        Me._tabPanel5.Controls.Add(Me.PanelNC8)
        Me._tabPanel5.Controls.Add(Me.PanelNC39)
        Me._tabPanel5.Controls.Add(Me.PanelNC38)
        Me._tabPanel5.Controls.Add(Me.PanelNC14)
        Me._tabPanel5.Controls.Add(Me.PanelNC47)
        Me._tabPanel5.Controls.Add(Me.PanelNC46)
        Me._tabPanel5.Controls.Add(Me.PanelNC51)
        Me._tabPanel5.Controls.Add(Me.PanelNC61)
        Me._tabPanel5.Controls.Add(Me.TabButton_15)
        Me._tabPanel5.Controls.Add(Me.TabButton_14)
        Me._tabPanel5.Controls.Add(Me.TabButton_13)
        Me._tabPanel5.Controls.Add(Me.PanelNC2)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline5)
        Me._tabPanel5.Controls.Add(Me.PanelNC3)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline15)
        Me._tabPanel5.Controls.Add(Me.PanelNC48)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline22)
        Me._tabPanel5.Controls.Add(Me.PanelNC69)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline26)
        Me._tabPanel5.Controls.Add(Me.PanelNC74)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline29)
        Me._tabPanel5.Controls.Add(Me.PanelNC5)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline36)
        Me._tabPanel5.Controls.Add(Me.PanelNC77)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline37)
        Me._tabPanel5.Controls.Add(Me.TabButton_16)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline42)
        Me._tabPanel5.Controls.Add(Me.Spin_IntTransparency)
        Me._tabPanel5.Controls.Add(Me.Spin_BGTransparency)
        Me._tabPanel5.Controls.Add(Me.Label20)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline44)
        Me._tabPanel5.Controls.Add(Me.Label162)
        Me._tabPanel5.Controls.Add(Me.Label163)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline43)
        Me._tabPanel5.Controls.Add(Me.Check_LegendFrame)
        Me._tabPanel5.Controls.Add(Me.PanelNC107)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendFrame)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendTransparency)
        Me._tabPanel5.Controls.Add(Me.Label157)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendFill)
        Me._tabPanel5.Controls.Add(Me.Check_LegendFill)
        Me._tabPanel5.Controls.Add(Me.PanelNC109)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendShiftH)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendShiftV)
        Me._tabPanel5.Controls.Add(Me.Spin_DataWidth)
        Me._tabPanel5.Controls.Add(Me.Spin_DataHeight)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendMarginLeft)
        Me._tabPanel5.Controls.Add(Me.Label167)
        Me._tabPanel5.Controls.Add(Me.Spin_NumRows)
        Me._tabPanel5.Controls.Add(Me.Label169)
        Me._tabPanel5.Controls.Add(Me.Panel8)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline51)
        Me._tabPanel5.Controls.Add(Me.PanelNC1)
        Me._tabPanel5.Controls.Add(Me.PanelNC111)
        Me._tabPanel5.Controls.Add(Me.Radio_5)
        Me._tabPanel5.Controls.Add(Me.Radio_14)
        Me._tabPanel5.Controls.Add(Me.Radio_9)
        Me._tabPanel5.Controls.Add(Me.Radio_4)
        Me._tabPanel5.Controls.Add(Me.Radio_18)
        Me._tabPanel5.Controls.Add(Me.Radio_13)
        Me._tabPanel5.Controls.Add(Me.Radio_8)
        Me._tabPanel5.Controls.Add(Me.Radio_21)
        Me._tabPanel5.Controls.Add(Me.Radio_20)
        Me._tabPanel5.Controls.Add(Me.Radio_19)
        Me._tabPanel5.Controls.Add(Me.Radio_3)
        Me._tabPanel5.Controls.Add(Me.Radio_2)
        Me._tabPanel5.Controls.Add(Me.Radio_1)
        Me._tabPanel5.Controls.Add(Me.Radio_17)
        Me._tabPanel5.Controls.Add(Me.Radio_16)
        Me._tabPanel5.Controls.Add(Me.Radio_15)
        Me._tabPanel5.Controls.Add(Me.Radio_12)
        Me._tabPanel5.Controls.Add(Me.Radio_11)
        Me._tabPanel5.Controls.Add(Me.Radio_10)
        Me._tabPanel5.Controls.Add(Me.Radio_7)
        Me._tabPanel5.Controls.Add(Me.Radio_6)
        Me._tabPanel5.Controls.Add(Me.PanelNC115)
        Me._tabPanel5.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me._tabPanel5.Controls.Add(Me.Btn_GLabelFontI)
        Me._tabPanel5.Controls.Add(Me.PanelNC120)
        Me._tabPanel5.Controls.Add(Me.PanelNC127)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline25)
        Me._tabPanel5.Controls.Add(Me.PanelNC128)
        Me._tabPanel5.Controls.Add(Me.TextBox_RefLineY2)
        Me._tabPanel5.Controls.Add(Me.LabelNC38)
        Me._tabPanel5.Controls.Add(Me.TextBox_RefLineX2)
        Me._tabPanel5.Controls.Add(Me.LabelNC43)
        Me._tabPanel5.Controls.Add(Me.TextBox_RefLineY1)
        Me._tabPanel5.Controls.Add(Me.LabelNC44)
        Me._tabPanel5.Controls.Add(Me.TextBox_RefLineX1)
        Me._tabPanel5.Controls.Add(Me.Btn_RefLine)
        Me._tabPanel5.Controls.Add(Me.Btn_AddLine)
        Me._tabPanel5.Controls.Add(Me.LabelNC2)
        Me._tabPanel5.Controls.Add(Me.LabelNC3)
        Me._tabPanel5.Controls.Add(Me.Btn_AddComment)
        Me._tabPanel5.Controls.Add(Me.Btn_CommentFont)
        Me._tabPanel5.Controls.Add(Me.TextBox_Comment)
        Me._tabPanel5.Controls.Add(Me.TextBox_CommentLocationH)
        Me._tabPanel5.Controls.Add(Me.TextBox_CommentLocationV)
        Me._tabPanel5.Controls.Add(Me.Spin_CommentAngle)
        Me._tabPanel5.Controls.Add(Me.Spin_CommentShiftV)
        Me._tabPanel5.Controls.Add(Me.Spin_CommentShiftH)
        Me._tabPanel5.Controls.Add(Me.Btn_AddSymbol)
        Me._tabPanel5.Controls.Add(Me.TextBox_RefSymbolY)
        Me._tabPanel5.Controls.Add(Me.TextBox_RefSymbolX)
        Me._tabPanel5.Controls.Add(Me.Btn_RefSym)
        Me._tabPanel5.Controls.Add(Me.TextBox_GLabelText)
        Me._tabPanel5.Controls.Add(Me.Btn_GLabelFont)
        Me._tabPanel5.Controls.Add(Me.Btn_GLabelShiftI)
        Me._tabPanel5.Controls.Add(Me.Btn_GLabelShift)
        Me._tabPanel5.Controls.Add(Me.Check_GLabelCustomLabel)
        Me._tabPanel5.Controls.Add(Me.Check_GLabelCustomFont)
        Me._tabPanel5.Controls.Add(Me.Check_GLabelCustomLayout)
        Me._tabPanel5.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me._tabPanel5.Controls.Add(Me.DropDown_GLabelColorSource)
        Me._tabPanel5.Controls.Add(Me.DropDown_VLabelColorSource)
        Me._tabPanel5.Controls.Add(Me.Btn_VLabelShift)
        Me._tabPanel5.Controls.Add(Me.Btn_VLabelFont)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline60)
        Me._tabPanel5.Controls.Add(Me.Panel16)
        Me._tabPanel5.Controls.Add(Me.Label208)
        Me._tabPanel5.Controls.Add(Me.DropDown_SLabelColorSource)
        Me._tabPanel5.Controls.Add(Me.Btn_SLabelShift)
        Me._tabPanel5.Controls.Add(Me.Btn_SLabelFont)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline63)
        Me._tabPanel5.Controls.Add(Me.PanelNC79)
        Me._tabPanel5.Controls.Add(Me.PanelNC81)
        Me._tabPanel5.Controls.Add(Me.PanelNC83)
        Me._tabPanel5.Controls.Add(Me.Spin_VLabelLengthI)
        Me._tabPanel5.Controls.Add(Me.PanelNC93)
        Me._tabPanel5.Controls.Add(Me.Spin_VLabelWidthI)
        Me._tabPanel5.Controls.Add(Me.PanelNC94)
        Me._tabPanel5.Controls.Add(Me.Btn_VLabelShiftI)
        Me._tabPanel5.Controls.Add(Me.PanelNC95)
        Me._tabPanel5.Controls.Add(Me.Btn_VLabelFontI)
        Me._tabPanel5.Controls.Add(Me.Label186)
        Me._tabPanel5.Controls.Add(Me.Check_VLabCustomLength)
        Me._tabPanel5.Controls.Add(Me.Check_VLabCustomWidth)
        Me._tabPanel5.Controls.Add(Me.Check_VLabCustomLayout)
        Me._tabPanel5.Controls.Add(Me.Check_VLabCustomFont)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline58)
        Me._tabPanel5.Controls.Add(Me.Panel11)
        Me._tabPanel5.Controls.Add(Me.PanelNC96)
        Me._tabPanel5.Controls.Add(Me.Spin_VLabelWidth)
        Me._tabPanel5.Controls.Add(Me.Label192)
        Me._tabPanel5.Controls.Add(Me.Spin_VLabelLength)
        Me._tabPanel5.Controls.Add(Me.Label193)
        Me._tabPanel5.Controls.Add(Me.LabelNC54)
        Me._tabPanel5.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline59)
        Me._tabPanel5.Controls.Add(Me.PanelNC98)
        Me._tabPanel5.Controls.Add(Me.PanelNC99)
        Me._tabPanel5.Controls.Add(Me.PanelNC102)
        Me._tabPanel5.Controls.Add(Me.Btn_SLabelShiftI)
        Me._tabPanel5.Controls.Add(Me.PanelNC119)
        Me._tabPanel5.Controls.Add(Me.Btn_SLabelFontI)
        Me._tabPanel5.Controls.Add(Me.Label205)
        Me._tabPanel5.Controls.Add(Me.Check_SLabCustomLayout)
        Me._tabPanel5.Controls.Add(Me.Check_SLabCustomFont)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline62)
        Me._tabPanel5.Controls.Add(Me.Panel14)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline61)
        Me._tabPanel5.Controls.Add(Me.TextBox_ValueLineLabel)
        Me._tabPanel5.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me._tabPanel5.Controls.Add(Me.Radio_25)
        Me._tabPanel5.Controls.Add(Me.Radio_24)
        Me._tabPanel5.Controls.Add(Me.Radio_23)
        Me._tabPanel5.Controls.Add(Me.Radio_22)
        Me._tabPanel5.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me._tabPanel5.Controls.Add(Me.Label216)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me._tabPanel5.Controls.Add(Me.Label217)
        Me._tabPanel5.Controls.Add(Me.PanelNC134)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline65)
        Me._tabPanel5.Controls.Add(Me.PanelNC133)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline64)
        Me._tabPanel5.Controls.Add(Me.Label218)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendMarginRight)
        Me._tabPanel5.Controls.Add(Me.Label219)
        Me._tabPanel5.Controls.Add(Me.Label220)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendMarginTop)
        Me._tabPanel5.Controls.Add(Me.PanelNC136)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline67)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendMarginBottom)
        Me._tabPanel5.Controls.Add(Me.Label229)
        Me._tabPanel5.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me._tabPanel5.Controls.Add(Me.Spin_LegMargInBottom)
        Me._tabPanel5.Controls.Add(Me.Spin_LegMargInTop)
        Me._tabPanel5.Controls.Add(Me.Spin_LegMargInRight)
        Me._tabPanel5.Controls.Add(Me.Spin_LegMargInLeft)
        Me._tabPanel5.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me._tabPanel5.Controls.Add(Me.LabelNC64)
        Me._tabPanel5.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me._tabPanel5.Controls.Add(Me.LabelNC41)
        Me._tabPanel5.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me._tabPanel5.Controls.Add(Me.LabelNC65)
        Me._tabPanel5.Controls.Add(Me.Check_GLabelCustomSize)
        Me._tabPanel5.Controls.Add(Me.PanelNC137)
        Me._tabPanel5.Controls.Add(Me.Check_LegendNewColValue)
        Me._tabPanel5.Controls.Add(Me.Check_LegendNewColRefSym)
        Me._tabPanel5.Controls.Add(Me.Check_LegendShowGroup)
        Me._tabPanel5.Controls.Add(Me.PanelNC135)
        Me._tabPanel5.Controls.Add(Me.PanelNC140)
        Me._tabPanel5.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me._tabPanel5.Controls.Add(Me.Label222)
        Me._tabPanel5.Controls.Add(Me.Check_SLabelCustomSize)
        Me._tabPanel5.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me._tabPanel5.Controls.Add(Me.LabelNC66)
        Me._tabPanel5.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me._tabPanel5.Controls.Add(Me.LabelNC67)
        Me._tabPanel5.Controls.Add(Me.Label215)
        Me._tabPanel5.Controls.Add(Me.Label221)
        Me._tabPanel5.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me._tabPanel5.Controls.Add(Me.Label203)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendMargSymText)
        Me._tabPanel5.Controls.Add(Me.DropDown_NumLegendColumns)
        Me._tabPanel5.Controls.Add(Me.Label230)
        Me._tabPanel5.Controls.Add(Me.LabelNC58)
        Me._tabPanel5.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me._tabPanel5.Controls.Add(Me.Check_LegendNewColGroup)
        Me._tabPanel5.Controls.Add(Me.Label231)
        Me._tabPanel5.Controls.Add(Me.PanelNC139)
        Me._tabPanel5.Controls.Add(Me.Check_LegendShowTitle2)
        Me._tabPanel5.Controls.Add(Me.PanelNC101)
        Me._tabPanel5.Controls.Add(Me.Btn_Legend2Shift)
        Me._tabPanel5.Controls.Add(Me.Combo_Legend2)
        Me._tabPanel5.Controls.Add(Me.Btn_Legend2Font)
        Me._tabPanel5.Controls.Add(Me.Check_LegendShowTitle)
        Me._tabPanel5.Controls.Add(Me.PanelNC141)
        Me._tabPanel5.Controls.Add(Me.Spin_GLabVSpace)
        Me._tabPanel5.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me._tabPanel5.Controls.Add(Me.PanelNC143)
        Me._tabPanel5.Controls.Add(Me.Spin_VLabVSpace)
        Me._tabPanel5.Controls.Add(Me.Check_LegendVSpaceValue)
        Me._tabPanel5.Controls.Add(Me.PanelNC144)
        Me._tabPanel5.Controls.Add(Me.Spin_RLabVSpace)
        Me._tabPanel5.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me._tabPanel5.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me._tabPanel5.Controls.Add(Me.Label174)
        Me._tabPanel5.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me._tabPanel5.Controls.Add(Me.ListBox_LegendExtraLines)
        Me._tabPanel5.Controls.Add(Me.ListBox_GroupLegend)
        Me._tabPanel5.Controls.Add(Me.Label177)
        Me._tabPanel5.Controls.Add(Me.ListBox_ExtraLines)
        Me._tabPanel5.Controls.Add(Me.ListBox_ExtraSymbols)
        Me._tabPanel5.Controls.Add(Me.ListBox_Comment)
        Me._tabPanel5.Controls.Add(Me.PanelNC72)
        Me._tabPanel5.Controls.Add(Me.PanelNC103)
        Me._tabPanel5.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me._tabPanel5.Controls.Add(Me.Check_LegendTitleGroup)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me._tabPanel5.Controls.Add(Me.PanelNC118)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me._tabPanel5.Controls.Add(Me.TextBox_LegendTitleValue)
        Me._tabPanel5.Controls.Add(Me.Check_LegendTitleValue)
        Me._tabPanel5.Controls.Add(Me.PanelNC130)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me._tabPanel5.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me._tabPanel5.Controls.Add(Me.Check_LegendTitleRefSym)
        Me._tabPanel5.Controls.Add(Me.PanelNC159)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline8)
        Me._tabPanel5.Controls.Add(Me.LabelNC4)
        Me._tabPanel5.Controls.Add(Me.LabelNC5)
        Me._tabPanel5.Controls.Add(Me.LabelNC7)
        Me._tabPanel5.Controls.Add(Me.LabelNC8)
        Me._tabPanel5.Controls.Add(Me.LabelNC12)
        Me._tabPanel5.Controls.Add(Me.LabelNC26)
        Me._tabPanel5.Controls.Add(Me.LabelNC42)
        Me._tabPanel5.Controls.Add(Me.LabelNC45)
        Me._tabPanel5.Controls.Add(Me.LabelNC56)
        Me._tabPanel5.Controls.Add(Me.PanelNC45)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline21)
        Me._tabPanel5.Controls.Add(Me.Label22)
        Me._tabPanel5.Controls.Add(Me.Label43)
        Me._tabPanel5.Controls.Add(Me.Label42)
        Me._tabPanel5.Controls.Add(Me.Label24)
        Me._tabPanel5.Controls.Add(Me.Label23)
        Me._tabPanel5.Controls.Add(Me.Label104)
        Me._tabPanel5.Controls.Add(Me.Btn_ExtendYAxis)
        Me._tabPanel5.Controls.Add(Me.Btn_ExtendXAxis)
        Me._tabPanel5.Controls.Add(Me.PanelNC4)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline2)
        Me._tabPanel5.Controls.Add(Me.LabelNC13)
        Me._tabPanel5.Controls.Add(Me.LabelNC15)
        Me._tabPanel5.Controls.Add(Me.LabelNC17)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendOrderDown)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendOrderUp)
        Me._tabPanel5.Controls.Add(Me.Label107)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me._tabPanel5.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me._tabPanel5.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me._tabPanel5.Controls.Add(Me.Btn_DeleteLine)
        Me._tabPanel5.Controls.Add(Me.Btn_DeleteSymbol)
        Me._tabPanel5.Controls.Add(Me.Btn_DeleteComment)
        Me._tabPanel5.Controls.Add(Me.PanelNC66)
        Me._tabPanel5.Controls.Add(Me.Btn_PaintDown)
        Me._tabPanel5.Controls.Add(Me.Btn_PaintUp)
        Me._tabPanel5.Controls.Add(Me.ListBox_DrawOrder)
        Me._tabPanel5.Controls.Add(Me.Label111)
        Me._tabPanel5.Controls.Add(Me.HeadingLine4)
        Me._tabPanel5.Controls.Add(Me.Btn_PaintLast)
        Me._tabPanel5.Controls.Add(Me.Btn_PaintFirst)
        Me._tabPanel5.Controls.Add(Me.Label108)
        Me._tabPanel5.Controls.Add(Me.Combo_XAxisMax)
        Me._tabPanel5.Controls.Add(Me.Combo_YAxisMax)
        Me._tabPanel5.Controls.Add(Me.LabelNC23)
        Me._tabPanel5.Controls.Add(Me.LabelNC22)
        Me._tabPanel5.Controls.Add(Me.LabelNC24)
        Me._tabPanel5.Controls.Add(Me.LabelNC27)
        Me._tabPanel5.Controls.Add(Me.LabelNC25)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline6)
        Me._tabPanel5.Controls.Add(Me.Btn_ExNewData)
        Me._tabPanel5.Controls.Add(Me.PanelNC67)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline10)
        Me._tabPanel5.Controls.Add(Me.Check_BackgroundFrame)
        Me._tabPanel5.Controls.Add(Me.PanelNC68)
        Me._tabPanel5.Controls.Add(Me.Btn_BackgroundFrame)
        Me._tabPanel5.Controls.Add(Me.PanelNC70)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline30)
        Me._tabPanel5.Controls.Add(Me.Check_BackgroundFill)
        Me._tabPanel5.Controls.Add(Me.PanelNC80)
        Me._tabPanel5.Controls.Add(Me.LabelNC33)
        Me._tabPanel5.Controls.Add(Me.Check_InteriorFill)
        Me._tabPanel5.Controls.Add(Me.PanelNC71)
        Me._tabPanel5.Controls.Add(Me.PanelBlueBorder4)
        Me._tabPanel5.Controls.Add(Me.PanelNC104)
        Me._tabPanel5.Controls.Add(Me.Panel_PicBox)
        Me._tabPanel5.Controls.Add(Me.Check_ExActualSize)
        Me._tabPanel5.Controls.Add(Me.Btn_ExHide)
        Me._tabPanel5.Controls.Add(Me.PanelNC108)
        Me._tabPanel5.Controls.Add(Me.PanelBlueBorder6)
        Me._tabPanel5.Controls.Add(Me.PanelNC105)
        Me._tabPanel5.Controls.Add(Me.Btn_Detach)
        Me._tabPanel5.Controls.Add(Me.LabelNC61)
        Me._tabPanel5.Controls.Add(Me.DropDown_ShowLegend)
        Me._tabPanel5.Controls.Add(Me.PanelNC110)
        Me._tabPanel5.Controls.Add(Me.RichTextBox_Notes)
        Me._tabPanel5.Controls.Add(Me.PanelNC112)
        Me._tabPanel5.Controls.Add(Me.MenuStrip1)
        Me._tabPanel5.Controls.Add(Me.Panel_Help)
        Me._tabPanel5.Controls.Add(Me.Btn_Help)
        Me._tabPanel5.Controls.Add(Me.TabButton_18)
        Me._tabPanel5.Controls.Add(Me.Label150)
        Me._tabPanel5.Controls.Add(Me.Label149)
        Me._tabPanel5.Controls.Add(Me.Label14)
        Me._tabPanel5.Controls.Add(Me.Btn_ExDetach)
        Me._tabPanel5.Controls.Add(Me.LabelNC75)
        Me._tabPanel5.Controls.Add(Me.Spin_MaxRowClusters)
        Me._tabPanel5.Controls.Add(Me.PanelNC189)
        Me._tabPanel5.Controls.Add(Me.HeadingLine14)
        Me._tabPanel5.Controls.Add(Me.HeadingLine13)
        Me._tabPanel5.Controls.Add(Me.HeadingLine12)
        Me._tabPanel5.Controls.Add(Me.HeadingLine15)
        Me._tabPanel5.Controls.Add(Me.PanelNC12)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline48)
        Me._tabPanel5.Controls.Add(Me.HeadingLine5)
        Me._tabPanel5.Controls.Add(Me.ButtonNC1)
        Me._tabPanel5.Controls.Add(Me.Check_CancelInteractive)
        Me._tabPanel5.Controls.Add(Me.TabButton_17)
        Me._tabPanel5.Controls.Add(Me.Btn_LayoutTickLabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Btn_LayoutTickLabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.PanelNC19)
        Me._tabPanel5.Controls.Add(Me.PanelNC27)
        Me._tabPanel5.Controls.Add(Me.Btn_GradientLegendFrame)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientLegendRightMargin)
        Me._tabPanel5.Controls.Add(Me.LabelNC93)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientLegendLeftMargin)
        Me._tabPanel5.Controls.Add(Me.LabelNC92)
        Me._tabPanel5.Controls.Add(Me.PanelNC34)
        Me._tabPanel5.Controls.Add(Me.Btn_GradientLegendLabelsFormat)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientLegendLabelLeftMargin)
        Me._tabPanel5.Controls.Add(Me.LabelNC99)
        Me._tabPanel5.Controls.Add(Me.DropDown_GradientLegendLabelLocation)
        Me._tabPanel5.Controls.Add(Me.LabelNC94)
        Me._tabPanel5.Controls.Add(Me.Btn_GradientLegendLabelFont)
        Me._tabPanel5.Controls.Add(Me.Radio_GradientLegendLabelNumber)
        Me._tabPanel5.Controls.Add(Me.PanelNC35)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientLegendLabelNumber)
        Me._tabPanel5.Controls.Add(Me.TextBox_GradientLegendLabelMax)
        Me._tabPanel5.Controls.Add(Me.LabelNC84)
        Me._tabPanel5.Controls.Add(Me.TextBox_GradientLegendLabelMin)
        Me._tabPanel5.Controls.Add(Me.LabelNC85)
        Me._tabPanel5.Controls.Add(Me.Radio_GradientLegendLabelList)
        Me._tabPanel5.Controls.Add(Me.TextBox_GradientLegendLabelList)
        Me._tabPanel5.Controls.Add(Me.Check_GradientLegendTitle)
        Me._tabPanel5.Controls.Add(Me.PanelNC41)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientLegendTitleLeftMargin)
        Me._tabPanel5.Controls.Add(Me.DropDown_GradientLegendTitleLocation)
        Me._tabPanel5.Controls.Add(Me.DropDown_GradientLegendTitleOrientation)
        Me._tabPanel5.Controls.Add(Me.Combo_GradientLegendTitle)
        Me._tabPanel5.Controls.Add(Me.Btn_GradientLegendTitleFont)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientLegendWidth)
        Me._tabPanel5.Controls.Add(Me.Check_GradientLegendFrame)
        Me._tabPanel5.Controls.Add(Me.DropDown_GradientLegendLocation)
        Me._tabPanel5.Controls.Add(Me.Check_GradientLegendLabels)
        Me._tabPanel5.Controls.Add(Me.Check_ShowGradientLegend)
        Me._tabPanel5.Controls.Add(Me.Panel_NonClusteredVars)
        Me._tabPanel5.Controls.Add(Me.Spin_NonClusteredTransparencyVars)
        Me._tabPanel5.Controls.Add(Me.Btn_NonClusteredFillVars)
        Me._tabPanel5.Controls.Add(Me.Check_NonClusteredFillVars)
        Me._tabPanel5.Controls.Add(Me.Panel_DendroFillsVars)
        Me._tabPanel5.Controls.Add(Me.Btn_DendroFillsVars)
        Me._tabPanel5.Controls.Add(Me.Check_DendroFillVars)
        Me._tabPanel5.Controls.Add(Me.Panel_NonClusterLinesVars)
        Me._tabPanel5.Controls.Add(Me.Btn_NonClusterLinesVars)
        Me._tabPanel5.Controls.Add(Me.Panel_DendroLinesVars)
        Me._tabPanel5.Controls.Add(Me.Btn_DendroLinesVars)
        Me._tabPanel5.Controls.Add(Me.Check_NonClusterLinesVars)
        Me._tabPanel5.Controls.Add(Me.Check_DendroLinesVars)
        Me._tabPanel5.Controls.Add(Me.Btn_TickNumberVars)
        Me._tabPanel5.Controls.Add(Me.Btn_DecimalsTickLabelsVars)
        Me._tabPanel5.Controls.Add(Me.Combo_LabelVarsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Combo_LabelVarsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_Line2Hort)
        Me._tabPanel5.Controls.Add(Me.Combo_XGrid2)
        Me._tabPanel5.Controls.Add(Me.Btn_Line1Hort)
        Me._tabPanel5.Controls.Add(Me.Combo_XGrid1)
        Me._tabPanel5.Controls.Add(Me.Check_Line1Hort)
        Me._tabPanel5.Controls.Add(Me.Check_MajorGridX)
        Me._tabPanel5.Controls.Add(Me.Check_Line2Hort)
        Me._tabPanel5.Controls.Add(Me.Btn_GridMajorH)
        Me._tabPanel5.Controls.Add(Me.Btn_Line2Vert)
        Me._tabPanel5.Controls.Add(Me.Combo_YGrid2)
        Me._tabPanel5.Controls.Add(Me.Btn_Line1Vert)
        Me._tabPanel5.Controls.Add(Me.Combo_YGrid1)
        Me._tabPanel5.Controls.Add(Me.Check_MajorGridY)
        Me._tabPanel5.Controls.Add(Me.Check_Line1Vert)
        Me._tabPanel5.Controls.Add(Me.Check_Line2Vert)
        Me._tabPanel5.Controls.Add(Me.PanelNC42)
        Me._tabPanel5.Controls.Add(Me.Btn_GridMajorV)
        Me._tabPanel5.Controls.Add(Me.Check_MinorGridY)
        Me._tabPanel5.Controls.Add(Me.PanelNC44)
        Me._tabPanel5.Controls.Add(Me.Btn_GridMinorV)
        Me._tabPanel5.Controls.Add(Me.Check_GridBetweenX)
        Me._tabPanel5.Controls.Add(Me.PanelNC154)
        Me._tabPanel5.Controls.Add(Me.Btn_GridBetweenX)
        Me._tabPanel5.Controls.Add(Me.Combo_XAxisMin)
        Me._tabPanel5.Controls.Add(Me.Combo_YAxisMin)
        Me._tabPanel5.Controls.Add(Me.PanelNC20)
        Me._tabPanel5.Controls.Add(Me.DropDown_ScaleY)
        Me._tabPanel5.Controls.Add(Me.PanelNC29)
        Me._tabPanel5.Controls.Add(Me.Label47)
        Me._tabPanel5.Controls.Add(Me.DropDown_LogBaseY)
        Me._tabPanel5.Controls.Add(Me.DropDown_LogFormatY)
        Me._tabPanel5.Controls.Add(Me.Label51)
        Me._tabPanel5.Controls.Add(Me.LabelNC19)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline18)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientLegendTitleRightMargin)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientLegendLabelRightMargin)
        Me._tabPanel5.Controls.Add(Me.LabelNC98)
        Me._tabPanel5.Controls.Add(Me.LabelNC96)
        Me._tabPanel5.Controls.Add(Me.LabelNC21)
        Me._tabPanel5.Controls.Add(Me.Combo_YCrossesXRight)
        Me._tabPanel5.Controls.Add(Me.Combo_YLineMax)
        Me._tabPanel5.Controls.Add(Me.Combo_YCrossesXLeft)
        Me._tabPanel5.Controls.Add(Me.LabelNC29)
        Me._tabPanel5.Controls.Add(Me.LabelNC20)
        Me._tabPanel5.Controls.Add(Me.Check_MajorTicksRight)
        Me._tabPanel5.Controls.Add(Me.Combo_YLineMin)
        Me._tabPanel5.Controls.Add(Me.LabelNC10)
        Me._tabPanel5.Controls.Add(Me.PanelNC26)
        Me._tabPanel5.Controls.Add(Me.Btn_RightMajorTick)
        Me._tabPanel5.Controls.Add(Me.LabelNC34)
        Me._tabPanel5.Controls.Add(Me.PanelNC49)
        Me._tabPanel5.Controls.Add(Me.Btn_TopMajorTick)
        Me._tabPanel5.Controls.Add(Me.Check_MajorTicksTop)
        Me._tabPanel5.Controls.Add(Me.Combo_XLineMax)
        Me._tabPanel5.Controls.Add(Me.Combo_XCrossesYBottom)
        Me._tabPanel5.Controls.Add(Me.Combo_XLineMin)
        Me._tabPanel5.Controls.Add(Me.LabelNC9)
        Me._tabPanel5.Controls.Add(Me.LabelNC6)
        Me._tabPanel5.Controls.Add(Me.Combo_XCrossesYTop)
        Me._tabPanel5.Controls.Add(Me.LabelNC11)
        Me._tabPanel5.Controls.Add(Me.LabelNC16)
        Me._tabPanel5.Controls.Add(Me.LabelNC1)
        Me._tabPanel5.Controls.Add(Me.PanelNC43)
        Me._tabPanel5.Controls.Add(Me.Btn_RightMinorTick)
        Me._tabPanel5.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me._tabPanel5.Controls.Add(Me.Check_MinorTicksRight)
        Me._tabPanel5.Controls.Add(Me.Btn_LeftMinorTick)
        Me._tabPanel5.Controls.Add(Me.Check_MinorTicksLeft)
        Me._tabPanel5.Controls.Add(Me.Panel_NonClusteredRows)
        Me._tabPanel5.Controls.Add(Me.Spin_NonClusteredTransparencyRows)
        Me._tabPanel5.Controls.Add(Me.Btn_NonClusteredFillRows)
        Me._tabPanel5.Controls.Add(Me.Check_NonClusteredFillRows)
        Me._tabPanel5.Controls.Add(Me.Panel_DendroFillsRows)
        Me._tabPanel5.Controls.Add(Me.Btn_DendroFillsRows)
        Me._tabPanel5.Controls.Add(Me.Check_DendroFillRows)
        Me._tabPanel5.Controls.Add(Me.Panel_NonClusterLinesRows)
        Me._tabPanel5.Controls.Add(Me.Btn_NonClusterLinesRows)
        Me._tabPanel5.Controls.Add(Me.Panel_DendroLinesRows)
        Me._tabPanel5.Controls.Add(Me.Btn_DendroLinesRows)
        Me._tabPanel5.Controls.Add(Me.Check_NonClusterLinesRows)
        Me._tabPanel5.Controls.Add(Me.Check_DendroLinesRows)
        Me._tabPanel5.Controls.Add(Me.Btn_TickNumberRows)
        Me._tabPanel5.Controls.Add(Me.Btn_DecimalsTickLabelsRows)
        Me._tabPanel5.Controls.Add(Me.Combo_LabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.Combo_LabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.Btn_HeatmapFill)
        Me._tabPanel5.Controls.Add(Me.Spin_HeatmapTransparency)
        Me._tabPanel5.Controls.Add(Me.Spin_ScaleVars)
        Me._tabPanel5.Controls.Add(Me.Spin_ScaleRows)
        Me._tabPanel5.Controls.Add(Me.Radio_Layout6)
        Me._tabPanel5.Controls.Add(Me.Radio_Layout7)
        Me._tabPanel5.Controls.Add(Me.Radio_Layout2)
        Me._tabPanel5.Controls.Add(Me.Radio_Layout3)
        Me._tabPanel5.Controls.Add(Me.Panel_Layout7)
        Me._tabPanel5.Controls.Add(Me.Panel_Layout3)
        Me._tabPanel5.Controls.Add(Me.Panel_Layout2)
        Me._tabPanel5.Controls.Add(Me.Panel_Layout5)
        Me._tabPanel5.Controls.Add(Me.Radio_Layout5)
        Me._tabPanel5.Controls.Add(Me.Panel_Layout6)
        Me._tabPanel5.Controls.Add(Me.Radio_Layout0)
        Me._tabPanel5.Controls.Add(Me.Radio_Layout4)
        Me._tabPanel5.Controls.Add(Me.Panel_Layout1)
        Me._tabPanel5.Controls.Add(Me.Panel_Layout0)
        Me._tabPanel5.Controls.Add(Me.Radio_Layout1)
        Me._tabPanel5.Controls.Add(Me.Panel_Layout4)
        Me._tabPanel5.Controls.Add(Me.TextBox_GradientRangeCustomMax)
        Me._tabPanel5.Controls.Add(Me.TextBox_GradientRangeCustomMin)
        Me._tabPanel5.Controls.Add(Me.Radio_GradientRangeCustom)
        Me._tabPanel5.Controls.Add(Me.Radio_GradientRangeMinMax)
        Me._tabPanel5.Controls.Add(Me.Radio_GradientRangeAuto)
        Me._tabPanel5.Controls.Add(Me.Spin_GradientResolution)
        Me._tabPanel5.Controls.Add(Me.Check_TrunkRows)
        Me._tabPanel5.Controls.Add(Me.Check_TrunkVars)
        Me._tabPanel5.Controls.Add(Me.Btn_MissingValueFill)
        Me._tabPanel5.Controls.Add(Me.Spin_MissingValueTransparency)
        Me._tabPanel5.Controls.Add(Me.Spin_MaxVariableClusters)
        Me._tabPanel5.Controls.Add(Me.LabelNC52)
        Me._tabPanel5.Controls.Add(Me.Spin_NumVars)
        Me._tabPanel5.Controls.Add(Me.LabelNC73)
        Me._tabPanel5.Controls.Add(Me.LabelNC76)
        Me._tabPanel5.Controls.Add(Me.Radio_GradientLegendLabelAuto)
        Me._tabPanel5.Controls.Add(Me.Btn_HeatMapFrame)
        Me._tabPanel5.Controls.Add(Me.Check_HeatMapFrame)
        Me._tabPanel5.Controls.Add(Me.panelNc36)
        Me._tabPanel5.Controls.Add(Me.btnRightMinorTick)
        Me._tabPanel5.Controls.Add(Me.btnNumberMinorTicksY)
        Me._tabPanel5.Controls.Add(Me.headingUnderline20)
        Me._tabPanel5.Controls.Add(Me.checkMinorTicksRight)
        Me._tabPanel5.Controls.Add(Me.panelNc25)
        Me._tabPanel5.Controls.Add(Me.btnLeftMinorTick)
        Me._tabPanel5.Controls.Add(Me.checkMinorTicksLeft)
        Me._tabPanel5.Controls.Add(Me.panelNc30)
        Me._tabPanel5.Controls.Add(Me.panelNonClusteredRows)
        Me._tabPanel5.Controls.Add(Me.spinNonClusteredTransparencyRows)
        Me._tabPanel5.Controls.Add(Me.labelNc40)
        Me._tabPanel5.Controls.Add(Me.btnNonClusteredFillRows)
        Me._tabPanel5.Controls.Add(Me.headingUnderline1)
        Me._tabPanel5.Controls.Add(Me.checkNonClusteredFillRows)
        Me._tabPanel5.Controls.Add(Me.panelDendroFillsRows)
        Me._tabPanel5.Controls.Add(Me.btnDendroFillsRows)
        Me._tabPanel5.Controls.Add(Me.checkDendroFillRows)
        Me._tabPanel5.Controls.Add(Me.panelNc208)
        Me._tabPanel5.Controls.Add(Me.panelNonClusterLinesRows)
        Me._tabPanel5.Controls.Add(Me.btnNonClusterLinesRows)
        Me._tabPanel5.Controls.Add(Me.panelDendroLinesRows)
        Me._tabPanel5.Controls.Add(Me.btnDendroLinesRows)
        Me._tabPanel5.Controls.Add(Me.checkNonClusterLinesRows)
        Me._tabPanel5.Controls.Add(Me.headingUnderline45)
        Me._tabPanel5.Controls.Add(Me.checkDendroLinesRows)
        Me._tabPanel5.Controls.Add(Me.btnTickNumberRows)
        Me._tabPanel5.Controls.Add(Me.btnDecimalsTickLabelsRows)
        Me._tabPanel5.Controls.Add(Me.comboLabelRowsHeatmap)
        Me._tabPanel5.Controls.Add(Me.comboLabelRowsDendro)
        Me._tabPanel5.Controls.Add(Me.panelNc17)
        Me._tabPanel5.Controls.Add(Me.headingUnderline9)
        Me._tabPanel5.Controls.Add(Me.labelNc62)
        Me._tabPanel5.Controls.Add(Me.panelNc9)
        Me._tabPanel5.Controls.Add(Me.labelNc39)
        Me._tabPanel5.Controls.Add(Me.headingUnderline4)
        Me._tabPanel5.Controls.Add(Me.labelNc60)
        Me._tabPanel5.Controls.Add(Me.labelNc78)
        Me._tabPanel5.Controls.Add(Me.labelNc77)
        Me._tabPanel5.Controls.Add(Me.labelNc70)
        Me._tabPanel5.Controls.Add(Me.labelNc69)
        Me._tabPanel5.Controls.Add(Me.panelNc60)
        Me._tabPanel5.Controls.Add(Me.headingUnderline24)
        Me._tabPanel5.Controls.Add(Me.btnHeatmapFill)
        Me._tabPanel5.Controls.Add(Me.labelNc72)
        Me._tabPanel5.Controls.Add(Me.spinHeatmapTransparency)
        Me._tabPanel5.Controls.Add(Me.panelNc24)
        Me._tabPanel5.Controls.Add(Me.spinScaleVars)
        Me._tabPanel5.Controls.Add(Me.labelNc18)
        Me._tabPanel5.Controls.Add(Me.spinScaleRows)
        Me._tabPanel5.Controls.Add(Me.panelNc50)
        Me._tabPanel5.Controls.Add(Me.radioLayout6)
        Me._tabPanel5.Controls.Add(Me.SpinBorderLeft)
        Me._tabPanel5.Controls.Add(Me.TabButton12)
        Me._tabPanel5.Controls.Add(Me.TabButton15)
        Me._tabPanel5.Controls.Add(Me.TabButton14)
        Me._tabPanel5.Controls.Add(Me.TabButton13)
        Me._tabPanel5.Controls.Add(Me.TabButton16)
        Me._tabPanel5.Controls.Add(Me.SpinIntTransparency)
        Me._tabPanel5.Controls.Add(Me.SpinBgTransparency)
        Me._tabPanel5.Controls.Add(Me.checkLegendFrame)
        Me._tabPanel5.Controls.Add(Me.btnLegendFrame)
        Me._tabPanel5.Controls.Add(Me.spinLegendTransparency)
        Me._tabPanel5.Controls.Add(Me.btnLegendFill)
        Me._tabPanel5.Controls.Add(Me.checkLegendFill)
        Me._tabPanel5.Controls.Add(Me.spinLegendShiftH)
        Me._tabPanel5.Controls.Add(Me.spinLegendShiftV)
        Me._tabPanel5.Controls.Add(Me.spinDataWidth)
        Me._tabPanel5.Controls.Add(Me.spinDataHeight)
        Me._tabPanel5.Controls.Add(Me.checkLegendShowTitle2)
        Me._tabPanel5.Controls.Add(Me.btnLegend2Shift)
        Me._tabPanel5.Controls.Add(Me.comboLegend2)
        Me._tabPanel5.Controls.Add(Me.btnLegend2Font)
        Me._tabPanel5.Controls.Add(Me.checkLegendShowTitle)
        Me._tabPanel5.Controls.Add(Me.spinGLabVSpace)
        Me._tabPanel5.Controls.Add(Me.checkLegendVSpaceGroup)
        Me._tabPanel5.Controls.Add(Me.spinVLabVSpace)
        Me._tabPanel5.Controls.Add(Me.checkLegendVSpaceValue)
        Me._tabPanel5.Controls.Add(Me.spinRLabVSpace)
        Me._tabPanel5.Controls.Add(Me.checkLegendVSpaceRefSym)
        Me._tabPanel5.Controls.Add(Me.spinLegendMargBetweenRows)
        Me._tabPanel5.Controls.Add(Me.listBoxLegendExtraSymbols)
        Me._tabPanel5.Controls.Add(Me.listBoxLegendExtraLines)
        Me._tabPanel5.Controls.Add(Me.listBoxGroupLegend)
        Me._tabPanel5.Controls.Add(Me.listBoxExtraLines)
        Me._tabPanel5.Controls.Add(Me.listBoxExtraSymbols)
        Me._tabPanel5.Controls.Add(Me.listBoxComment)
        Me._tabPanel5.Controls.Add(Me.textBoxLegendTitleGroup)
        Me._tabPanel5.Controls.Add(Me.checkLegendTitleGroup)
        Me._tabPanel5.Controls.Add(Me.btnLegendTitleLayoutGroup)
        Me._tabPanel5.Controls.Add(Me.btnLegendTitleFontGroup)
        Me._tabPanel5.Controls.Add(Me.btnLegendTitleLayoutValue)
        Me._tabPanel5.Controls.Add(Me.btnLegendTitleFontValue)
        Me._tabPanel5.Controls.Add(Me.textBoxLegendTitleValue)
        Me._tabPanel5.Controls.Add(Me.checkLegendTitleValue)
        Me._tabPanel5.Controls.Add(Me.btnLegendTitleLayoutRefSym)
        Me._tabPanel5.Controls.Add(Me.btnLegendTitleFontRefSym)
        Me._tabPanel5.Controls.Add(Me.textBoxLegendTitleRefSym)
        Me._tabPanel5.Controls.Add(Me.checkLegendTitleRefSym)
        Me._tabPanel5.Controls.Add(Me.labelSubtitle)
        Me._tabPanel5.Controls.Add(Me.btnExtendYAxis)
        Me._tabPanel5.Controls.Add(Me.btnExtendXAxis)
        Me._tabPanel5.Controls.Add(Me.btnLegendOrderDown)
        Me._tabPanel5.Controls.Add(Me.btnLegendOrderUp)
        Me._tabPanel5.Controls.Add(Me.btnLegendEntryOrderDown)
        Me._tabPanel5.Controls.Add(Me.btnLegendEntryOrderUp)
        Me._tabPanel5.Controls.Add(Me.listBoxLegendEntryOrder)
        Me._tabPanel5.Controls.Add(Me.btnDeleteLine)
        Me._tabPanel5.Controls.Add(Me.btnDeleteSymbol)
        Me._tabPanel5.Controls.Add(Me.btnDeleteComment)
        Me._tabPanel5.Controls.Add(Me.btnPaintDown)
        Me._tabPanel5.Controls.Add(Me.btnPaintUp)
        Me._tabPanel5.Controls.Add(Me.listBoxDrawOrder)
        Me._tabPanel5.Controls.Add(Me.btnPaintLast)
        Me._tabPanel5.Controls.Add(Me.btnPaintFirst)
        Me._tabPanel5.Controls.Add(Me.comboXAxisMax)
        Me._tabPanel5.Controls.Add(Me.comboYAxisMax)
        Me._tabPanel5.Controls.Add(Me.btnExNewData)
        Me._tabPanel5.Controls.Add(Me.checkBackgroundFrame)
        Me._tabPanel5.Controls.Add(Me.btnBackgroundFrame)
        Me._tabPanel5.Controls.Add(Me.checkBackgroundFill)
        Me._tabPanel5.Controls.Add(Me.LabelNc01)
        Me._tabPanel5.Controls.Add(Me.ButtonOrange03)
        Me._tabPanel5.Controls.Add(Me.LabelNc04)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc05)
        Me._tabPanel5.Controls.Add(Me.PanelNc06)
        Me._tabPanel5.Controls.Add(Me.HeadingLine07)
        Me._tabPanel5.Controls.Add(Me.HeadingLine08)
        Me._tabPanel5.Controls.Add(Me.HeadingLine09)
        Me._tabPanel5.Controls.Add(Me.HeadingLine10)
        Me._tabPanel5.Controls.Add(Me.PanelNc11)
        Me._tabPanel5.Controls.Add(Me.ButtonNc14)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNc16)
        Me._tabPanel5.Controls.Add(Me.ButtonOrange19)
        Me._tabPanel5.Controls.Add(Me.ButtonNc20)
        Me._tabPanel5.Controls.Add(Me.ButtonNc21)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc26)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc28)
        Me._tabPanel5.Controls.Add(Me.ButtonNc31)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc32)
        Me._tabPanel5.Controls.Add(Me.ComboBoxNc34)
        Me._tabPanel5.Controls.Add(Me.ButtonNc36)
        Me._tabPanel5.Controls.Add(Me.RadioButtonNc37)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc39)
        Me._tabPanel5.Controls.Add(Me.TextBoxNc40)
        Me._tabPanel5.Controls.Add(Me.TextBoxNc42)
        Me._tabPanel5.Controls.Add(Me.RadioButtonNc44)
        Me._tabPanel5.Controls.Add(Me.TextBoxNc45)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNc46)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc48)
        Me._tabPanel5.Controls.Add(Me.FormBackground)
        Me._tabPanel5.Controls.Add(Me.AccentBorder)
        Me._tabPanel5.Controls.Add(Me.ContentPanel)
        Me._tabPanel5.Controls.Add(Me.SecondaryBorder)
        Me._tabPanel5.Controls.Add(Me.SidePanel)
        Me._tabPanel5.Controls.Add(Me.PrimaryButton)
        Me._tabPanel5.Controls.Add(Me.SecondaryButton)
        Me._tabPanel5.Controls.Add(Me.AcceptButton)
        Me._tabPanel5.Controls.Add(Me.CancelButton)
        Me._tabPanel5.Controls.Add(Me.ExportButton)
        Me._tabPanel5.Controls.Add(Me.PrintButton)
        Me._tabPanel5.Controls.Add(Me.ResetButton)
        Me._tabPanel5.Controls.Add(Me.RefreshButton)
        Me._tabPanel5.Controls.Add(Me.HelpButton)
        Me._tabPanel5.Controls.Add(Me.BrowseButton)
        Me._tabPanel5.Controls.Add(Me.SaveButton)
        Me._tabPanel5.Controls.Add(Me.CloseButton)
        Me._tabPanel5.Controls.Add(Me.HeaderPanel)
        Me._tabPanel5.Controls.Add(Me.SubHeaderPanel)
        Me._tabPanel5.Controls.Add(Me.FooterPanel)
        Me._tabPanel5.Controls.Add(Me.LeftLabelPanel)
        Me._tabPanel5.Controls.Add(Me.RightLabelPanel)
        Me._tabPanel5.Controls.Add(Me.CaptionPanel)
        Me._tabPanel5.Controls.Add(Me.NoteLabelPanel)
        Me._tabPanel5.Controls.Add(Me.DetailLabelPanel)
        Me._tabPanel5.Controls.Add(Me.ValueLabelPanel)
        Me._tabPanel5.Controls.Add(Me.GridPanel)
        Me._tabPanel5.Controls.Add(Me.AccentHeaderPanel)
        Me._tabPanel5.Controls.Add(Me.StatusLabel)
        Me._tabPanel5.Controls.Add(Me.UnitLabel)
        Me._tabPanel5.Controls.Add(Me.TopRule)
        Me._tabPanel5.Controls.Add(Me.TopUnderline)
        Me._tabPanel5.Controls.Add(Me.BottomUnderline)
        Me._tabPanel5.Controls.Add(Me.TitleLabel)
        Me._tabPanel5.Controls.Add(Me.SubtitleLabel)
        Me._tabPanel5.Controls.Add(Me.DendroCombo)
        Me._tabPanel5.Controls.Add(Me.GroupCombo)
        Me._tabPanel5.Controls.Add(Me.NoteLabel)
        Me._tabPanel5.Controls.Add(Me.ComboBox1)
        Me._tabPanel5.Controls.Add(Me.CheckBox1)
        Me._tabPanel5.Controls.Add(Me.ComboBox2)
        Me._tabPanel5.Controls.Add(Me.ComboBox3)
        Me._tabPanel5.Controls.Add(Me.ComboBox4)
        Me._tabPanel5.Controls.Add(Me.Panel6)
        Me._tabPanel5.Controls.Add(Me.ComboBox5)
        Me._tabPanel5.Controls.Add(Me.ComboBox6)
        Me._tabPanel5.Controls.Add(Me.SpinBox1)
        Me._tabPanel5.Controls.Add(Me.SpinBox2)
        Me._tabPanel5.Controls.Add(Me.Label6)
        Me._tabPanel5.Controls.Add(Me.ComboBox7)
        Me._tabPanel5.Controls.Add(Me.ComboBox8)
        Me._tabPanel5.Controls.Add(Me.ComboBox9)
        Me._tabPanel5.Controls.Add(Me.Label7)
        Me._tabPanel5.Controls.Add(Me.Label8)
        Me._tabPanel5.Controls.Add(Me.CheckBox6)
        Me._tabPanel5.Controls.Add(Me.ComboBox10)
        Me._tabPanel5.Controls.Add(Me.Label9)
        Me._tabPanel5.Controls.Add(Me.Panel7)
        Me._tabPanel5.Controls.Add(Me.Label10)
        Me._tabPanel5.Controls.Add(Me.Button2)
        Me._tabPanel5.Controls.Add(Me.CheckBox7)
        Me._tabPanel5.Controls.Add(Me.ComboBox11)
        Me._tabPanel5.Controls.Add(Me.ComboBox12)
        Me._tabPanel5.Controls.Add(Me.ComboBox13)
        Me._tabPanel5.Controls.Add(Me.Label11)
        Me._tabPanel5.Controls.Add(Me.Label12)
        Me._tabPanel5.Controls.Add(Me.ComboBox14)
        Me._tabPanel5.Controls.Add(Me.Label13)
        Me._tabPanel5.Controls.Add(Me.Label15)
        Me._tabPanel5.Controls.Add(Me.Panel9)
        Me._tabPanel5.Controls.Add(Me.Panel10)
        Me._tabPanel5.Controls.Add(Me.ActionButton)
        Me._tabPanel5.Controls.Add(Me.AddLineButton)
        Me._tabPanel5.Controls.Add(Me.ApplyButton)
        Me._tabPanel5.Controls.Add(Me.Axis0LabelPanel)
        Me._tabPanel5.Controls.Add(Me.Axis0RefPanel)
        Me._tabPanel5.Controls.Add(Me.Axis0TickMinorPanel)
        Me._tabPanel5.Controls.Add(Me.Axis1LinePanel)
        Me._tabPanel5.Controls.Add(Me.Axis2LabelPanel)
        Me._tabPanel5.Controls.Add(Me.Axis3GridMajorPanel)
        Me._tabPanel5.Controls.Add(Me.Axis3LabelPanel)
        Me._tabPanel5.Controls.Add(Me.Axis3RefPanel)
        Me._tabPanel5.Controls.Add(Me.AxisTick1LineSB)
        Me._tabPanel5.Controls.Add(Me.AxisTick2LineSB)
        Me._tabPanel5.Controls.Add(Me.AxisTick3LineSB)
        Me._tabPanel5.Controls.Add(Me.AxisTick4LineSB)
        Me._tabPanel5.Controls.Add(Me.BackgroundFrameSB)
        Me._tabPanel5.Controls.Add(Me.btnHeatMapColors)
        Me._tabPanel5.Controls.Add(Me.Button01)
        Me._tabPanel5.Controls.Add(Me.Button02)
        Me._tabPanel5.Controls.Add(Me.Button03)
        Me._tabPanel5.Controls.Add(Me.Button04)
        Me._tabPanel5.Controls.Add(Me.Button042)
        Me._tabPanel5.Controls.Add(Me.Button05)
        Me._tabPanel5.Controls.Add(Me.Button06)
        Me._tabPanel5.Controls.Add(Me.Button12)
        Me._tabPanel5.Controls.Add(Me.Button13)
        Me._tabPanel5.Controls.Add(Me.Button14)
        Me._tabPanel5.Controls.Add(Me.Button16)
        Me._tabPanel5.Controls.Add(Me.Button17)
        Me._tabPanel5.Controls.Add(Me.Button172)
        Me._tabPanel5.Controls.Add(Me.Button18)
        Me._tabPanel5.Controls.Add(Me.Button26)
        Me._tabPanel5.Controls.Add(Me.Button3)
        Me._tabPanel5.Controls.Add(Me.Button30)
        Me._tabPanel5.Controls.Add(Me.Button302)
        Me._tabPanel5.Controls.Add(Me.Button31)
        Me._tabPanel5.Controls.Add(Me.Button312)
        Me._tabPanel5.Controls.Add(Me.Button33)
        Me._tabPanel5.Controls.Add(Me.Button34)
        Me._tabPanel5.Controls.Add(Me.Button342)
        Me._tabPanel5.Controls.Add(Me.Button38)
        Me._tabPanel5.Controls.Add(Me.Button382)
        Me._tabPanel5.Controls.Add(Me.Button39)
        Me._tabPanel5.Controls.Add(Me.Button392)
        Me._tabPanel5.Controls.Add(Me.Button4)
        Me._tabPanel5.Controls.Add(Me.Button40)
        Me._tabPanel5.Controls.Add(Me.Button5)
        Me._tabPanel5.Controls.Add(Me.Button6)
        Me._tabPanel5.Controls.Add(Me.Button62)
        Me._tabPanel5.Controls.Add(Me.Button622)
        Me._tabPanel5.Controls.Add(Me.Button63)
        Me._tabPanel5.Controls.Add(Me.Button64)
        Me._tabPanel5.Controls.Add(Me.Button7)
        Me._tabPanel5.Controls.Add(Me.Button72)
        Me._tabPanel5.Controls.Add(Me.Button8)
        Me._tabPanel5.Controls.Add(Me.ButtonNc10)
        Me._tabPanel5.Controls.Add(Me.ButtonNc11)
        Me._tabPanel5.Controls.Add(Me.ButtonNc12)
        Me._tabPanel5.Controls.Add(Me.ButtonNc13)
        Me._tabPanel5.Controls.Add(Me.ButtonNc15)
        Me._tabPanel5.Controls.Add(Me.ButtonNc16)
        Me._tabPanel5.Controls.Add(Me.ButtonNc17)
        Me._tabPanel5.Controls.Add(Me.ButtonNc18)
        Me._tabPanel5.Controls.Add(Me.ButtonNc19)
        Me._tabPanel5.Controls.Add(Me.ButtonNC2)
        Me._tabPanel5.Controls.Add(Me.ButtonNc22)
        Me._tabPanel5.Controls.Add(Me.ButtonNc23)
        Me._tabPanel5.Controls.Add(Me.ButtonNc24)
        Me._tabPanel5.Controls.Add(Me.ButtonNc3)
        Me._tabPanel5.Controls.Add(Me.ButtonNc4)
        Me._tabPanel5.Controls.Add(Me.ButtonNc5)
        Me._tabPanel5.Controls.Add(Me.ButtonNC6)
        Me._tabPanel5.Controls.Add(Me.ButtonNc7)
        Me._tabPanel5.Controls.Add(Me.ButtonNc8)
        Me._tabPanel5.Controls.Add(Me.ButtonNc9)
        Me._tabPanel5.Controls.Add(Me.ButtonOrange2)
        Me._tabPanel5.Controls.Add(Me.ButtonOrange5)
        Me._tabPanel5.Controls.Add(Me.CheckBox01)
        Me._tabPanel5.Controls.Add(Me.CheckBox012)
        Me._tabPanel5.Controls.Add(Me.CheckBox02)
        Me._tabPanel5.Controls.Add(Me.CheckBox022)
        Me._tabPanel5.Controls.Add(Me.CheckBox023)
        Me._tabPanel5.Controls.Add(Me.CheckBox03)
        Me._tabPanel5.Controls.Add(Me.CheckBox04)
        Me._tabPanel5.Controls.Add(Me.CheckBox05)
        Me._tabPanel5.Controls.Add(Me.CheckBox06)
        Me._tabPanel5.Controls.Add(Me.CheckBox07)
        Me._tabPanel5.Controls.Add(Me.CheckBox072)
        Me._tabPanel5.Controls.Add(Me.CheckBox08)
        Me._tabPanel5.Controls.Add(Me.CheckBox09)
        Me._tabPanel5.Controls.Add(Me.CheckBox10)
        Me._tabPanel5.Controls.Add(Me.CheckBox102)
        Me._tabPanel5.Controls.Add(Me.CheckBox13)
        Me._tabPanel5.Controls.Add(Me.CheckBox15)
        Me._tabPanel5.Controls.Add(Me.CheckBox16)
        Me._tabPanel5.Controls.Add(Me.CheckBox162)
        Me._tabPanel5.Controls.Add(Me.CheckBox20)
        Me._tabPanel5.Controls.Add(Me.CheckBox23)
        Me._tabPanel5.Controls.Add(Me.CheckBox24)
        Me._tabPanel5.Controls.Add(Me.CheckBox29)
        Me._tabPanel5.Controls.Add(Me.CheckBox32)
        Me._tabPanel5.Controls.Add(Me.CheckBox34)
        Me._tabPanel5.Controls.Add(Me.CheckBox35)
        Me._tabPanel5.Controls.Add(Me.CheckBox36)
        Me._tabPanel5.Controls.Add(Me.CheckBox362)
        Me._tabPanel5.Controls.Add(Me.CheckBox37)
        Me._tabPanel5.Controls.Add(Me.CheckBox41)
        Me._tabPanel5.Controls.Add(Me.CheckBox42)
        Me._tabPanel5.Controls.Add(Me.CheckBox46)
        Me._tabPanel5.Controls.Add(Me.CheckBox47)
        Me._tabPanel5.Controls.Add(Me.CheckBox48)
        Me._tabPanel5.Controls.Add(Me.CheckBox49)
        Me._tabPanel5.Controls.Add(Me.CheckBox50)
        Me._tabPanel5.Controls.Add(Me.CheckBox51)
        Me._tabPanel5.Controls.Add(Me.CheckBox52)
        Me._tabPanel5.Controls.Add(Me.CheckBox53)
        Me._tabPanel5.Controls.Add(Me.CheckBox54)
        Me._tabPanel5.Controls.Add(Me.CheckBox74)
        Me._tabPanel5.Controls.Add(Me.CheckBox76)
        Me._tabPanel5.Controls.Add(Me.CheckBox78)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNc)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNc1)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNc2)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNc3)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNc4)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNC5)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNC6)
        Me._tabPanel5.Controls.Add(Me.CheckBoxNcSecond)
        Me._tabPanel5.Controls.Add(Me.CheckBoxSlot29)
        Me._tabPanel5.Controls.Add(Me.CheckBoxSlot31)
        Me._tabPanel5.Controls.Add(Me.CheckBoxSlot32)
        Me._tabPanel5.Controls.Add(Me.CheckBoxSlot33)
        Me._tabPanel5.Controls.Add(Me.CheckBoxSlot38)
        Me._tabPanel5.Controls.Add(Me.CheckBoxSlot52)
        Me._tabPanel5.Controls.Add(Me.CheckedListBox19)
        Me._tabPanel5.Controls.Add(Me.CheckedListBox20)
        Me._tabPanel5.Controls.Add(Me.CheckedListBox21)
        Me._tabPanel5.Controls.Add(Me.CheckedListBox23)
        Me._tabPanel5.Controls.Add(Me.CheckedListBox24)
        Me._tabPanel5.Controls.Add(Me.CheckedListBox25)
        Me._tabPanel5.Controls.Add(Me.ClusterFillRowsPanel)
        Me._tabPanel5.Controls.Add(Me.ClusterLineRowsPanel)
        Me._tabPanel5.Controls.Add(Me.ComboBox01)
        Me._tabPanel5.Controls.Add(Me.ComboBox02)
        Me._tabPanel5.Controls.Add(Me.ComboBox03)
        Me._tabPanel5.Controls.Add(Me.ComboBox04)
        Me._tabPanel5.Controls.Add(Me.ComboBox05)
        Me._tabPanel5.Controls.Add(Me.ComboBox052)
        Me._tabPanel5.Controls.Add(Me.ComboBox06)
        Me._tabPanel5.Controls.Add(Me.ComboBox07)
        Me._tabPanel5.Controls.Add(Me.ComboBox08)
        Me._tabPanel5.Controls.Add(Me.ComboBox09)
        Me._tabPanel5.Controls.Add(Me.ComboBox19)
        Me._tabPanel5.Controls.Add(Me.ComboBox21)
        Me._tabPanel5.Controls.Add(Me.ComboBox22)
        Me._tabPanel5.Controls.Add(Me.ComboBox25)
        Me._tabPanel5.Controls.Add(Me.ComboBox92)
        Me._tabPanel5.Controls.Add(Me.ComboBoxNC1)
        Me._tabPanel5.Controls.Add(Me.ComboBoxNC2)
        Me._tabPanel5.Controls.Add(Me.ComboBoxNc3)
        Me._tabPanel5.Controls.Add(Me.ComboBoxSlot23)
        Me._tabPanel5.Controls.Add(Me.ComboBoxSlot25)
        Me._tabPanel5.Controls.Add(Me.ComboBoxSlot27)
        Me._tabPanel5.Controls.Add(Me.ComboBoxSlot39)
        Me._tabPanel5.Controls.Add(Me.ComboBoxSlot41)
        Me._tabPanel5.Controls.Add(Me.ComboBoxSlot48)
        Me._tabPanel5.Controls.Add(Me.ComboBoxSlot51)
        Me._tabPanel5.Controls.Add(Me.CopyButton)
        Me._tabPanel5.Controls.Add(Me.DetailPanel)
        Me._tabPanel5.Controls.Add(Me.EnableCheck)
        Me._tabPanel5.Controls.Add(Me.FilterCombo)
        Me._tabPanel5.Controls.Add(Me.FirstCheckBox)
        Me._tabPanel5.Controls.Add(Me.GridLine1Of0SB)
        Me._tabPanel5.Controls.Add(Me.GridLine2line1IsSB)
        Me._tabPanel5.Controls.Add(Me.GridLine2Of0SB)
        Me._tabPanel5.Controls.Add(Me.GridLineAxis4MajorSB)
        Me._tabPanel5.Controls.Add(Me.GridLineZero)
        Me._tabPanel5.Controls.Add(Me.GroupLabelButton)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline70)
        Me._tabPanel5.Controls.Add(Me.HeadingUnderline88)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio0)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio1)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio10)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio12)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio2)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio3)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio4)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio5)
        Me._tabPanel5.Controls.Add(Me.InnerPosRadio7)
        Me._tabPanel5.Controls.Add(Me.ItemList)
        Me._tabPanel5.Controls.Add(Me.Label032)
        Me._tabPanel5.Controls.Add(Me.LegendFormatButton)
        Me._tabPanel5.Controls.Add(Me.LegendFrameLineSB)
        Me._tabPanel5.Controls.Add(Me.LegFill2_1)
        Me._tabPanel5.Controls.Add(Me.LegFill_1)
        Me._tabPanel5.Controls.Add(Me.LegFrameFill_1)
        Me._tabPanel5.Controls.Add(Me.LegLineColor_1)
        Me._tabPanel5.Controls.Add(Me.LineNonClusterHorSB)
        Me._tabPanel5.Controls.Add(Me.LineNonClusterVertSB)
        Me._tabPanel5.Controls.Add(Me.LinePanel)
        Me._tabPanel5.Controls.Add(Me.LineSplitButton)
        Me._tabPanel5.Controls.Add(Me.LineThickness41CB)
        Me._tabPanel5.Controls.Add(Me.LineThickness41SB)
        Me._tabPanel5.Controls.Add(Me.LineX1TextBox)
        Me._tabPanel5.Controls.Add(Me.LineX2TextBox)
        Me._tabPanel5.Controls.Add(Me.LineY1TextBox)
        Me._tabPanel5.Controls.Add(Me.LineY2TextBox)
        Me._tabPanel5.Controls.Add(Me.MainPanel)
        Me._tabPanel5.Controls.Add(Me.NextButton)
        Me._tabPanel5.Controls.Add(Me.NonClusterFillRowsPanel)
        Me._tabPanel5.Controls.Add(Me.NonClusterLineRowsPanel)
        Me._tabPanel5.Controls.Add(Me.OkButton)
        Me._tabPanel5.Controls.Add(Me.OptionCheckBox)
        Me._tabPanel5.Controls.Add(Me.OrangeButton)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio0)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio1)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio10)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio11)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio2)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio3)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio4)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio5)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio6)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio7)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio8)
        Me._tabPanel5.Controls.Add(Me.OuterPosRadio9)
        Me._tabPanel5.Controls.Add(Me.Panel012)
        Me._tabPanel5.Controls.Add(Me.Panel02)
        Me._tabPanel5.Controls.Add(Me.Panel022)
        Me._tabPanel5.Controls.Add(Me.Panel03)
        Me._tabPanel5.Controls.Add(Me.Panel032)
        Me._tabPanel5.Controls.Add(Me.Panel033)
        Me._tabPanel5.Controls.Add(Me.Panel042)
        Me._tabPanel5.Controls.Add(Me.Panel05)
        Me._tabPanel5.Controls.Add(Me.Panel052)
        Me._tabPanel5.Controls.Add(Me.Panel06)
        Me._tabPanel5.Controls.Add(Me.Panel062)
        Me._tabPanel5.Controls.Add(Me.Panel07)
        Me._tabPanel5.Controls.Add(Me.Panel08)
        Me._tabPanel5.Controls.Add(Me.Panel082)
        Me._tabPanel5.Controls.Add(Me.Panel083)
        Me._tabPanel5.Controls.Add(Me.Panel09)
        Me._tabPanel5.Controls.Add(Me.Panel092)
        Me._tabPanel5.Controls.Add(Me.Panel100)
        Me._tabPanel5.Controls.Add(Me.Panel1022)
        Me._tabPanel5.Controls.Add(Me.Panel104)
        Me._tabPanel5.Controls.Add(Me.Panel112)
        Me._tabPanel5.Controls.Add(Me.Panel122)
        Me._tabPanel5.Controls.Add(Me.Panel132)
        Me._tabPanel5.Controls.Add(Me.Panel142)
        Me._tabPanel5.Controls.Add(Me.Panel26)
        Me._tabPanel5.Controls.Add(Me.Panel27)
        Me._tabPanel5.Controls.Add(Me.Panel29)
        Me._tabPanel5.Controls.Add(Me.Panel32)
        Me._tabPanel5.Controls.Add(Me.Panel36)
        Me._tabPanel5.Controls.Add(Me.Panel37)
        Me._tabPanel5.Controls.Add(Me.Panel98)
        Me._tabPanel5.Controls.Add(Me.PanelNc)
        Me._tabPanel5.Controls.Add(Me.PanelNC13)
        Me._tabPanel5.Controls.Add(Me.PanelNC6)
        Me._tabPanel5.Controls.Add(Me.PanelNC7)
        Me._tabPanel5.Controls.Add(Me.PanelNcSecond)
        Me._tabPanel5.Controls.Add(Me.PanelSlot30)
        Me._tabPanel5.Controls.Add(Me.PanelSlot34)
        Me._tabPanel5.Controls.Add(Me.PanelSlot35)
        Me._tabPanel5.Controls.Add(Me.PanelSlot54)
        Me._tabPanel5.Controls.Add(Me.PreviousButton)
        Me._tabPanel5.Controls.Add(Me.RadioButton02)
        Me._tabPanel5.Controls.Add(Me.RadioButton03)
        Me._tabPanel5.Controls.Add(Me.RadioButton04)
        Me._tabPanel5.Controls.Add(Me.RadioButton05)
        Me._tabPanel5.Controls.Add(Me.RadioButton06)
        Me._tabPanel5.Controls.Add(Me.RadioButton07)
        Me._tabPanel5.Controls.Add(Me.RadioButton08)
        Me._tabPanel5.Controls.Add(Me.RadioButton09)
        Me._tabPanel5.Controls.Add(Me.RadioButton1)
        Me._tabPanel5.Controls.Add(Me.RadioButton10)
        Me._tabPanel5.Controls.Add(Me.RadioButton2)
        Me._tabPanel5.Controls.Add(Me.RadioButton3)
        Me._tabPanel5.Controls.Add(Me.RadioButton4)
        Me._tabPanel5.Controls.Add(Me.RadioButtonNC1)
        Me._tabPanel5.Controls.Add(Me.RadioButtonNC2)
        Me._tabPanel5.Controls.Add(Me.SelectorComboBox)
        Me._tabPanel5.Controls.Add(Me.ShowCheck)
        Me._tabPanel5.Controls.Add(Me.SidePanel2)
        Me._tabPanel5.Controls.Add(Me.SLabCustomFontCB)
        Me._tabPanel5.Controls.Add(Me.SLabCustomLayoutCB)
        Me._tabPanel5.Controls.Add(Me.SortCombo)
        Me._tabPanel5.Controls.Add(Me.SourceList)
        Me._tabPanel5.Controls.Add(Me.SpinBox012)
        Me._tabPanel5.Controls.Add(Me.SpinBox02)
        Me._tabPanel5.Controls.Add(Me.SpinBox022)
        Me._tabPanel5.Controls.Add(Me.SpinBox03)
        Me._tabPanel5.Controls.Add(Me.SpinBox09)
        Me._tabPanel5.Controls.Add(Me.SpinBox12)
        Me._tabPanel5.Controls.Add(Me.SpinBox15)
        Me._tabPanel5.Controls.Add(Me.SpinBox17)
        Me._tabPanel5.Controls.Add(Me.SpinBox22)
        Me._tabPanel5.Controls.Add(Me.SpinBox24)
        Me._tabPanel5.Controls.Add(Me.SpinBox28)
        Me._tabPanel5.Controls.Add(Me.SpinBox3)
        Me._tabPanel5.Controls.Add(Me.SpinBox30)
        Me._tabPanel5.Controls.Add(Me.SpinBox4)
        Me._tabPanel5.Controls.Add(Me.SpinBox86)
        Me._tabPanel5.Controls.Add(Me.SpinBoxGroupSymbolSize)
        Me._tabPanel5.Controls.Add(Me.SpinBoxLegendMargin)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc1)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc2)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNc3)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNC4)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNcFifth)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNcFourth)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNcSecond)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNcThird)
        Me._tabPanel5.Controls.Add(Me.SpinBoxNumRows)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot1)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot10)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot13)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot16)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot18)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot19)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot20)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot21)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot22)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot3)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot36)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot45)
        Me._tabPanel5.Controls.Add(Me.SpinBoxSlot47)
        Me._tabPanel5.Controls.Add(Me.SpinGroupSymbolSize)
        Me._tabPanel5.Controls.Add(Me.SpinLegendMarginLeft)
        Me._tabPanel5.Controls.Add(Me.SplitAction)
        Me._tabPanel5.Controls.Add(Me.SplitButton)
        Me._tabPanel5.Controls.Add(Me.SplitButton01)
        Me._tabPanel5.Controls.Add(Me.SplitButton012)
        Me._tabPanel5.Controls.Add(Me.SplitButton02)
        Me._tabPanel5.Controls.Add(Me.SplitButton03)
        Me._tabPanel5.Controls.Add(Me.SplitButton04)
        Me._tabPanel5.Controls.Add(Me.SplitButton05)
        Me._tabPanel5.Controls.Add(Me.SplitButton06)
        Me._tabPanel5.Controls.Add(Me.SplitButton12)
        Me._tabPanel5.Controls.Add(Me.SplitButton22)
        Me._tabPanel5.Controls.Add(Me.SplitButton27)
        Me._tabPanel5.Controls.Add(Me.SplitButton28)
        Me._tabPanel5.Controls.Add(Me.SplitButton32)
        Me._tabPanel5.Controls.Add(Me.SplitButton54)
        Me._tabPanel5.Controls.Add(Me.SplitButtonSecond)
        Me._tabPanel5.Controls.Add(Me.SymbolSizeSpinBox)
        Me._tabPanel5.Controls.Add(Me.TextBox01)
        Me._tabPanel5.Controls.Add(Me.TextBox02)
        Me._tabPanel5.Controls.Add(Me.TextBox1)
        Me._tabPanel5.Controls.Add(Me.TextBox18)
        Me._tabPanel5.Controls.Add(Me.TextBox2)
        Me._tabPanel5.Controls.Add(Me.TextBox20)
        Me._tabPanel5.Controls.Add(Me.TextBox22)
        Me._tabPanel5.Controls.Add(Me.TextBox28)
        Me._tabPanel5.Controls.Add(Me.TextBox35)
        Me._tabPanel5.Controls.Add(Me.TextBox40)
        Me._tabPanel5.Controls.Add(Me.TextBox42)
        Me._tabPanel5.Controls.Add(Me.TextBox46)
        Me._tabPanel5.Controls.Add(Me.TextBox60)
        Me._tabPanel5.Controls.Add(Me.Title1Item0CB)
        Me._tabPanel5.Controls.Add(Me.Title1Item1CB)
        Me._tabPanel5.Controls.Add(Me.Title2Item0CB)
        Me._tabPanel5.Controls.Add(Me.Title2Item1CB)
        Me._tabPanel5.Controls.Add(Me.ToolButton)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInBC)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInBL)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInBR)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInLB)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInLC)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInLT)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInBL)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInLB)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInLC)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInLT)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInRB)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInRC)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInTC)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInTL)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInPInTR)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInRB)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInRC)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInRT)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInTC)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInTL)
        Me._tabPanel5.Controls.Add(Me.ubaFLegInTR)
        Me._tabPanel5.Controls.Add(Me.VLabCustomFontPanel)
        Me._tabPanel5.Controls.Add(Me.VLabCustomLengthCB)
        Me._tabPanel5.Controls.Add(Me.VLabCustomLengthPanel)
        Me._tabPanel5.Controls.Add(Me.VLabCustomWidthCB)
        Me._tabPanel5.Controls.Add(Me.ZoomInButton)
        Me._tabPanel5.Controls.Add(Me.ZoomOutButton)
        Me._tabPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel5.Name = "_tabPanel5"
        Me._tabPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel3.Name = "_tabPanel3"
        Me._checkTickmarksVars.Name = "_checkTickmarksVars"
        Me._checkTickLabelVarsDendro.Name = "_checkTickLabelVarsDendro"
        Me._checkTickLabelVarsHeatmap.Name = "_checkTickLabelVarsHeatmap"
        Me._checkRowsLowerLine.Name = "_checkRowsLowerLine"
        Me._checkRowsUpperLine.Name = "_checkRowsUpperLine"
        Me._checkTickLabelRowsHeatmap.Name = "_checkTickLabelRowsHeatmap"
        Me._checkTickLabelRowsDendro.Name = "_checkTickLabelRowsDendro"
        Me._checkTickmarksRows.Name = "_checkTickmarksRows"
        Me._checkLabelRowsDendro.Name = "_checkLabelRowsDendro"
        Me._checkInteriorFill.Name = "_checkInteriorFill"
        Me._panelPicBox.Name = "_panelPicBox"
        Me._checkExActualSize.Name = "_checkExActualSize"
        Me._panelCurvedExHide.Name = "_panelCurvedExHide"
        Me._btnExHide.Name = "_btnExHide"
        Me._btnDetach.Name = "_btnDetach"
        Me._dropDownShowLegend.Name = "_dropDownShowLegend"
        Me._richTextBoxNotes.Name = "_richTextBoxNotes"
        Me._panelHelp.Name = "_panelHelp"
        Me._btnHelp.Name = "_btnHelp"
        '
        '_tabPage17
        '
        Me._tabPage17.Name = "_tabPage17"
        Me._tabPage17.Size = New System.Drawing.Size(600, 450)
        Me._tabButton18.Name = "_tabButton18"
        Me._tabPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel17.Name = "_tabPanel17"
        '
        '_tabPage18
        '
        Me._tabPage18.Name = "_tabPage18"
        Me._tabPage18.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel18.Name = "_tabPanel18"
        Me.dropDownVLabelColorSource.Name = "dropDownVLabelColorSource"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.dropDownSLabelColorSource.Name = "dropDownSLabelColorSource"
        Me.btnSLabelShift.Name = "btnSLabelShift"
        Me.btnSLabelFont.Name = "btnSLabelFont"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelLengthI.Maximum = 100000
        Me.spinVLabelLengthI.Minimum = -100000
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.spinVLabelWidthI.Maximum = 100000
        Me.spinVLabelWidthI.Minimum = -100000
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.checkVLabCustomLength.Name = "checkVLabCustomLength"
        Me.checkVLabCustomWidth.Name = "checkVLabCustomWidth"
        Me.checkVLabCustomLayout.Name = "checkVLabCustomLayout"
        Me.checkVLabCustomFont.Name = "checkVLabCustomFont"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.spinVLabelWidth.Maximum = 100000
        Me.spinVLabelWidth.Minimum = -100000
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.spinVLabelLength.Maximum = 100000
        Me.spinVLabelLength.Minimum = -100000
        Me.dropDownVLabelWidthSource.Name = "dropDownVLabelWidthSource"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.radio25.Name = "radio25"
        Me.radio24.Name = "radio24"
        Me.radio23.Name = "radio23"
        Me.radio22.Name = "radio22"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.labelNc97.Name = "labelNc97"
        Me.dropDownGradientLegendTitleLocation.Name = "dropDownGradientLegendTitleLocation"
        Me.labelNc95.Name = "labelNc95"
        Me.dropDownGradientLegendTitleOrientation.Name = "dropDownGradientLegendTitleOrientation"
        Me.comboGradientLegendTitle.Name = "comboGradientLegendTitle"
        Me.btnGradientLegendTitleFont.Name = "btnGradientLegendTitleFont"
        Me.labelNc91.Name = "labelNc91"
        Me.spinGradientLegendWidth.Name = "spinGradientLegendWidth"
        Me.spinGradientLegendWidth.Maximum = 100000
        Me.spinGradientLegendWidth.Minimum = -100000
        Me.labelNc89.Name = "labelNc89"
        Me.labelNc81.Name = "labelNc81"
        Me.checkGradientLegendFrame.Name = "checkGradientLegendFrame"
        Me.dropDownGradientLegendLocation.Name = "dropDownGradientLegendLocation"
        Me.checkGradientLegendLabels.Name = "checkGradientLegendLabels"
        Me.checkShowGradientLegend.Name = "checkShowGradientLegend"
        Me.panelNc57.Name = "panelNc57"
        Me.panelNonClusteredVars.Name = "panelNonClusteredVars"
        Me.spinNonClusteredTransparencyVars.Name = "spinNonClusteredTransparencyVars"
        Me.spinNonClusteredTransparencyVars.Maximum = 100000
        Me.spinNonClusteredTransparencyVars.Minimum = -100000
        Me.labelNc82.Name = "labelNc82"
        Me.btnNonClusteredFillVars.Name = "btnNonClusteredFillVars"
        Me.headingUnderline16.Name = "headingUnderline16"
        Me.checkNonClusteredFillVars.Name = "checkNonClusteredFillVars"
        Me.panelDendroFillsVars.Name = "panelDendroFillsVars"
        Me.btnDendroFillsVars.Name = "btnDendroFillsVars"
        Me.checkDendroFillVars.Name = "checkDendroFillVars"
        Me.panelNc54.Name = "panelNc54"
        Me.panelNonClusterLinesVars.Name = "panelNonClusterLinesVars"
        Me.btnNonClusterLinesVars.Name = "btnNonClusterLinesVars"
        Me.panelDendroLinesVars.Name = "panelDendroLinesVars"
        Me.btnDendroLinesVars.Name = "btnDendroLinesVars"
        Me.checkNonClusterLinesVars.Name = "checkNonClusterLinesVars"
        Me.headingUnderline13.Name = "headingUnderline13"
        Me.checkDendroLinesVars.Name = "checkDendroLinesVars"
        Me.btnTickNumberVars.Name = "btnTickNumberVars"
        Me.btnDecimalsTickLabelsVars.Name = "btnDecimalsTickLabelsVars"
        Me.comboLabelVarsHeatmap.Name = "comboLabelVarsHeatmap"
        Me.comboLabelVarsDendro.Name = "comboLabelVarsDendro"
        Me.panelNc106.Name = "panelNc106"
        Me.headingUnderline46.Name = "headingUnderline46"
        Me.panelNc63.Name = "panelNc63"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.panelNc62.Name = "panelNc62"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.panelNc53.Name = "panelNc53"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.panelNc23.Name = "panelNc23"
        Me.panelNc65.Name = "panelNc65"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.headingUnderline19.Name = "headingUnderline19"
        Me.panelNc64.Name = "panelNc64"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingAfter.Maximum = 100000
        Me.spinLegendSpacingAfter.Minimum = -100000
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegendSpacingBefore.Maximum = 100000
        Me.spinLegendSpacingBefore.Minimum = -100000
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginRight.Maximum = 100000
        Me.spinLegendMarginRight.Minimum = -100000
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLegendMarginTop.Maximum = 100000
        Me.spinLegendMarginTop.Minimum = -100000
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.spinLegendMarginBottom.Maximum = 100000
        Me.spinLegendMarginBottom.Minimum = -100000
        Me.spinLegMargInBetweenColumns.Name = "spinLegMargInBetweenColumns"
        Me.spinLegMargInBetweenColumns.Maximum = 100000
        Me.spinLegMargInBetweenColumns.Minimum = -100000
        Me.spinLegMargInBottom.Name = "spinLegMargInBottom"
        Me.spinLegMargInBottom.Maximum = 100000
        Me.spinLegMargInBottom.Minimum = -100000
        Me.spinLegMargInTop.Name = "spinLegMargInTop"
        Me.spinLegMargInTop.Maximum = 100000
        Me.spinLegMargInTop.Minimum = -100000
        Me.spinLegMargInRight.Name = "spinLegMargInRight"
        Me.spinLegMargInRight.Maximum = 100000
        Me.spinLegMargInRight.Minimum = -100000
        Me.spinLegMargInLeft.Name = "spinLegMargInLeft"
        Me.spinLegMargInLeft.Maximum = 100000
        Me.spinLegMargInLeft.Minimum = -100000
        Me.dropDownLegendVertSpacingGrp.Name = "dropDownLegendVertSpacingGrp"
        Me.dropDownLegendUseSizeGrp.Name = "dropDownLegendUseSizeGrp"
        Me.dropDownLegendDispSymGrp.Name = "dropDownLegendDispSymGrp"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.checkLegendNewColValue.Name = "checkLegendNewColValue"
        Me.checkLegendNewColRefSym.Name = "checkLegendNewColRefSym"
        Me.checkBox33.Name = "checkBox33"
        Me.spinBox36.Name = "spinBox36"
        Me.spinBox36.Maximum = 100000
        Me.spinBox36.Minimum = -100000
        Me.checkSLabelCustomSize.Name = "checkSLabelCustomSize"
        Me.dropDownLegendDispSymRefSym.Name = "dropDownLegendDispSymRefSym"
        Me.dropDownLegendUseSizeRefSym.Name = "dropDownLegendUseSizeRefSym"
        Me.spinSLabelSymbolSize.Name = "spinSLabelSymbolSize"
        Me.spinSLabelSymbolSize.Maximum = 100000
        Me.spinSLabelSymbolSize.Minimum = -100000
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.spinLegendMargSymText.Maximum = 100000
        Me.spinLegendMargSymText.Minimum = -100000
        Me.dropDownNumLegendColumns.Name = "dropDownNumLegendColumns"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.radioLayout7.Name = "radioLayout7"
        Me.radioLayout2.Name = "radioLayout2"
        Me.radioLayout3.Name = "radioLayout3"
        Me.panelLayout7.Name = "panelLayout7"
        '
        'shapeContainer6
        '
        Me.shapeContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer6.Name = "shapeContainer6"
        Me.RectangleShape1.Parent = Me.shapeContainer6
        Me.RectangleShape17.Parent = Me.shapeContainer6
        Me.shapeContainer6.Size = New System.Drawing.Size(600, 300)
        Me.panelLayout3.Name = "panelLayout3"
        '
        'shapeContainer7
        '
        Me.shapeContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer7.Name = "shapeContainer7"
        Me.shapeContainer7.Size = New System.Drawing.Size(600, 300)
        Me.panelLayout2.Name = "panelLayout2"
        '
        'shapeContainer8
        '
        Me.shapeContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer8.Name = "shapeContainer8"
        Me.shapeContainer8.Size = New System.Drawing.Size(600, 300)
        Me.panelLayout5.Name = "panelLayout5"
        '
        'shapeContainer9
        '
        Me.shapeContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer9.Name = "shapeContainer9"
        Me.shapeContainer9.Size = New System.Drawing.Size(600, 300)
        Me.radioLayout5.Name = "radioLayout5"
        Me.panelLayout6.Name = "panelLayout6"
        '
        'shapeContainer5
        '
        Me.shapeContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer5.Name = "shapeContainer5"
        Me.shapeContainer5.Size = New System.Drawing.Size(600, 300)
        Me.radioLayout0.Name = "radioLayout0"
        Me.radioLayout4.Name = "radioLayout4"
        Me.panelLayout1.Name = "panelLayout1"
        '
        'shapeContainer4
        '
        Me.shapeContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer4.Name = "shapeContainer4"
        Me.shapeContainer4.Size = New System.Drawing.Size(600, 300)
        Me.panelLayout0.Name = "panelLayout0"
        '
        'shapeContainer3
        '
        Me.shapeContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer3.Name = "shapeContainer3"
        Me.shapeContainer3.Size = New System.Drawing.Size(600, 300)
        Me.radioLayout1.Name = "radioLayout1"
        Me.panelLayout4.Name = "panelLayout4"
        '
        'shapeContainer10
        '
        Me.shapeContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer10.Name = "shapeContainer10"
        Me.shapeContainer10.Size = New System.Drawing.Size(600, 300)
        Me.panelNc52.Name = "panelNc52"
        Me.textBoxGradientRangeCustomMax.Name = "textBoxGradientRangeCustomMax"
        Me.labelNc35.Name = "labelNc35"
        Me.textBoxGradientRangeCustomMin.Name = "textBoxGradientRangeCustomMin"
        Me.labelNc80.Name = "labelNc80"
        Me.radioGradientRangeCustom.Name = "radioGradientRangeCustom"
        Me.labelNc74.Name = "labelNc74"
        Me.radioGradientRangeMinMax.Name = "radioGradientRangeMinMax"
        Me.radioGradientRangeAuto.Name = "radioGradientRangeAuto"
        Me.spinGradientResolution.Name = "spinGradientResolution"
        Me.spinGradientResolution.Maximum = 100000
        Me.spinGradientResolution.Minimum = -100000
        Me.labelNc71.Name = "labelNc71"
        Me.panelNc56.Name = "panelNc56"
        Me.headingUnderline7.Name = "headingUnderline7"
        Me.panelNc55.Name = "panelNc55"
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.checkTrunkRows.Name = "checkTrunkRows"
        Me.checkTrunkVars.Name = "checkTrunkVars"
        Me.headingUnderline40.Name = "headingUnderline40"
        Me.labelNc63.Name = "labelNc63"
        Me.labelNc37.Name = "labelNc37"
        Me.labelNc28.Name = "labelNc28"
        Me.labelNc36.Name = "labelNc36"
        Me.headingLine1.Name = "headingLine1"
        Me.btnMissingValueFill.Name = "btnMissingValueFill"
        Me.labelNc32.Name = "labelNc32"
        Me.spinMissingValueTransparency.Name = "spinMissingValueTransparency"
        Me.spinMissingValueTransparency.Maximum = 100000
        Me.spinMissingValueTransparency.Minimum = -100000
        Me.labelNc68.Name = "labelNc68"
        Me.spinMaxVariableClusters.Name = "spinMaxVariableClusters"
        Me.spinMaxVariableClusters.Maximum = 100000
        Me.spinMaxVariableClusters.Minimum = -100000
        Me.panelTickLabelsVertHeatmap.Name = "panelTickLabelsVertHeatmap"
        Me.btnVarsLowerAxisLine.Name = "btnVarsLowerAxisLine"
        Me.btnRowsLowerAxisLine.Name = "btnRowsLowerAxisLine"
        Me.panelTickLabelsHortHeatmap.Name = "panelTickLabelsHortHeatmap"
        Me.panelLabelHortDendro.Name = "panelLabelHortDendro"
        Me.btnLayoutLabelRowsDendro.Name = "btnLayoutLabelRowsDendro"
        Me.btnLayoutLabelVarsHeatmap.Name = "btnLayoutLabelVarsHeatmap"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.btnLayoutTickLabelRowsHeatmap.Name = "btnLayoutTickLabelRowsHeatmap"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.panel1.Name = "panel1"
        Me.headingUnderline11.Name = "headingUnderline11"
        Me.panelLabelHortHeatmap.Name = "panelLabelHortHeatmap"
        Me.btnLayoutLabelRowsHeatmap.Name = "btnLayoutLabelRowsHeatmap"
        Me.btnFontLabelRowsHeatmap.Name = "btnFontLabelRowsHeatmap"
        Me.panelLabelVertDendro.Name = "panelLabelVertDendro"
        Me.btnLayoutLabelVarsDendro.Name = "btnLayoutLabelVarsDendro"
        Me.btnFontLabelVarsDendro.Name = "btnFontLabelVarsDendro"
        Me.panel3.Name = "panel3"
        Me.btnVarsUpperAxisLine.Name = "btnVarsUpperAxisLine"
        Me.btnRowsUpperAxisLine.Name = "btnRowsUpperAxisLine"
        Me.panelTickLabelsVertDendro.Name = "panelTickLabelsVertDendro"
        Me.btnFontTickLabelsVarsDendro.Name = "btnFontTickLabelsVarsDendro"
        Me.panelTickLabelsHortDendro.Name = "panelTickLabelsHortDendro"
        Me.btnLayoutTickLabelRowsDendro.Name = "btnLayoutTickLabelRowsDendro"
        Me.btnFontTickLabelsRowsDendro.Name = "btnFontTickLabelsRowsDendro"
        Me.btnTickmarksRows.Name = "btnTickmarksRows"
        Me.btnTitleRight2Shift.Name = "btnTitleRight2Shift"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.btnTitleRight2Font.Name = "btnTitleRight2Font"
        Me.btnTitleRight1Shift.Name = "btnTitleRight1Shift"
        Me.comboTitleRight1.Name = "comboTitleRight1"
        Me.btnTitleRight1Font.Name = "btnTitleRight1Font"
        Me.checkTitleRight1.Name = "checkTitleRight1"
        Me.checkTitleRight2.Name = "checkTitleRight2"
        Me.btnTitleLeft2Shift.Name = "btnTitleLeft2Shift"
        Me.comboTitleLeft2.Name = "comboTitleLeft2"
        Me.btnTitleLeft2Font.Name = "btnTitleLeft2Font"
        Me.btnTitleLeft1Shift.Name = "btnTitleLeft1Shift"
        Me.comboTitleLeft1.Name = "comboTitleLeft1"
        Me.btnTitleLeft1Font.Name = "btnTitleLeft1Font"
        Me.checkTitleLeft1.Name = "checkTitleLeft1"
        Me.checkTitleLeft2.Name = "checkTitleLeft2"
        Me.panel12.Name = "panel12"
        Me.headingUnderline14.Name = "headingUnderline14"
        Me.label146.Name = "label146"
        Me.label151.Name = "label151"
        Me.label160.Name = "label160"
        Me.label161.Name = "label161"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.spinBorderTop.Maximum = 100000
        Me.spinBorderTop.Minimum = -100000
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderBottom.Maximum = 100000
        Me.spinBorderBottom.Minimum = -100000
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderRight.Maximum = 100000
        Me.spinBorderRight.Minimum = -100000
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.SplitContainer1)
        Me.PanelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormBack1.Name = "PanelFormBack1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me._panelCurvedExHide)
        Me.SplitContainer1.Panel1.Controls.Add(Me.shapeContainer6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.shapeContainer7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.shapeContainer8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.shapeContainer9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.shapeContainer5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.shapeContainer4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.shapeContainer3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.shapeContainer10)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PicBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelCurved_ExHide)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ShapeContainer2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ShapeContainer1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ShapeContainer18)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CurvedPanel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PreviewPictureBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Shape05)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Shape06)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Shape07)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Shape08)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.MainSplitter)
        Me.SplitContainer1.Panel2.Controls.Add(Me.InnerSplitter)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ContentSplitter)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer2.SplitterDistance = 400
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_OK.Name = "Btn_OK"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_2.Name = "TabButton_2"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me._tabPage4Legacy)
        Me.TabControl1.Controls.Add(Me._tabPage8Legacy)
        Me.TabControl1.Controls.Add(Me.tabPage16Legacy)
        Me.TabControl1.Controls.Add(Me._tabPage5)
        Me.TabControl1.Controls.Add(Me._tabPage17)
        Me.TabControl1.Controls.Add(Me._tabPage18)
        Me.TabControl1.Controls.Add(Me.TabPage_1)
        Me.TabControl1.Controls.Add(Me.TabPage_2)
        Me.TabControl1.Controls.Add(Me.TabPage_4)
        Me.TabControl1.Controls.Add(Me.TabPage_6)
        Me.TabControl1.Controls.Add(Me.TabPage_7)
        Me.TabControl1.Controls.Add(Me.TabPage_8)
        Me.TabControl1.Controls.Add(Me.TabPage_9)
        Me.TabControl1.Controls.Add(Me.TabPage_10)
        Me.TabControl1.Controls.Add(Me.TabPage_11)
        Me.TabControl1.Controls.Add(Me.TabPage_5)
        Me.TabControl1.Controls.Add(Me.TabPage_3)
        Me.TabControl1.Controls.Add(Me.TabPage_12)
        Me.TabControl1.Controls.Add(Me.TabPage_13)
        Me.TabControl1.Controls.Add(Me.TabPage_14)
        Me.TabControl1.Controls.Add(Me.TabPage_15)
        Me.TabControl1.Controls.Add(Me.TabPage_16)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage_17)
        Me.TabControl1.Controls.Add(Me.TabPage_18)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage_19)
        Me.TabControl1.Controls.Add(Me.TabPage_20)
        Me.TabControl1.Controls.Add(Me._activeTabPage)
        Me.TabControl1.Controls.Add(Me.tabPage19)
        Me.TabControl1.Controls.Add(Me.tabPage20)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.TabControl1.Controls.Add(Me.tabPage1Legacy)
        Me.TabControl1.Controls.Add(Me.tabPage2Legacy)
        Me.TabControl1.Controls.Add(Me.tabPage7Legacy)
        Me.TabControl1.Controls.Add(Me.TabPage22)
        Me.TabControl1.Controls.Add(Me.FirstTab)
        Me.TabControl1.Controls.Add(Me.SecondTab)
        Me.TabControl1.Controls.Add(Me.ThirdTab)
        Me.TabControl1.Controls.Add(Me.FourthTab)
        Me.TabControl1.Controls.Add(Me.FifthTab)
        Me.TabControl1.Controls.Add(Me.SixthTab)
        Me.TabControl1.Controls.Add(Me.SeventhTab)
        Me.TabControl1.Controls.Add(Me.EighthTab)
        Me.TabControl1.Controls.Add(Me.NinthTab)
        Me.TabControl1.Controls.Add(Me.SettingsTab)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'TabPage_1
        '
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_1.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_1.Name = "TabPanel_1"
        '
        'TabPage_2
        '
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_2.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_2.Name = "TabPanel_2"
        '
        'TabPage_4
        '
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_4.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_4.Name = "TabPanel_4"
        '
        'TabPage_6
        '
        Me.TabPage_6.Controls.Add(Me.TabPanel_6)
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_6.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_6.Name = "TabPanel_6"
        '
        'TabPage_7
        '
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_7.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_7.Name = "TabPanel_7"
        '
        'TabPage_8
        '
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_8.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_8.Name = "TabPanel_8"
        '
        'TabPage_9
        '
        Me.TabPage_9.Controls.Add(Me.TabPanel_9)
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPage_9.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_9.Name = "TabPanel_9"
        '
        'TabPage_10
        '
        Me.TabPage_10.Controls.Add(Me.TabPanel_10)
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_10.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_10.Name = "TabPanel_10"
        '
        'TabPage_11
        '
        Me.TabPage_11.Controls.Add(Me.TabPanel_11)
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_11.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.Panel4.Name = "Panel4"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.Label1.Name = "Label1"
        Me.Label2.Name = "Label2"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.Label5.Name = "Label5"
        Me.Panel33.Name = "Panel33"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox3.Name = "CheckBox3"
        Me.ComboBoxNC6.Name = "ComboBoxNC6"
        Me.Button1.Name = "Button1"
        Me.Panel35.Name = "Panel35"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox5.Name = "CheckBox5"
        Me.ComboBoxNC7.Name = "ComboBoxNC7"
        Me.Button10.Name = "Button10"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Btn_LegendFont.Name = "Btn_LegendFont"
        Me.Btn_TitleTop1Font.Name = "Btn_TitleTop1Font"
        Me.Check_Legend.Name = "Check_Legend"
        Me.Check_TitleTop1.Name = "Check_TitleTop1"
        Me.Btn_TitleBottom2Font.Name = "Btn_TitleBottom2Font"
        Me.Btn_TitleTop2Font.Name = "Btn_TitleTop2Font"
        Me.Combo_TitleBottom2.Name = "Combo_TitleBottom2"
        Me.Check_TitleTop2.Name = "Check_TitleTop2"
        Me.Combo_TitleBottom1.Name = "Combo_TitleBottom1"
        Me.Combo_TitleTop2.Name = "Combo_TitleTop2"
        Me.Check_TitleBottom2.Name = "Check_TitleBottom2"
        Me.Check_TitleBottom1.Name = "Check_TitleBottom1"
        Me.Combo_TitleTop1.Name = "Combo_TitleTop1"
        Me.Btn_TitleBottom1Font.Name = "Btn_TitleBottom1Font"
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.PanelLabelVertHeatmap.Name = "PanelLabelVertHeatmap"
        Me.Btn_FontLabelVarsHeatmap.Name = "Btn_FontLabelVarsHeatmap"
        Me.Btn_FontLabelRowsDendro.Name = "Btn_FontLabelRowsDendro"
        Me.Check_LabelRowsHeatmap.Name = "Check_LabelRowsHeatmap"
        Me.Check_LabelVarsDendro.Name = "Check_LabelVarsDendro"
        Me.Check_LabelVarsHeatmap.Name = "Check_LabelVarsHeatmap"
        Me.Panel50.Name = "Panel50"
        Me.Check_VarsUpperLine.Name = "Check_VarsUpperLine"
        Me.Check_VarsLowerLine.Name = "Check_VarsLowerLine"
        Me.Btn_TickmarkVars.Name = "Btn_TickmarkVars"
        Me.Btn_FontTickLabelsVarsHeatmap.Name = "Btn_FontTickLabelsVarsHeatmap"
        Me.Btn_FontTickLabelsRowsHeatmap.Name = "Btn_FontTickLabelsRowsHeatmap"
        '
        'TabPage_5
        '
        Me.TabPage_5.Controls.Add(Me._tabPanel5)
        Me.TabPage_5.Controls.Add(Me.TabPanel_5)
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_5.Size = New System.Drawing.Size(600, 450)
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabPanel_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_5.Name = "TabPanel_5"
        '
        'TabPage_3
        '
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_3.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.Check_TickmarksVars.Name = "Check_TickmarksVars"
        Me.Check_TickLabelVarsDendro.Name = "Check_TickLabelVarsDendro"
        Me.Check_TickLabelVarsHeatmap.Name = "Check_TickLabelVarsHeatmap"
        Me.Check_RowsLowerLine.Name = "Check_RowsLowerLine"
        Me.Check_RowsUpperLine.Name = "Check_RowsUpperLine"
        Me.Check_TickLabelRowsHeatmap.Name = "Check_TickLabelRowsHeatmap"
        Me.Check_TickLabelRowsDendro.Name = "Check_TickLabelRowsDendro"
        Me.Check_TickmarksRows.Name = "Check_TickmarksRows"
        Me.Check_LabelRowsDendro.Name = "Check_LabelRowsDendro"
        Me.Btn_VarsLowerAxisLine.Name = "Btn_VarsLowerAxisLine"
        Me.Btn_RowsLowerAxisLine.Name = "Btn_RowsLowerAxisLine"
        Me.Btn_LayoutLabelRowsDendro.Name = "Btn_LayoutLabelRowsDendro"
        Me.Btn_LayoutLabelVarsHeatmap.Name = "Btn_LayoutLabelVarsHeatmap"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LayoutTickLabelRowsHeatmap.Name = "Btn_LayoutTickLabelRowsHeatmap"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_LayoutLabelRowsHeatmap.Name = "Btn_LayoutLabelRowsHeatmap"
        Me.Btn_FontLabelRowsHeatmap.Name = "Btn_FontLabelRowsHeatmap"
        Me.Btn_LayoutLabelVarsDendro.Name = "Btn_LayoutLabelVarsDendro"
        Me.Btn_FontLabelVarsDendro.Name = "Btn_FontLabelVarsDendro"
        Me.Btn_VarsUpperAxisLine.Name = "Btn_VarsUpperAxisLine"
        Me.Btn_RowsUpperAxisLine.Name = "Btn_RowsUpperAxisLine"
        Me.Btn_FontTickLabelsVarsDendro.Name = "Btn_FontTickLabelsVarsDendro"
        Me.Btn_LayoutTickLabelRowsDendro.Name = "Btn_LayoutTickLabelRowsDendro"
        Me.Btn_FontTickLabelsRowsDendro.Name = "Btn_FontTickLabelsRowsDendro"
        Me.Btn_TickmarksRows.Name = "Btn_TickmarksRows"
        Me.Btn_TitleRight2Shift.Name = "Btn_TitleRight2Shift"
        Me.Combo_TitleRight2.Name = "Combo_TitleRight2"
        Me.Btn_TitleRight2Font.Name = "Btn_TitleRight2Font"
        Me.Btn_TitleRight1Shift.Name = "Btn_TitleRight1Shift"
        Me.Combo_TitleRight1.Name = "Combo_TitleRight1"
        Me.Btn_TitleRight1Font.Name = "Btn_TitleRight1Font"
        Me.Check_TitleRight1.Name = "Check_TitleRight1"
        Me.Check_TitleRight2.Name = "Check_TitleRight2"
        Me.Btn_TitleLeft2Shift.Name = "Btn_TitleLeft2Shift"
        Me.Combo_TitleLeft2.Name = "Combo_TitleLeft2"
        Me.Btn_TitleLeft2Font.Name = "Btn_TitleLeft2Font"
        Me.Btn_TitleLeft1Shift.Name = "Btn_TitleLeft1Shift"
        Me.Combo_TitleLeft1.Name = "Combo_TitleLeft1"
        Me.Btn_TitleLeft1Font.Name = "Btn_TitleLeft1Font"
        Me.Check_TitleLeft1.Name = "Check_TitleLeft1"
        Me.Check_TitleLeft2.Name = "Check_TitleLeft2"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_BorderTop.Maximum = 100000
        Me.Spin_BorderTop.Minimum = -100000
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderBottom.Maximum = 100000
        Me.Spin_BorderBottom.Minimum = -100000
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderRight.Maximum = 100000
        Me.Spin_BorderRight.Minimum = -100000
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderLeft.Maximum = 100000
        Me.Spin_BorderLeft.Minimum = -100000
        Me.TabButton_12.Name = "TabButton_12"
        '
        'TabPage_12
        '
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_12.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelNC40.Name = "PanelNC40"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.PanelNC10.Name = "PanelNC10"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC14.Name = "PanelNC14"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC61.Name = "PanelNC61"
        Me.TabButton_15.Name = "TabButton_15"
        Me.TabButton_14.Name = "TabButton_14"
        Me.TabButton_13.Name = "TabButton_13"
        '
        'TabPage_13
        '
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_13.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_14
        '
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_14.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_15
        '
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_15.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_14.Name = "TabPanel_14"
        Me.TabPanel_15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_15.Name = "TabPanel_15"
        Me.PanelNC2.Name = "PanelNC2"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.PanelNC3.Name = "PanelNC3"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.PanelNC48.Name = "PanelNC48"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.PanelNC69.Name = "PanelNC69"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.PanelNC74.Name = "PanelNC74"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.PanelNC5.Name = "PanelNC5"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.PanelNC77.Name = "PanelNC77"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.TabButton_16.Name = "TabButton_16"
        '
        'TabPage_16
        '
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPage_16.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_16.Name = "TabPanel_16"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_IntTransparency.Maximum = 100000
        Me.Spin_IntTransparency.Minimum = -100000
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BGTransparency.Maximum = 100000
        Me.Spin_BGTransparency.Minimum = -100000
        Me.Label20.Name = "Label20"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.PanelNC107.Name = "PanelNC107"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Spin_LegendTransparency.Maximum = 100000
        Me.Spin_LegendTransparency.Minimum = -100000
        Me.Label157.Name = "Label157"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.PanelNC109.Name = "PanelNC109"
        Me.Spin_LegendShiftH.Name = "Spin_LegendShiftH"
        Me.Spin_LegendShiftH.Maximum = 100000
        Me.Spin_LegendShiftH.Minimum = -100000
        Me.Spin_LegendShiftV.Name = "Spin_LegendShiftV"
        Me.Spin_LegendShiftV.Maximum = 100000
        Me.Spin_LegendShiftV.Minimum = -100000
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DataWidth.Maximum = 100000
        Me.Spin_DataWidth.Minimum = -100000
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataHeight.Maximum = 100000
        Me.Spin_DataHeight.Minimum = -100000
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Spin_LegendMarginLeft.Maximum = 100000
        Me.Spin_LegendMarginLeft.Minimum = -100000
        Me.Label167.Name = "Label167"
        Me.Spin_NumRows.Name = "Spin_NumRows"
        Me.Spin_NumRows.Maximum = 100000
        Me.Spin_NumRows.Minimum = -100000
        Me.Label169.Name = "Label169"
        Me.Panel8.Name = "Panel8"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.TabControlNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC1.Name = "TabControlNC1"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TabPanel_4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TabPanel_8)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC111.Name = "PanelNC111"
        Me.Radio_5.Name = "Radio_5"
        Me.Radio_14.Name = "Radio_14"
        Me.Radio_9.Name = "Radio_9"
        Me.Radio_4.Name = "Radio_4"
        Me.Radio_18.Name = "Radio_18"
        Me.Radio_13.Name = "Radio_13"
        Me.Radio_8.Name = "Radio_8"
        Me.Radio_21.Name = "Radio_21"
        Me.Radio_20.Name = "Radio_20"
        Me.Radio_19.Name = "Radio_19"
        Me.Radio_3.Name = "Radio_3"
        Me.Radio_2.Name = "Radio_2"
        Me.Radio_1.Name = "Radio_1"
        Me.Radio_17.Name = "Radio_17"
        Me.Radio_16.Name = "Radio_16"
        Me.Radio_15.Name = "Radio_15"
        Me.Radio_12.Name = "Radio_12"
        Me.Radio_11.Name = "Radio_11"
        Me.Radio_10.Name = "Radio_10"
        Me.Radio_7.Name = "Radio_7"
        Me.Radio_6.Name = "Radio_6"
        Me.PanelNC115.Name = "PanelNC115"
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
        Me.Spin_GLabelSymbolSizeI.Maximum = 100000
        Me.Spin_GLabelSymbolSizeI.Minimum = -100000
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.PanelNC120.Name = "PanelNC120"
        Me.PanelNC127.Name = "PanelNC127"
        Me.HeadingUnderline25.Name = "HeadingUnderline25"
        Me.PanelNC128.Name = "PanelNC128"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.LabelNC38.Name = "LabelNC38"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.LabelNC43.Name = "LabelNC43"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.LabelNC44.Name = "LabelNC44"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC3.Name = "LabelNC3"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Spin_CommentAngle.Maximum = 100000
        Me.Spin_CommentAngle.Minimum = -100000
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_CommentShiftV.Maximum = 100000
        Me.Spin_CommentShiftV.Minimum = -100000
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftH.Maximum = 100000
        Me.Spin_CommentShiftH.Minimum = -100000
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.TabPanel_16)
        Me.TabPage16.Controls.Add(Me.TabPanel16)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(600, 450)
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.Spin_GLabelSymbolSize.Maximum = 100000
        Me.Spin_GLabelSymbolSize.Minimum = -100000
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.Panel16.Name = "Panel16"
        Me.Label208.Name = "Label208"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.HeadingUnderline63.Name = "HeadingUnderline63"
        Me.PanelNC79.Name = "PanelNC79"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC83.Name = "PanelNC83"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelLengthI.Maximum = 100000
        Me.Spin_VLabelLengthI.Minimum = -100000
        Me.PanelNC93.Name = "PanelNC93"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Spin_VLabelWidthI.Maximum = 100000
        Me.Spin_VLabelWidthI.Minimum = -100000
        Me.PanelNC94.Name = "PanelNC94"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.PanelNC95.Name = "PanelNC95"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Label186.Name = "Label186"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.Panel11.Name = "Panel11"
        Me.PanelNC96.Name = "PanelNC96"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Spin_VLabelWidth.Maximum = 100000
        Me.Spin_VLabelWidth.Minimum = -100000
        Me.Label192.Name = "Label192"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Spin_VLabelLength.Maximum = 100000
        Me.Spin_VLabelLength.Minimum = -100000
        Me.Label193.Name = "Label193"
        Me.LabelNC54.Name = "LabelNC54"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.PanelNC102.Name = "PanelNC102"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.PanelNC119.Name = "PanelNC119"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Label205.Name = "Label205"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.Panel14.Name = "Panel14"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_22.Name = "Radio_22"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Spin_LegendSpacingAfter.Maximum = 100000
        Me.Spin_LegendSpacingAfter.Minimum = -100000
        Me.Label216.Name = "Label216"
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Spin_LegendSpacingBefore.Maximum = 100000
        Me.Spin_LegendSpacingBefore.Minimum = -100000
        Me.Label217.Name = "Label217"
        Me.PanelNC134.Name = "PanelNC134"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.PanelNC133.Name = "PanelNC133"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.Label218.Name = "Label218"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginRight.Maximum = 100000
        Me.Spin_LegendMarginRight.Minimum = -100000
        Me.Label219.Name = "Label219"
        Me.Label220.Name = "Label220"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMarginTop.Maximum = 100000
        Me.Spin_LegendMarginTop.Minimum = -100000
        Me.PanelNC136.Name = "PanelNC136"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegendMarginBottom.Maximum = 100000
        Me.Spin_LegendMarginBottom.Minimum = -100000
        Me.Label229.Name = "Label229"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBetweenColumns.Maximum = 100000
        Me.Spin_LegMargInBetweenColumns.Minimum = -100000
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInBottom.Maximum = 100000
        Me.Spin_LegMargInBottom.Minimum = -100000
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_LegMargInTop.Maximum = 100000
        Me.Spin_LegMargInTop.Minimum = -100000
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInRight.Maximum = 100000
        Me.Spin_LegMargInRight.Minimum = -100000
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.Spin_LegMargInLeft.Maximum = 100000
        Me.Spin_LegMargInLeft.Minimum = -100000
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.LabelNC64.Name = "LabelNC64"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.LabelNC41.Name = "LabelNC41"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.LabelNC65.Name = "LabelNC65"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.PanelNC137.Name = "PanelNC137"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendShowGroup.Name = "Check_LegendShowGroup"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC140.Name = "PanelNC140"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_SLabelSymbolSizeI.Maximum = 100000
        Me.Spin_SLabelSymbolSizeI.Minimum = -100000
        Me.Label222.Name = "Label222"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.LabelNC66.Name = "LabelNC66"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.LabelNC67.Name = "LabelNC67"
        Me.Label215.Name = "Label215"
        Me.Label221.Name = "Label221"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSize.Maximum = 100000
        Me.Spin_SLabelSymbolSize.Minimum = -100000
        Me.Label203.Name = "Label203"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendMargSymText.Maximum = 100000
        Me.Spin_LegendMargSymText.Minimum = -100000
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.Label230.Name = "Label230"
        Me.LabelNC58.Name = "LabelNC58"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Label231.Name = "Label231"
        Me.PanelNC139.Name = "PanelNC139"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.PanelNC101.Name = "PanelNC101"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.PanelNC141.Name = "PanelNC141"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_GLabVSpace.Maximum = 100000
        Me.Spin_GLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.PanelNC143.Name = "PanelNC143"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Spin_VLabVSpace.Maximum = 100000
        Me.Spin_VLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.PanelNC144.Name = "PanelNC144"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_RLabVSpace.Maximum = 100000
        Me.Spin_RLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Spin_LegendMargBetweenRows.Maximum = 100000
        Me.Spin_LegendMargBetweenRows.Minimum = -100000
        Me.Label174.Name = "Label174"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.Label177.Name = "Label177"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.PanelNC72.Name = "PanelNC72"
        Me.PanelNC103.Name = "PanelNC103"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.Check_LegendTitleGroup.Name = "Check_LegendTitleGroup"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleFontGroup.Name = "Btn_LegendTitleFontGroup"
        Me.PanelNC118.Name = "PanelNC118"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.PanelNC130.Name = "PanelNC130"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.PanelNC159.Name = "PanelNC159"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC5.Name = "LabelNC5"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC56.Name = "LabelNC56"
        Me.TabControlNC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC2.Name = "TabControlNC2"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabPanel_1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC45.Name = "PanelNC45"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabPanel_2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(600, 450)
        Me.Label22.Name = "Label22"
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TabPanel_7)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(600, 450)
        Me.Label104.Name = "Label104"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.PanelNC4.Name = "PanelNC4"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC17.Name = "LabelNC17"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.Label107.Name = "Label107"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.PanelNC66.Name = "PanelNC66"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.Label111.Name = "Label111"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Label108.Name = "Label108"
        Me.Combo_XAxisMax.Name = "Combo_XAxisMax"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC25.Name = "LabelNC25"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.Btn_ExNewData.Name = "Btn_ExNewData"
        Me.PanelNC67.Name = "PanelNC67"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.PanelNC68.Name = "PanelNC68"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.PanelNC70.Name = "PanelNC70"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.PanelNC80.Name = "PanelNC80"
        Me.LabelNC33.Name = "LabelNC33"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.PanelNC71.Name = "PanelNC71"
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer3.SplitterDistance = 400
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PicBox.Name = "PicBox"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelNC105.Name = "PanelNC105"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.LabelNC61.Name = "LabelNC61"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.PanelNC110.Name = "PanelNC110"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.PanelNC112.Name = "PanelNC112"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Btn_Help.Name = "Btn_Help"
        '
        'TabPage_17
        '
        Me.TabPage_17.Controls.Add(Me._tabPanel17)
        Me.TabPage_17.Controls.Add(Me.TabPanel_17)
        Me.TabPage_17.Name = "TabPage_17"
        Me.TabPage_17.Size = New System.Drawing.Size(600, 450)
        Me.TabButton_18.Name = "TabButton_18"
        Me.TabPanel_17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_17.Name = "TabPanel_17"
        '
        'TabPage_18
        '
        Me.TabPage_18.Controls.Add(Me._tabPanel18)
        Me.TabPage_18.Controls.Add(Me.TabPanel_18)
        Me.TabPage_18.Name = "TabPage_18"
        Me.TabPage_18.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_18.Name = "TabPanel_18"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.Btn_ExDetach.Name = "Btn_ExDetach"
        Me.LabelNC75.Name = "LabelNC75"
        Me.Spin_MaxRowClusters.Name = "Spin_MaxRowClusters"
        Me.Spin_MaxRowClusters.Maximum = 100000
        Me.Spin_MaxRowClusters.Minimum = -100000
        Me.PanelNC189.Name = "PanelNC189"
        Me.HeadingLine14.Name = "HeadingLine14"
        Me.HeadingLine13.Name = "HeadingLine13"
        Me.HeadingLine12.Name = "HeadingLine12"
        Me.HeadingLine15.Name = "HeadingLine15"
        Me.PanelNC12.Name = "PanelNC12"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Size = New System.Drawing.Size(600, 300)
        Me.TabButton_17.Name = "TabButton_17"
        Me.Btn_LayoutTickLabelVarsHeatmap.Name = "Btn_LayoutTickLabelVarsHeatmap"
        Me.Btn_LayoutTickLabelVarsDendro.Name = "Btn_LayoutTickLabelVarsDendro"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me._tabPanel3)
        Me.TabPage3.Controls.Add(Me.TabPanel_3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC19.Name = "PanelNC19"
        Me.PanelNC27.Name = "PanelNC27"
        Me.Btn_GradientLegendFrame.Name = "Btn_GradientLegendFrame"
        Me.Spin_GradientLegendRightMargin.Name = "Spin_GradientLegendRightMargin"
        Me.Spin_GradientLegendRightMargin.Maximum = 100000
        Me.Spin_GradientLegendRightMargin.Minimum = -100000
        Me.LabelNC93.Name = "LabelNC93"
        Me.Spin_GradientLegendLeftMargin.Name = "Spin_GradientLegendLeftMargin"
        Me.Spin_GradientLegendLeftMargin.Maximum = 100000
        Me.Spin_GradientLegendLeftMargin.Minimum = -100000
        Me.LabelNC92.Name = "LabelNC92"
        Me.PanelNC34.Name = "PanelNC34"
        Me.Btn_GradientLegendLabelsFormat.Name = "Btn_GradientLegendLabelsFormat"
        Me.Spin_GradientLegendLabelLeftMargin.Name = "Spin_GradientLegendLabelLeftMargin"
        Me.Spin_GradientLegendLabelLeftMargin.Maximum = 100000
        Me.Spin_GradientLegendLabelLeftMargin.Minimum = -100000
        Me.LabelNC99.Name = "LabelNC99"
        Me.DropDown_GradientLegendLabelLocation.Name = "DropDown_GradientLegendLabelLocation"
        Me.LabelNC94.Name = "LabelNC94"
        Me.Btn_GradientLegendLabelFont.Name = "Btn_GradientLegendLabelFont"
        Me.Radio_GradientLegendLabelNumber.Name = "Radio_GradientLegendLabelNumber"
        Me.PanelNC35.Name = "PanelNC35"
        Me.Spin_GradientLegendLabelNumber.Name = "Spin_GradientLegendLabelNumber"
        Me.Spin_GradientLegendLabelNumber.Maximum = 100000
        Me.Spin_GradientLegendLabelNumber.Minimum = -100000
        Me.TextBox_GradientLegendLabelMax.Name = "TextBox_GradientLegendLabelMax"
        Me.LabelNC84.Name = "LabelNC84"
        Me.TextBox_GradientLegendLabelMin.Name = "TextBox_GradientLegendLabelMin"
        Me.LabelNC85.Name = "LabelNC85"
        Me.Radio_GradientLegendLabelList.Name = "Radio_GradientLegendLabelList"
        Me.TextBox_GradientLegendLabelList.Name = "TextBox_GradientLegendLabelList"
        Me.Check_GradientLegendTitle.Name = "Check_GradientLegendTitle"
        Me.PanelNC41.Name = "PanelNC41"
        Me.Spin_GradientLegendTitleLeftMargin.Name = "Spin_GradientLegendTitleLeftMargin"
        Me.Spin_GradientLegendTitleLeftMargin.Maximum = 100000
        Me.Spin_GradientLegendTitleLeftMargin.Minimum = -100000
        Me.DropDown_GradientLegendTitleLocation.Name = "DropDown_GradientLegendTitleLocation"
        Me.DropDown_GradientLegendTitleOrientation.Name = "DropDown_GradientLegendTitleOrientation"
        Me.Combo_GradientLegendTitle.Name = "Combo_GradientLegendTitle"
        Me.Btn_GradientLegendTitleFont.Name = "Btn_GradientLegendTitleFont"
        Me.Spin_GradientLegendWidth.Name = "Spin_GradientLegendWidth"
        Me.Spin_GradientLegendWidth.Maximum = 100000
        Me.Spin_GradientLegendWidth.Minimum = -100000
        Me.Check_GradientLegendFrame.Name = "Check_GradientLegendFrame"
        Me.DropDown_GradientLegendLocation.Name = "DropDown_GradientLegendLocation"
        Me.Check_GradientLegendLabels.Name = "Check_GradientLegendLabels"
        Me.Check_ShowGradientLegend.Name = "Check_ShowGradientLegend"
        Me.Panel_NonClusteredVars.Name = "Panel_NonClusteredVars"
        Me.Spin_NonClusteredTransparencyVars.Name = "Spin_NonClusteredTransparencyVars"
        Me.Spin_NonClusteredTransparencyVars.Maximum = 100000
        Me.Spin_NonClusteredTransparencyVars.Minimum = -100000
        Me.Btn_NonClusteredFillVars.Name = "Btn_NonClusteredFillVars"
        Me.Check_NonClusteredFillVars.Name = "Check_NonClusteredFillVars"
        Me.Panel_DendroFillsVars.Name = "Panel_DendroFillsVars"
        Me.Btn_DendroFillsVars.Name = "Btn_DendroFillsVars"
        Me.Check_DendroFillVars.Name = "Check_DendroFillVars"
        Me.Panel_NonClusterLinesVars.Name = "Panel_NonClusterLinesVars"
        Me.Btn_NonClusterLinesVars.Name = "Btn_NonClusterLinesVars"
        Me.Panel_DendroLinesVars.Name = "Panel_DendroLinesVars"
        Me.Btn_DendroLinesVars.Name = "Btn_DendroLinesVars"
        Me.Check_NonClusterLinesVars.Name = "Check_NonClusterLinesVars"
        Me.Check_DendroLinesVars.Name = "Check_DendroLinesVars"
        Me.Btn_TickNumberVars.Name = "Btn_TickNumberVars"
        Me.Btn_DecimalsTickLabelsVars.Name = "Btn_DecimalsTickLabelsVars"
        Me.Combo_LabelVarsHeatmap.Name = "Combo_LabelVarsHeatmap"
        Me.Combo_LabelVarsDendro.Name = "Combo_LabelVarsDendro"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Combo_XGrid2.Name = "Combo_XGrid2"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Combo_XGrid1.Name = "Combo_XGrid1"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Combo_YGrid2.Name = "Combo_YGrid2"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Combo_YGrid1.Name = "Combo_YGrid1"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.PanelNC42.Name = "PanelNC42"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.PanelNC44.Name = "PanelNC44"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Check_GridBetweenX.Name = "Check_GridBetweenX"
        Me.PanelNC154.Name = "PanelNC154"
        Me.Btn_GridBetweenX.Name = "Btn_GridBetweenX"
        Me.Combo_XAxisMin.Name = "Combo_XAxisMin"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.PanelNC20.Name = "PanelNC20"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.PanelNC29.Name = "PanelNC29"
        Me.Label47.Name = "Label47"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.Label51.Name = "Label51"
        Me.LabelNC19.Name = "LabelNC19"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.Spin_GradientLegendTitleRightMargin.Name = "Spin_GradientLegendTitleRightMargin"
        Me.Spin_GradientLegendTitleRightMargin.Maximum = 100000
        Me.Spin_GradientLegendTitleRightMargin.Minimum = -100000
        Me.Spin_GradientLegendLabelRightMargin.Name = "Spin_GradientLegendLabelRightMargin"
        Me.Spin_GradientLegendLabelRightMargin.Maximum = 100000
        Me.Spin_GradientLegendLabelRightMargin.Minimum = -100000
        Me.LabelNC98.Name = "LabelNC98"
        Me.LabelNC96.Name = "LabelNC96"
        Me.LabelNC21.Name = "LabelNC21"
        Me.Combo_YCrossesXRight.Name = "Combo_YCrossesXRight"
        Me.Combo_YLineMax.Name = "Combo_YLineMax"
        Me.Combo_YCrossesXLeft.Name = "Combo_YCrossesXLeft"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC20.Name = "LabelNC20"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Combo_YLineMin.Name = "Combo_YLineMin"
        Me.LabelNC10.Name = "LabelNC10"
        Me.PanelNC26.Name = "PanelNC26"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.LabelNC34.Name = "LabelNC34"
        Me.PanelNC49.Name = "PanelNC49"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Combo_XLineMax.Name = "Combo_XLineMax"
        Me.Combo_XCrossesYBottom.Name = "Combo_XCrossesYBottom"
        Me.Combo_XLineMin.Name = "Combo_XLineMin"
        Me.LabelNC9.Name = "LabelNC9"
        Me.LabelNC6.Name = "LabelNC6"
        Me.Combo_XCrossesYTop.Name = "Combo_XCrossesYTop"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC16.Name = "LabelNC16"
        Me.LabelNC1.Name = "LabelNC1"
        Me.PanelNC43.Name = "PanelNC43"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Panel_NonClusteredRows.Name = "Panel_NonClusteredRows"
        Me.Spin_NonClusteredTransparencyRows.Name = "Spin_NonClusteredTransparencyRows"
        Me.Spin_NonClusteredTransparencyRows.Maximum = 100000
        Me.Spin_NonClusteredTransparencyRows.Minimum = -100000
        Me.Btn_NonClusteredFillRows.Name = "Btn_NonClusteredFillRows"
        Me.Check_NonClusteredFillRows.Name = "Check_NonClusteredFillRows"
        Me.Panel_DendroFillsRows.Name = "Panel_DendroFillsRows"
        Me.Btn_DendroFillsRows.Name = "Btn_DendroFillsRows"
        Me.Check_DendroFillRows.Name = "Check_DendroFillRows"
        Me.Panel_NonClusterLinesRows.Name = "Panel_NonClusterLinesRows"
        Me.Btn_NonClusterLinesRows.Name = "Btn_NonClusterLinesRows"
        Me.Panel_DendroLinesRows.Name = "Panel_DendroLinesRows"
        Me.Btn_DendroLinesRows.Name = "Btn_DendroLinesRows"
        Me.Check_NonClusterLinesRows.Name = "Check_NonClusterLinesRows"
        Me.Check_DendroLinesRows.Name = "Check_DendroLinesRows"
        Me.Btn_TickNumberRows.Name = "Btn_TickNumberRows"
        Me.Btn_DecimalsTickLabelsRows.Name = "Btn_DecimalsTickLabelsRows"
        Me.Combo_LabelRowsHeatmap.Name = "Combo_LabelRowsHeatmap"
        Me.Combo_LabelRowsDendro.Name = "Combo_LabelRowsDendro"
        Me.Btn_HeatmapFill.Name = "Btn_HeatmapFill"
        Me.Spin_HeatmapTransparency.Name = "Spin_HeatmapTransparency"
        Me.Spin_HeatmapTransparency.Maximum = 100000
        Me.Spin_HeatmapTransparency.Minimum = -100000
        Me.Spin_ScaleVars.Name = "Spin_ScaleVars"
        Me.Spin_ScaleVars.Maximum = 100000
        Me.Spin_ScaleVars.Minimum = -100000
        Me.Spin_ScaleRows.Name = "Spin_ScaleRows"
        Me.Spin_ScaleRows.Maximum = 100000
        Me.Spin_ScaleRows.Minimum = -100000
        '
        'TabPage_19
        '
        Me.TabPage_19.Name = "TabPage_19"
        Me.TabPage_19.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_20
        '
        Me.TabPage_20.Name = "TabPage_20"
        Me.TabPage_20.Size = New System.Drawing.Size(600, 450)
        Me.Radio_Layout6.Name = "Radio_Layout6"
        Me.Radio_Layout7.Name = "Radio_Layout7"
        Me.Radio_Layout2.Name = "Radio_Layout2"
        Me.Radio_Layout3.Name = "Radio_Layout3"
        Me.Panel_Layout7.Name = "Panel_Layout7"
        Me.Panel_Layout3.Name = "Panel_Layout3"
        Me.Panel_Layout2.Name = "Panel_Layout2"
        Me.Panel_Layout5.Name = "Panel_Layout5"
        Me.Radio_Layout5.Name = "Radio_Layout5"
        Me.Panel_Layout6.Name = "Panel_Layout6"
        Me.Radio_Layout0.Name = "Radio_Layout0"
        Me.Radio_Layout4.Name = "Radio_Layout4"
        Me.Panel_Layout1.Name = "Panel_Layout1"
        Me.Panel_Layout0.Name = "Panel_Layout0"
        Me.Radio_Layout1.Name = "Radio_Layout1"
        Me.Panel_Layout4.Name = "Panel_Layout4"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New System.Drawing.Size(600, 300)
        Me.TextBox_GradientRangeCustomMax.Name = "TextBox_GradientRangeCustomMax"
        Me.TextBox_GradientRangeCustomMin.Name = "TextBox_GradientRangeCustomMin"
        Me.Radio_GradientRangeCustom.Name = "Radio_GradientRangeCustom"
        Me.Radio_GradientRangeMinMax.Name = "Radio_GradientRangeMinMax"
        Me.Radio_GradientRangeAuto.Name = "Radio_GradientRangeAuto"
        Me.Spin_GradientResolution.Name = "Spin_GradientResolution"
        Me.Spin_GradientResolution.Maximum = 100000
        Me.Spin_GradientResolution.Minimum = -100000
        Me.Check_TrunkRows.Name = "Check_TrunkRows"
        Me.Check_TrunkVars.Name = "Check_TrunkVars"
        Me.Btn_MissingValueFill.Name = "Btn_MissingValueFill"
        Me.Spin_MissingValueTransparency.Name = "Spin_MissingValueTransparency"
        Me.Spin_MissingValueTransparency.Maximum = 100000
        Me.Spin_MissingValueTransparency.Minimum = -100000
        Me.Spin_MaxVariableClusters.Name = "Spin_MaxVariableClusters"
        Me.Spin_MaxVariableClusters.Maximum = 100000
        Me.Spin_MaxVariableClusters.Minimum = -100000
        Me.LabelNC52.Name = "LabelNC52"
        Me.Spin_NumVars.Name = "Spin_NumVars"
        Me.Spin_NumVars.Maximum = 100000
        Me.Spin_NumVars.Minimum = -100000
        Me.LabelNC73.Name = "LabelNC73"
        Me.LabelNC76.Name = "LabelNC76"
        Me.Radio_GradientLegendLabelAuto.Name = "Radio_GradientLegendLabelAuto"
        Me.Btn_HeatMapFrame.Name = "Btn_HeatMapFrame"
        Me.Check_HeatMapFrame.Name = "Check_HeatMapFrame"
        '
        '_activeTabPage
        '
        Me._activeTabPage.Name = "_activeTabPage"
        Me._activeTabPage.Size = New System.Drawing.Size(600, 450)
        Me.panelNc36.Name = "panelNc36"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.panelNc25.Name = "panelNc25"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.panelNc30.Name = "panelNc30"
        Me.panelNonClusteredRows.Name = "panelNonClusteredRows"
        Me.spinNonClusteredTransparencyRows.Name = "spinNonClusteredTransparencyRows"
        Me.spinNonClusteredTransparencyRows.Maximum = 100000
        Me.spinNonClusteredTransparencyRows.Minimum = -100000
        Me.labelNc40.Name = "labelNc40"
        Me.btnNonClusteredFillRows.Name = "btnNonClusteredFillRows"
        Me.headingUnderline1.Name = "headingUnderline1"
        Me.checkNonClusteredFillRows.Name = "checkNonClusteredFillRows"
        Me.panelDendroFillsRows.Name = "panelDendroFillsRows"
        Me.btnDendroFillsRows.Name = "btnDendroFillsRows"
        Me.checkDendroFillRows.Name = "checkDendroFillRows"
        Me.panelNc208.Name = "panelNc208"
        Me.panelNonClusterLinesRows.Name = "panelNonClusterLinesRows"
        Me.btnNonClusterLinesRows.Name = "btnNonClusterLinesRows"
        Me.panelDendroLinesRows.Name = "panelDendroLinesRows"
        Me.btnDendroLinesRows.Name = "btnDendroLinesRows"
        Me.checkNonClusterLinesRows.Name = "checkNonClusterLinesRows"
        Me.headingUnderline45.Name = "headingUnderline45"
        Me.checkDendroLinesRows.Name = "checkDendroLinesRows"
        Me.btnTickNumberRows.Name = "btnTickNumberRows"
        Me.btnDecimalsTickLabelsRows.Name = "btnDecimalsTickLabelsRows"
        Me.comboLabelRowsHeatmap.Name = "comboLabelRowsHeatmap"
        Me.comboLabelRowsDendro.Name = "comboLabelRowsDendro"
        Me.panelNc17.Name = "panelNc17"
        Me.headingUnderline9.Name = "headingUnderline9"
        Me.labelNc62.Name = "labelNc62"
        Me.panelNc9.Name = "panelNc9"
        Me.labelNc39.Name = "labelNc39"
        Me.headingUnderline4.Name = "headingUnderline4"
        Me.labelNc60.Name = "labelNc60"
        Me.labelNc78.Name = "labelNc78"
        Me.labelNc77.Name = "labelNc77"
        Me.labelNc70.Name = "labelNc70"
        Me.labelNc69.Name = "labelNc69"
        Me.panelNc60.Name = "panelNc60"
        Me.headingUnderline24.Name = "headingUnderline24"
        Me.btnHeatmapFill.Name = "btnHeatmapFill"
        Me.labelNc72.Name = "labelNc72"
        Me.spinHeatmapTransparency.Name = "spinHeatmapTransparency"
        Me.spinHeatmapTransparency.Maximum = 100000
        Me.spinHeatmapTransparency.Minimum = -100000
        Me.panelNc24.Name = "panelNc24"
        Me.spinScaleVars.Name = "spinScaleVars"
        Me.spinScaleVars.Maximum = 100000
        Me.spinScaleVars.Minimum = -100000
        Me.labelNc18.Name = "labelNc18"
        Me.spinScaleRows.Name = "spinScaleRows"
        Me.spinScaleRows.Maximum = 100000
        Me.spinScaleRows.Minimum = -100000
        '
        'tabPage19
        '
        Me.tabPage19.Name = "tabPage19"
        Me.tabPage19.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage20
        '
        Me.tabPage20.Name = "tabPage20"
        Me.tabPage20.Size = New System.Drawing.Size(600, 450)
        Me.panelNc50.Name = "panelNc50"
        Me.radioLayout6.Name = "radioLayout6"
        Me.SpinBorderLeft.Name = "SpinBorderLeft"
        Me.SpinBorderLeft.Maximum = 100000
        Me.SpinBorderLeft.Minimum = -100000
        Me.TabButton12.Name = "TabButton12"
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.TabPanel_12)
        Me.TabPage12.Controls.Add(Me.TabPanel12)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel12.Name = "TabPanel12"
        Me.TabButton15.Name = "TabButton15"
        Me.TabButton14.Name = "TabButton14"
        Me.TabButton13.Name = "TabButton13"
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.TabPanel_13)
        Me.TabPage13.Controls.Add(Me.TabPanel13)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.TabPanel_14)
        Me.TabPage14.Controls.Add(Me.TabPanel14)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.TabPanel_15)
        Me.TabPage15.Controls.Add(Me.TabPanel15)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel13.Name = "TabPanel13"
        Me.TabPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel14.Name = "TabPanel14"
        Me.TabPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel15.Name = "TabPanel15"
        Me.TabButton16.Name = "TabButton16"
        Me.TabPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel16.Name = "TabPanel16"
        Me.SpinIntTransparency.Name = "SpinIntTransparency"
        Me.SpinIntTransparency.Maximum = 100000
        Me.SpinIntTransparency.Minimum = -100000
        Me.SpinBgTransparency.Name = "SpinBgTransparency"
        Me.SpinBgTransparency.Maximum = 100000
        Me.SpinBgTransparency.Minimum = -100000
        Me.checkLegendFrame.Name = "checkLegendFrame"
        Me.btnLegendFrame.Name = "btnLegendFrame"
        Me.spinLegendTransparency.Name = "spinLegendTransparency"
        Me.spinLegendTransparency.Maximum = 100000
        Me.spinLegendTransparency.Minimum = -100000
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.checkLegendFill.Name = "checkLegendFill"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.spinLegendShiftH.Maximum = 100000
        Me.spinLegendShiftH.Minimum = -100000
        Me.spinLegendShiftV.Name = "spinLegendShiftV"
        Me.spinLegendShiftV.Maximum = 100000
        Me.spinLegendShiftV.Minimum = -100000
        Me.spinDataWidth.Name = "spinDataWidth"
        Me.spinDataWidth.Maximum = 100000
        Me.spinDataWidth.Minimum = -100000
        Me.spinDataHeight.Name = "spinDataHeight"
        Me.spinDataHeight.Maximum = 100000
        Me.spinDataHeight.Minimum = -100000
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinGLabVSpace.Maximum = 100000
        Me.spinGLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.spinVLabVSpace.Maximum = 100000
        Me.spinVLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceValue.Name = "checkLegendVSpaceValue"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.spinRLabVSpace.Maximum = 100000
        Me.spinRLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.spinLegendMargBetweenRows.Maximum = 100000
        Me.spinLegendMargBetweenRows.Minimum = -100000
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxComment.Name = "listBoxComment"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleFontGroup.Name = "btnLegendTitleFontGroup"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        '
        'tabPage1Legacy
        '
        Me.tabPage1Legacy.Name = "tabPage1Legacy"
        Me.tabPage1Legacy.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage2Legacy
        '
        Me.tabPage2Legacy.Name = "tabPage2Legacy"
        Me.tabPage2Legacy.Size = New System.Drawing.Size(600, 450)
        Me.labelSubtitle.Name = "labelSubtitle"
        '
        'tabPage7Legacy
        '
        Me.tabPage7Legacy.Name = "tabPage7Legacy"
        Me.tabPage7Legacy.Size = New System.Drawing.Size(600, 450)
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.comboYAxisMax.Name = "comboYAxisMax"
        Me.btnExNewData.Name = "btnExNewData"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.LabelNc01.Name = "LabelNc01"
        Me.ButtonOrange03.Name = "ButtonOrange03"
        Me.LabelNc04.Name = "LabelNc04"
        Me.SpinBoxNc05.Name = "SpinBoxNc05"
        Me.SpinBoxNc05.Maximum = 100000
        Me.SpinBoxNc05.Minimum = -100000
        Me.PanelNc06.Name = "PanelNc06"
        Me.HeadingLine07.Name = "HeadingLine07"
        Me.HeadingLine08.Name = "HeadingLine08"
        Me.HeadingLine09.Name = "HeadingLine09"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.PanelNc11.Name = "PanelNc11"
        Me.ButtonNc14.Name = "ButtonNc14"
        Me.CheckBoxNc16.Name = "CheckBoxNc16"
        '
        'ShapeContainer18
        '
        Me.ShapeContainer18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer18.Name = "ShapeContainer18"
        Me.ShapeContainer18.Size = New System.Drawing.Size(600, 300)
        Me.ButtonOrange19.Name = "ButtonOrange19"
        Me.ButtonNc20.Name = "ButtonNc20"
        Me.ButtonNc21.Name = "ButtonNc21"
        '
        'TabPage22
        '
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Size = New System.Drawing.Size(600, 450)
        Me.SpinBoxNc26.Name = "SpinBoxNc26"
        Me.SpinBoxNc26.Maximum = 100000
        Me.SpinBoxNc26.Minimum = -100000
        Me.SpinBoxNc28.Name = "SpinBoxNc28"
        Me.SpinBoxNc28.Maximum = 100000
        Me.SpinBoxNc28.Minimum = -100000
        Me.ButtonNc31.Name = "ButtonNc31"
        Me.SpinBoxNc32.Name = "SpinBoxNc32"
        Me.SpinBoxNc32.Maximum = 100000
        Me.SpinBoxNc32.Minimum = -100000
        Me.ComboBoxNc34.Name = "ComboBoxNc34"
        Me.ButtonNc36.Name = "ButtonNc36"
        Me.RadioButtonNc37.Name = "RadioButtonNc37"
        Me.SpinBoxNc39.Name = "SpinBoxNc39"
        Me.SpinBoxNc39.Maximum = 100000
        Me.SpinBoxNc39.Minimum = -100000
        Me.TextBoxNc40.Name = "TextBoxNc40"
        Me.TextBoxNc42.Name = "TextBoxNc42"
        Me.RadioButtonNc44.Name = "RadioButtonNc44"
        Me.TextBoxNc45.Name = "TextBoxNc45"
        Me.CheckBoxNc46.Name = "CheckBoxNc46"
        Me.SpinBoxNc48.Name = "SpinBoxNc48"
        Me.SpinBoxNc48.Maximum = 100000
        Me.SpinBoxNc48.Minimum = -100000
        Me.FormBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormBackground.Name = "FormBackground"
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(957, 790)
        Me.MainSplitter.SplitterDistance = 400
        Me.InnerSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerSplitter.Name = "InnerSplitter"
        Me.InnerSplitter.Size = New System.Drawing.Size(957, 790)
        Me.InnerSplitter.SplitterDistance = 400
        Me.AccentBorder.Name = "AccentBorder"
        Me.ContentPanel.Name = "ContentPanel"
        Me.SecondaryBorder.Name = "SecondaryBorder"
        Me.SidePanel.Name = "SidePanel"
        Me.PrimaryButton.Name = "PrimaryButton"
        Me.SecondaryButton.Name = "SecondaryButton"
        Me.AcceptButton.Name = "AcceptButton"
        Me.CancelButton.Name = "CancelButton"
        Me.ExportButton.Name = "ExportButton"
        Me.PrintButton.Name = "PrintButton"
        Me.ResetButton.Name = "ResetButton"
        Me.RefreshButton.Name = "RefreshButton"
        Me.HelpButton.Name = "HelpButton"
        Me.BrowseButton.Name = "BrowseButton"
        Me.SaveButton.Name = "SaveButton"
        Me.CloseButton.Name = "CloseButton"
        Me.MainTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabs.Name = "MainTabs"
        '
        'FirstTab
        '
        Me.FirstTab.Name = "FirstTab"
        Me.FirstTab.Size = New System.Drawing.Size(600, 450)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderPanel.Name = "HeaderPanel"
        '
        'SecondTab
        '
        Me.SecondTab.Name = "SecondTab"
        Me.SecondTab.Size = New System.Drawing.Size(600, 450)
        Me.SubHeaderPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubHeaderPanel.Name = "SubHeaderPanel"
        '
        'ThirdTab
        '
        Me.ThirdTab.Name = "ThirdTab"
        Me.ThirdTab.Size = New System.Drawing.Size(600, 450)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FooterPanel.Name = "FooterPanel"
        '
        'FourthTab
        '
        Me.FourthTab.Name = "FourthTab"
        Me.FourthTab.Size = New System.Drawing.Size(600, 450)
        Me.LeftLabelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeftLabelPanel.Name = "LeftLabelPanel"
        '
        'FifthTab
        '
        Me.FifthTab.Name = "FifthTab"
        Me.FifthTab.Size = New System.Drawing.Size(600, 450)
        Me.RightLabelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RightLabelPanel.Name = "RightLabelPanel"
        '
        'SixthTab
        '
        Me.SixthTab.Name = "SixthTab"
        Me.SixthTab.Size = New System.Drawing.Size(600, 450)
        Me.CaptionPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaptionPanel.Name = "CaptionPanel"
        '
        'SeventhTab
        '
        Me.SeventhTab.Name = "SeventhTab"
        Me.SeventhTab.Size = New System.Drawing.Size(600, 450)
        Me.NoteLabelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NoteLabelPanel.Name = "NoteLabelPanel"
        '
        'EighthTab
        '
        Me.EighthTab.Name = "EighthTab"
        Me.EighthTab.Size = New System.Drawing.Size(600, 450)
        Me.DetailLabelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailLabelPanel.Name = "DetailLabelPanel"
        '
        'NinthTab
        '
        Me.NinthTab.Name = "NinthTab"
        Me.NinthTab.Size = New System.Drawing.Size(600, 450)
        Me.ValueLabelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueLabelPanel.Name = "ValueLabelPanel"
        Me.GridPanel.Name = "GridPanel"
        Me.AccentHeaderPanel.Name = "AccentHeaderPanel"
        Me.StatusLabel.Name = "StatusLabel"
        Me.UnitLabel.Name = "UnitLabel"
        Me.TopRule.Name = "TopRule"
        Me.TopUnderline.Name = "TopUnderline"
        Me.BottomUnderline.Name = "BottomUnderline"
        Me.TitleLabel.Name = "TitleLabel"
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.DendroCombo.Name = "DendroCombo"
        Me.GroupCombo.Name = "GroupCombo"
        Me.NoteLabel.Name = "NoteLabel"
        Me.ComboBox1.Name = "ComboBox1"
        Me.CheckBox1.Name = "CheckBox1"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox4.Name = "ComboBox4"
        Me.Panel6.Name = "Panel6"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox6.Name = "ComboBox6"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Maximum = 100000
        Me.SpinBox1.Minimum = -100000
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Maximum = 100000
        Me.SpinBox2.Minimum = -100000
        Me.Label6.Name = "Label6"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox9.Name = "ComboBox9"
        Me.Label7.Name = "Label7"
        Me.Label8.Name = "Label8"
        Me.CheckBox6.Name = "CheckBox6"
        Me.ComboBox10.Name = "ComboBox10"
        Me.Label9.Name = "Label9"
        Me.Panel7.Name = "Panel7"
        Me.Label10.Name = "Label10"
        Me.Button2.Name = "Button2"
        Me.CheckBox7.Name = "CheckBox7"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox13.Name = "ComboBox13"
        Me.Label11.Name = "Label11"
        Me.Label12.Name = "Label12"
        Me.ComboBox14.Name = "ComboBox14"
        Me.Label13.Name = "Label13"
        Me.Label15.Name = "Label15"
        Me.Panel9.Name = "Panel9"
        Me.Panel10.Name = "Panel10"
        Me.ActionButton.Name = "ActionButton"
        Me.AddLineButton.Name = "AddLineButton"
        Me.ApplyButton.Name = "ApplyButton"
        Me.Axis0LabelPanel.Name = "Axis0LabelPanel"
        Me.Axis0RefPanel.Name = "Axis0RefPanel"
        Me.Axis0TickMinorPanel.Name = "Axis0TickMinorPanel"
        Me.Axis1LinePanel.Name = "Axis1LinePanel"
        Me.Axis2LabelPanel.Name = "Axis2LabelPanel"
        Me.Axis3GridMajorPanel.Name = "Axis3GridMajorPanel"
        Me.Axis3LabelPanel.Name = "Axis3LabelPanel"
        Me.Axis3RefPanel.Name = "Axis3RefPanel"
        Me.AxisTick1LineSB.Name = "AxisTick1LineSB"
        Me.AxisTick2LineSB.Name = "AxisTick2LineSB"
        Me.AxisTick3LineSB.Name = "AxisTick3LineSB"
        Me.AxisTick4LineSB.Name = "AxisTick4LineSB"
        Me.BackgroundFrameSB.Name = "BackgroundFrameSB"
        Me.btnHeatMapColors.Name = "btnHeatMapColors"
        Me.Button01.Name = "Button01"
        Me.Button02.Name = "Button02"
        Me.Button03.Name = "Button03"
        Me.Button04.Name = "Button04"
        Me.Button042.Name = "Button042"
        Me.Button05.Name = "Button05"
        Me.Button06.Name = "Button06"
        Me.Button12.Name = "Button12"
        Me.Button13.Name = "Button13"
        Me.Button14.Name = "Button14"
        Me.Button16.Name = "Button16"
        Me.Button17.Name = "Button17"
        Me.Button172.Name = "Button172"
        Me.Button18.Name = "Button18"
        Me.Button26.Name = "Button26"
        Me.Button3.Name = "Button3"
        Me.Button30.Name = "Button30"
        Me.Button302.Name = "Button302"
        Me.Button31.Name = "Button31"
        Me.Button312.Name = "Button312"
        Me.Button33.Name = "Button33"
        Me.Button34.Name = "Button34"
        Me.Button342.Name = "Button342"
        Me.Button38.Name = "Button38"
        Me.Button382.Name = "Button382"
        Me.Button39.Name = "Button39"
        Me.Button392.Name = "Button392"
        Me.Button4.Name = "Button4"
        Me.Button40.Name = "Button40"
        Me.Button5.Name = "Button5"
        Me.Button6.Name = "Button6"
        Me.Button62.Name = "Button62"
        Me.Button622.Name = "Button622"
        Me.Button63.Name = "Button63"
        Me.Button64.Name = "Button64"
        Me.Button7.Name = "Button7"
        Me.Button72.Name = "Button72"
        Me.Button8.Name = "Button8"
        Me.ButtonNc10.Name = "ButtonNc10"
        Me.ButtonNc11.Name = "ButtonNc11"
        Me.ButtonNc12.Name = "ButtonNc12"
        Me.ButtonNc13.Name = "ButtonNc13"
        Me.ButtonNc15.Name = "ButtonNc15"
        Me.ButtonNc16.Name = "ButtonNc16"
        Me.ButtonNc17.Name = "ButtonNc17"
        Me.ButtonNc18.Name = "ButtonNc18"
        Me.ButtonNc19.Name = "ButtonNc19"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.ButtonNc22.Name = "ButtonNc22"
        Me.ButtonNc23.Name = "ButtonNc23"
        Me.ButtonNc24.Name = "ButtonNc24"
        Me.ButtonNc3.Name = "ButtonNc3"
        Me.ButtonNc4.Name = "ButtonNc4"
        Me.ButtonNc5.Name = "ButtonNc5"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.ButtonNc7.Name = "ButtonNc7"
        Me.ButtonNc8.Name = "ButtonNc8"
        Me.ButtonNc9.Name = "ButtonNc9"
        Me.ButtonOrange2.Name = "ButtonOrange2"
        Me.ButtonOrange5.Name = "ButtonOrange5"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox012.Name = "CheckBox012"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox023.Name = "CheckBox023"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox072.Name = "CheckBox072"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox162.Name = "CheckBox162"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox362.Name = "CheckBox362"
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox49.Name = "CheckBox49"
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox74.Name = "CheckBox74"
        Me.CheckBox76.Name = "CheckBox76"
        Me.CheckBox78.Name = "CheckBox78"
        Me.CheckBoxNc.Name = "CheckBoxNc"
        Me.CheckBoxNc1.Name = "CheckBoxNc1"
        Me.CheckBoxNc2.Name = "CheckBoxNc2"
        Me.CheckBoxNc3.Name = "CheckBoxNc3"
        Me.CheckBoxNc4.Name = "CheckBoxNc4"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.CheckBoxNcSecond.Name = "CheckBoxNcSecond"
        Me.CheckBoxSlot29.Name = "CheckBoxSlot29"
        Me.CheckBoxSlot31.Name = "CheckBoxSlot31"
        Me.CheckBoxSlot32.Name = "CheckBoxSlot32"
        Me.CheckBoxSlot33.Name = "CheckBoxSlot33"
        Me.CheckBoxSlot38.Name = "CheckBoxSlot38"
        Me.CheckBoxSlot52.Name = "CheckBoxSlot52"
        Me.CheckedListBox19.Name = "CheckedListBox19"
        Me.CheckedListBox20.Name = "CheckedListBox20"
        Me.CheckedListBox21.Name = "CheckedListBox21"
        Me.CheckedListBox23.Name = "CheckedListBox23"
        Me.CheckedListBox24.Name = "CheckedListBox24"
        Me.CheckedListBox25.Name = "CheckedListBox25"
        Me.ClusterFillRowsPanel.Name = "ClusterFillRowsPanel"
        Me.ClusterLineRowsPanel.Name = "ClusterLineRowsPanel"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox052.Name = "ComboBox052"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox92.Name = "ComboBox92"
        Me.ComboBoxNC1.Name = "ComboBoxNC1"
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.ComboBoxNc3.Name = "ComboBoxNc3"
        Me.ComboBoxSlot23.Name = "ComboBoxSlot23"
        Me.ComboBoxSlot25.Name = "ComboBoxSlot25"
        Me.ComboBoxSlot27.Name = "ComboBoxSlot27"
        Me.ComboBoxSlot39.Name = "ComboBoxSlot39"
        Me.ComboBoxSlot41.Name = "ComboBoxSlot41"
        Me.ComboBoxSlot48.Name = "ComboBoxSlot48"
        Me.ComboBoxSlot51.Name = "ComboBoxSlot51"
        '
        'ContentSplitter
        '
        Me.ContentSplitter.Panel2.Controls.Add(Me.TabControl1)
        Me.ContentSplitter.Panel2.Controls.Add(Me.TabControlNC1)
        Me.ContentSplitter.Panel2.Controls.Add(Me.TabControlNC2)
        Me.ContentSplitter.Panel2.Controls.Add(Me.MainTabs)
        Me.ContentSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentSplitter.Name = "ContentSplitter"
        Me.ContentSplitter.Size = New System.Drawing.Size(957, 790)
        Me.ContentSplitter.SplitterDistance = 400
        Me.CopyButton.Name = "CopyButton"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.DetailPanel.Name = "DetailPanel"
        Me.EnableCheck.Name = "EnableCheck"
        Me.FilterCombo.Name = "FilterCombo"
        Me.FirstCheckBox.Name = "FirstCheckBox"
        Me.GridLine1Of0SB.Name = "GridLine1Of0SB"
        Me.GridLine2line1IsSB.Name = "GridLine2line1IsSB"
        Me.GridLine2Of0SB.Name = "GridLine2Of0SB"
        Me.GridLineAxis4MajorSB.Name = "GridLineAxis4MajorSB"
        Me.GridLineZero.Name = "GridLineZero"
        Me.GroupLabelButton.Name = "GroupLabelButton"
        Me.HeadingUnderline70.Name = "HeadingUnderline70"
        Me.HeadingUnderline88.Name = "HeadingUnderline88"
        Me.InnerPosRadio0.Name = "InnerPosRadio0"
        Me.InnerPosRadio1.Name = "InnerPosRadio1"
        Me.InnerPosRadio10.Name = "InnerPosRadio10"
        Me.InnerPosRadio12.Name = "InnerPosRadio12"
        Me.InnerPosRadio2.Name = "InnerPosRadio2"
        Me.InnerPosRadio3.Name = "InnerPosRadio3"
        Me.InnerPosRadio4.Name = "InnerPosRadio4"
        Me.InnerPosRadio5.Name = "InnerPosRadio5"
        Me.InnerPosRadio7.Name = "InnerPosRadio7"
        Me.ItemList.Name = "ItemList"
        Me.Label032.Name = "Label032"
        Me.LegendFormatButton.Name = "LegendFormatButton"
        Me.LegendFrameLineSB.Name = "LegendFrameLineSB"
        Me.LegFill2_1.Name = "LegFill2_1"
        Me.LegFill_1.Name = "LegFill_1"
        Me.LegFrameFill_1.Name = "LegFrameFill_1"
        Me.LegLineColor_1.Name = "LegLineColor_1"
        Me.LineNonClusterHorSB.Name = "LineNonClusterHorSB"
        Me.LineNonClusterVertSB.Name = "LineNonClusterVertSB"
        Me.LinePanel.Name = "LinePanel"
        Me.LineSplitButton.Name = "LineSplitButton"
        Me.LineThickness41CB.Name = "LineThickness41CB"
        Me.LineThickness41SB.Name = "LineThickness41SB"
        Me.LineX1TextBox.Name = "LineX1TextBox"
        Me.LineX2TextBox.Name = "LineX2TextBox"
        Me.LineY1TextBox.Name = "LineY1TextBox"
        Me.LineY2TextBox.Name = "LineY2TextBox"
        Me.MainPanel.Name = "MainPanel"
        Me.NextButton.Name = "NextButton"
        Me.NonClusterFillRowsPanel.Name = "NonClusterFillRowsPanel"
        Me.NonClusterLineRowsPanel.Name = "NonClusterLineRowsPanel"
        Me.OkButton.Name = "OkButton"
        Me.OptionCheckBox.Name = "OptionCheckBox"
        Me.OrangeButton.Name = "OrangeButton"
        Me.OuterPosRadio0.Name = "OuterPosRadio0"
        Me.OuterPosRadio1.Name = "OuterPosRadio1"
        Me.OuterPosRadio10.Name = "OuterPosRadio10"
        Me.OuterPosRadio11.Name = "OuterPosRadio11"
        Me.OuterPosRadio2.Name = "OuterPosRadio2"
        Me.OuterPosRadio3.Name = "OuterPosRadio3"
        Me.OuterPosRadio4.Name = "OuterPosRadio4"
        Me.OuterPosRadio5.Name = "OuterPosRadio5"
        Me.OuterPosRadio6.Name = "OuterPosRadio6"
        Me.OuterPosRadio7.Name = "OuterPosRadio7"
        Me.OuterPosRadio8.Name = "OuterPosRadio8"
        Me.OuterPosRadio9.Name = "OuterPosRadio9"
        Me.Panel012.Name = "Panel012"
        Me.Panel02.Name = "Panel02"
        Me.Panel022.Name = "Panel022"
        Me.Panel03.Name = "Panel03"
        Me.Panel032.Name = "Panel032"
        Me.Panel033.Name = "Panel033"
        Me.Panel042.Name = "Panel042"
        Me.Panel05.Name = "Panel05"
        Me.Panel052.Name = "Panel052"
        Me.Panel06.Name = "Panel06"
        Me.Panel062.Name = "Panel062"
        Me.Panel07.Name = "Panel07"
        Me.Panel08.Name = "Panel08"
        Me.Panel082.Name = "Panel082"
        Me.Panel083.Name = "Panel083"
        Me.Panel09.Name = "Panel09"
        Me.Panel092.Name = "Panel092"
        Me.Panel100.Name = "Panel100"
        Me.Panel1022.Name = "Panel1022"
        Me.Panel104.Name = "Panel104"
        Me.Panel112.Name = "Panel112"
        Me.Panel122.Name = "Panel122"
        Me.Panel132.Name = "Panel132"
        Me.Panel142.Name = "Panel142"
        Me.Panel26.Name = "Panel26"
        Me.Panel27.Name = "Panel27"
        Me.Panel29.Name = "Panel29"
        Me.Panel32.Name = "Panel32"
        Me.Panel36.Name = "Panel36"
        Me.Panel37.Name = "Panel37"
        Me.Panel98.Name = "Panel98"
        Me.PanelNc.Name = "PanelNc"
        Me.PanelNC13.Name = "PanelNC13"
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC7.Name = "PanelNC7"
        Me.PanelNcSecond.Name = "PanelNcSecond"
        Me.PanelSlot30.Name = "PanelSlot30"
        Me.PanelSlot34.Name = "PanelSlot34"
        Me.PanelSlot35.Name = "PanelSlot35"
        Me.PanelSlot54.Name = "PanelSlot54"
        Me.PreviewPictureBox.Name = "PreviewPictureBox"
        Me.PreviousButton.Name = "PreviousButton"
        Me.RadioButton02.Name = "RadioButton02"
        Me.RadioButton03.Name = "RadioButton03"
        Me.RadioButton04.Name = "RadioButton04"
        Me.RadioButton05.Name = "RadioButton05"
        Me.RadioButton06.Name = "RadioButton06"
        Me.RadioButton07.Name = "RadioButton07"
        Me.RadioButton08.Name = "RadioButton08"
        Me.RadioButton09.Name = "RadioButton09"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButtonNC1.Name = "RadioButtonNC1"
        Me.RadioButtonNC2.Name = "RadioButtonNC2"
        Me.SelectorComboBox.Name = "SelectorComboBox"
        '
        'SettingsTab
        '
        Me.SettingsTab.Name = "SettingsTab"
        Me.SettingsTab.Size = New System.Drawing.Size(600, 450)
        '
        'Shape05
        '
        Me.Shape05.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Shape05.Name = "Shape05"
        Me.Shape05.Size = New System.Drawing.Size(600, 300)
        '
        'Shape06
        '
        Me.Shape06.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Shape06.Name = "Shape06"
        Me.Shape06.Size = New System.Drawing.Size(600, 300)
        '
        'Shape07
        '
        Me.Shape07.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Shape07.Name = "Shape07"
        Me.Shape07.Size = New System.Drawing.Size(600, 300)
        '
        'Shape08
        '
        Me.Shape08.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Shape08.Name = "Shape08"
        Me.Shape08.Size = New System.Drawing.Size(600, 300)
        Me.ShowCheck.Name = "ShowCheck"
        Me.SidePanel2.Name = "SidePanel2"
        Me.SLabCustomFontCB.Name = "SLabCustomFontCB"
        Me.SLabCustomLayoutCB.Name = "SLabCustomLayoutCB"
        Me.SortCombo.Name = "SortCombo"
        Me.SourceList.Name = "SourceList"
        Me.SpinBox012.Name = "SpinBox012"
        Me.SpinBox012.Maximum = 100000
        Me.SpinBox012.Minimum = -100000
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox02.Maximum = 100000
        Me.SpinBox02.Minimum = -100000
        Me.SpinBox022.Name = "SpinBox022"
        Me.SpinBox022.Maximum = 100000
        Me.SpinBox022.Minimum = -100000
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox03.Maximum = 100000
        Me.SpinBox03.Minimum = -100000
        Me.SpinBox09.Name = "SpinBox09"
        Me.SpinBox09.Maximum = 100000
        Me.SpinBox09.Minimum = -100000
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Maximum = 100000
        Me.SpinBox12.Minimum = -100000
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox15.Maximum = 100000
        Me.SpinBox15.Minimum = -100000
        Me.SpinBox17.Name = "SpinBox17"
        Me.SpinBox17.Maximum = 100000
        Me.SpinBox17.Minimum = -100000
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox22.Maximum = 100000
        Me.SpinBox22.Minimum = -100000
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox24.Maximum = 100000
        Me.SpinBox24.Minimum = -100000
        Me.SpinBox28.Name = "SpinBox28"
        Me.SpinBox28.Maximum = 100000
        Me.SpinBox28.Minimum = -100000
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Maximum = 100000
        Me.SpinBox3.Minimum = -100000
        Me.SpinBox30.Name = "SpinBox30"
        Me.SpinBox30.Maximum = 100000
        Me.SpinBox30.Minimum = -100000
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Maximum = 100000
        Me.SpinBox4.Minimum = -100000
        Me.SpinBox86.Name = "SpinBox86"
        Me.SpinBox86.Maximum = 100000
        Me.SpinBox86.Minimum = -100000
        Me.SpinBoxGroupSymbolSize.Name = "SpinBoxGroupSymbolSize"
        Me.SpinBoxGroupSymbolSize.Maximum = 100000
        Me.SpinBoxGroupSymbolSize.Minimum = -100000
        Me.SpinBoxLegendMargin.Name = "SpinBoxLegendMargin"
        Me.SpinBoxLegendMargin.Maximum = 100000
        Me.SpinBoxLegendMargin.Minimum = -100000
        Me.SpinBoxNc.Name = "SpinBoxNc"
        Me.SpinBoxNc.Maximum = 100000
        Me.SpinBoxNc.Minimum = -100000
        Me.SpinBoxNc1.Name = "SpinBoxNc1"
        Me.SpinBoxNc1.Maximum = 100000
        Me.SpinBoxNc1.Minimum = -100000
        Me.SpinBoxNc2.Name = "SpinBoxNc2"
        Me.SpinBoxNc2.Maximum = 100000
        Me.SpinBoxNc2.Minimum = -100000
        Me.SpinBoxNc3.Name = "SpinBoxNc3"
        Me.SpinBoxNc3.Maximum = 100000
        Me.SpinBoxNc3.Minimum = -100000
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.SpinBoxNC4.Maximum = 100000
        Me.SpinBoxNC4.Minimum = -100000
        Me.SpinBoxNcFifth.Name = "SpinBoxNcFifth"
        Me.SpinBoxNcFifth.Maximum = 100000
        Me.SpinBoxNcFifth.Minimum = -100000
        Me.SpinBoxNcFourth.Name = "SpinBoxNcFourth"
        Me.SpinBoxNcFourth.Maximum = 100000
        Me.SpinBoxNcFourth.Minimum = -100000
        Me.SpinBoxNcSecond.Name = "SpinBoxNcSecond"
        Me.SpinBoxNcSecond.Maximum = 100000
        Me.SpinBoxNcSecond.Minimum = -100000
        Me.SpinBoxNcThird.Name = "SpinBoxNcThird"
        Me.SpinBoxNcThird.Maximum = 100000
        Me.SpinBoxNcThird.Minimum = -100000
        Me.SpinBoxNumRows.Name = "SpinBoxNumRows"
        Me.SpinBoxNumRows.Maximum = 100000
        Me.SpinBoxNumRows.Minimum = -100000
        Me.SpinBoxSlot1.Name = "SpinBoxSlot1"
        Me.SpinBoxSlot1.Maximum = 100000
        Me.SpinBoxSlot1.Minimum = -100000
        Me.SpinBoxSlot10.Name = "SpinBoxSlot10"
        Me.SpinBoxSlot10.Maximum = 100000
        Me.SpinBoxSlot10.Minimum = -100000
        Me.SpinBoxSlot13.Name = "SpinBoxSlot13"
        Me.SpinBoxSlot13.Maximum = 100000
        Me.SpinBoxSlot13.Minimum = -100000
        Me.SpinBoxSlot16.Name = "SpinBoxSlot16"
        Me.SpinBoxSlot16.Maximum = 100000
        Me.SpinBoxSlot16.Minimum = -100000
        Me.SpinBoxSlot18.Name = "SpinBoxSlot18"
        Me.SpinBoxSlot18.Maximum = 100000
        Me.SpinBoxSlot18.Minimum = -100000
        Me.SpinBoxSlot19.Name = "SpinBoxSlot19"
        Me.SpinBoxSlot19.Maximum = 100000
        Me.SpinBoxSlot19.Minimum = -100000
        Me.SpinBoxSlot20.Name = "SpinBoxSlot20"
        Me.SpinBoxSlot20.Maximum = 100000
        Me.SpinBoxSlot20.Minimum = -100000
        Me.SpinBoxSlot21.Name = "SpinBoxSlot21"
        Me.SpinBoxSlot21.Maximum = 100000
        Me.SpinBoxSlot21.Minimum = -100000
        Me.SpinBoxSlot22.Name = "SpinBoxSlot22"
        Me.SpinBoxSlot22.Maximum = 100000
        Me.SpinBoxSlot22.Minimum = -100000
        Me.SpinBoxSlot3.Name = "SpinBoxSlot3"
        Me.SpinBoxSlot3.Maximum = 100000
        Me.SpinBoxSlot3.Minimum = -100000
        Me.SpinBoxSlot36.Name = "SpinBoxSlot36"
        Me.SpinBoxSlot36.Maximum = 100000
        Me.SpinBoxSlot36.Minimum = -100000
        Me.SpinBoxSlot45.Name = "SpinBoxSlot45"
        Me.SpinBoxSlot45.Maximum = 100000
        Me.SpinBoxSlot45.Minimum = -100000
        Me.SpinBoxSlot47.Name = "SpinBoxSlot47"
        Me.SpinBoxSlot47.Maximum = 100000
        Me.SpinBoxSlot47.Minimum = -100000
        Me.SpinGroupSymbolSize.Name = "SpinGroupSymbolSize"
        Me.SpinGroupSymbolSize.Maximum = 100000
        Me.SpinGroupSymbolSize.Minimum = -100000
        Me.SpinLegendMarginLeft.Name = "SpinLegendMarginLeft"
        Me.SpinLegendMarginLeft.Maximum = 100000
        Me.SpinLegendMarginLeft.Minimum = -100000
        Me.SplitAction.Name = "SplitAction"
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton012.Name = "SplitButton012"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton27.Name = "SplitButton27"
        Me.SplitButton28.Name = "SplitButton28"
        Me.SplitButton32.Name = "SplitButton32"
        Me.SplitButton54.Name = "SplitButton54"
        Me.SplitButtonSecond.Name = "SplitButtonSecond"
        Me.SymbolSizeSpinBox.Name = "SymbolSizeSpinBox"
        Me.SymbolSizeSpinBox.Maximum = 100000
        Me.SymbolSizeSpinBox.Minimum = -100000
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox02.Name = "TextBox02"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox60.Name = "TextBox60"
        Me.Title1Item0CB.Name = "Title1Item0CB"
        Me.Title1Item1CB.Name = "Title1Item1CB"
        Me.Title2Item0CB.Name = "Title2Item0CB"
        Me.Title2Item1CB.Name = "Title2Item1CB"
        Me.ToolButton.Name = "ToolButton"
        Me.ubaFLegInBC.Name = "ubaFLegInBC"
        Me.ubaFLegInBL.Name = "ubaFLegInBL"
        Me.ubaFLegInBR.Name = "ubaFLegInBR"
        Me.ubaFLegInLB.Name = "ubaFLegInLB"
        Me.ubaFLegInLC.Name = "ubaFLegInLC"
        Me.ubaFLegInLT.Name = "ubaFLegInLT"
        Me.ubaFLegInPInBL.Name = "ubaFLegInPInBL"
        Me.ubaFLegInPInLB.Name = "ubaFLegInPInLB"
        Me.ubaFLegInPInLC.Name = "ubaFLegInPInLC"
        Me.ubaFLegInPInLT.Name = "ubaFLegInPInLT"
        Me.ubaFLegInPInRB.Name = "ubaFLegInPInRB"
        Me.ubaFLegInPInRC.Name = "ubaFLegInPInRC"
        Me.ubaFLegInPInTC.Name = "ubaFLegInPInTC"
        Me.ubaFLegInPInTL.Name = "ubaFLegInPInTL"
        Me.ubaFLegInPInTR.Name = "ubaFLegInPInTR"
        Me.ubaFLegInRB.Name = "ubaFLegInRB"
        Me.ubaFLegInRC.Name = "ubaFLegInRC"
        Me.ubaFLegInRT.Name = "ubaFLegInRT"
        Me.ubaFLegInTC.Name = "ubaFLegInTC"
        Me.ubaFLegInTL.Name = "ubaFLegInTL"
        Me.ubaFLegInTR.Name = "ubaFLegInTR"
        Me.VLabCustomFontPanel.Name = "VLabCustomFontPanel"
        Me.VLabCustomLengthCB.Name = "VLabCustomLengthCB"
        Me.VLabCustomLengthPanel.Name = "VLabCustomLengthPanel"
        Me.VLabCustomWidthCB.Name = "VLabCustomWidthCB"
        Me.ZoomInButton.Name = "ZoomInButton"
        Me.ZoomOutButton.Name = "ZoomOutButton"
        '
        'DblDendroFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 790)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Name = "DblDendroFrm"
        Me.ContentSplitter.Panel1.ResumeLayout(False)
        Me.ContentSplitter.Panel2.ResumeLayout(False)
        CType(Me.ContentSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentSplitter.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage_18.ResumeLayout(False)
        Me.TabPage_17.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage_5.ResumeLayout(False)
        Me.TabPage_11.ResumeLayout(False)
        Me.TabPage_10.ResumeLayout(False)
        Me.TabPage_9.ResumeLayout(False)
        Me.TabPage_6.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelFormBack1.ResumeLayout(False)
        Me._tabPanel5.ResumeLayout(False)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.ExitMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.ExitMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
