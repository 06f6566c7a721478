Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanel As RenlevoControls.PanelNC
    Friend WithEvents AltBlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents AltNcPanel As RenlevoControls.PanelNC
    Friend WithEvents NcButton As RenlevoControls.ButtonNC
    Friend WithEvents AltNcButton As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonB As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonC As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonD As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonE As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonF As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonG As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelB As RenlevoControls.PanelLabelTop
    Friend WithEvents ThirdTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelC As RenlevoControls.PanelLabelTop
    Friend WithEvents FourthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelD As RenlevoControls.PanelLabelTop
    Friend WithEvents FifthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelE As RenlevoControls.PanelLabelTop
    Friend WithEvents SixthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelF As RenlevoControls.PanelLabelTop
    Friend WithEvents SeventhTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelG As RenlevoControls.PanelLabelTop
    Friend WithEvents EighthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelH As RenlevoControls.PanelLabelTop
    Friend WithEvents MainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BlueTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents NcLabel As RenlevoControls.LabelNC
    Friend WithEvents NcLabelB As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderlineB As RenlevoControls.HeadingUnderline
    Friend WithEvents NcLabelC As RenlevoControls.LabelNC
    Friend WithEvents NcLabelD As RenlevoControls.LabelNC
    Friend WithEvents NcComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NcComboBoxB As RenlevoControls.ComboBoxNC
    Friend WithEvents NcLabelE As RenlevoControls.LabelNC
    Friend WithEvents NcPanelC As RenlevoControls.PanelNC
    Friend WithEvents NcCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxB As RenlevoControls.CheckBoxNC
    Friend WithEvents NcComboBoxC As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButtonC As RenlevoControls.ButtonNC
    Friend WithEvents NcPanelD As RenlevoControls.PanelNC
    Friend WithEvents Axis3CrossXCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis3LabelCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis3MaxHoldCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis3MinHoldCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis4Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Axis4Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Axis4Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Axis4Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Axis4Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Axis4CrossesCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis4FormatButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis4GridMajorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents Axis4GridMinorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis4GridMinorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents Axis4LabelButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis4LabelCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis4LineSplitButton As RenlevoControls.SplitButton
    Friend WithEvents Axis4LogBaseCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis4LogFormatCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis4MaxCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis4MinCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis4RefLabelButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis4RefTextButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis4ScaleCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis4TextButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis4TickButton1 As RenlevoControls.ButtonNC
    Friend WithEvents Axis4TickButton2 As RenlevoControls.ButtonNC
    Friend WithEvents Axis4TickMajorButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis4TickMajorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis4TickmarksButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis4TickmarksButton2 As RenlevoControls.ButtonNC
    Friend WithEvents Axis4TickMinorButton As RenlevoControls.ButtonNC
    Friend WithEvents Axis4TickMinorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis5GridMajorButton As RenlevoControls.SplitButton
    Friend WithEvents Axis5GridMinorButton As RenlevoControls.SplitButton
    Friend WithEvents Axis5LineButton As RenlevoControls.SplitButton
    Friend WithEvents Axis5MajorLineButton As RenlevoControls.SplitButton
    Friend WithEvents Axis5MinorLineButton As RenlevoControls.SplitButton
    Friend WithEvents BarRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents btnDataSymbols As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEdge As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendFill As RenlevoControls.ButtonNC
    Friend WithEvents btnPlotRegionEdge As RenlevoControls.ButtonNC
    Friend WithEvents btnRearXYWall As RenlevoControls.ButtonNC
    Friend WithEvents btnRearXZWall As RenlevoControls.ButtonNC
    Friend WithEvents btnRearYZWall As RenlevoControls.ButtonNC
    Friend WithEvents btnSymbolBorderColor As RenlevoControls.ButtonNC
    Friend WithEvents btnSymbolColor As RenlevoControls.ButtonNC
    Friend WithEvents btnSymbolDarkColor As RenlevoControls.ButtonNC
    Friend WithEvents btnSymbolLightColor As RenlevoControls.ButtonNC
    Friend WithEvents btnXYWallEdge As RenlevoControls.ButtonNC
    Friend WithEvents btnXZWallEdge As RenlevoControls.ButtonNC
    Friend WithEvents btnYZWallEdge As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button013 As RenlevoControls.ButtonNC
    Friend WithEvents Button014 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button022 As RenlevoControls.ButtonNC
    Friend WithEvents Button023 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button033 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button043 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button052 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button062 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button072 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button082 As RenlevoControls.ButtonNC
    Friend WithEvents Button092 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button103 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button36 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button50 As RenlevoControls.ButtonNC
    Friend WithEvents Button51 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonA As RenlevoControls.ButtonNC
    Friend WithEvents ButtonB As RenlevoControls.ButtonNC
    Friend WithEvents ButtonC As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl29 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl31 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl50 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl52 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonD As RenlevoControls.ButtonNC
    Friend WithEvents ButtonE As RenlevoControls.ButtonNC
    Friend WithEvents ButtonF As RenlevoControls.ButtonNC
    Friend WithEvents ButtonG As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot4 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox014 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox034 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedListBox46 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox47 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox48 As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmbLineValues As System.Windows.Forms.CheckedListBox
    Friend WithEvents ColorRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Combo01 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox012 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox022 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox032 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox042 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox052 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox062 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox072 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox082 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox112 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox20 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox30 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox35 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox78 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox82 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox84 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox88 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox92 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxA As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxB As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxC As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxD As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxE As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxF As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxG As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxH As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxI As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxZ As RenlevoControls.ComboBoxNC
    Friend WithEvents ContourRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents DecimalsComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ExtraActionButton As RenlevoControls.ButtonNC
    Friend WithEvents GridRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Label012 As RenlevoControls.LabelNC
    Friend WithEvents Label023 As RenlevoControls.LabelNC
    Friend WithEvents Label053 As RenlevoControls.LabelNC
    Friend WithEvents Label072 As RenlevoControls.LabelNC
    Friend WithEvents Label98 As RenlevoControls.LabelNC
    Friend WithEvents LineRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ListBox01 As RenlevoControls.ListBoxNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelControl23 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl39 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl48 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved01 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelF As RenlevoControls.PanelNC
    Friend WithEvents PanelI As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot3 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot5 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot6 As RenlevoControls.PanelNC
    Friend WithEvents pnlLineValues As RenlevoControls.PanelNC
    Friend WithEvents PointsRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio01 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio02 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio03 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio04 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio05 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot9 As RenlevoControls.RadioButtonNC
    Friend WithEvents ShadedRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Spin01 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin02 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin03 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin04 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin05 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin06 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin07 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin08 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin09 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin10 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin11 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin12 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin13 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin14 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin15 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin16 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox012 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox022 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox032 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox042 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox043 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox052 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox06 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox07 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox108 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox262 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox39 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox58 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox66 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox74 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl06 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl27 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot3 As RenlevoControls.SpinBoxNC
    Friend WithEvents Split01 As RenlevoControls.SplitButton
    Friend WithEvents Split012 As RenlevoControls.SplitButton
    Friend WithEvents Split03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton082 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton48 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton62 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton70 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot2 As RenlevoControls.SplitButton
    Friend WithEvents SplitContainer01 As System.Windows.Forms.SplitContainer
    Friend WithEvents SurfaceRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox52 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxA As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot6 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot8 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot9 As RenlevoControls.TextBoxNC
    Friend WithEvents VerticalMajorButton As RenlevoControls.ButtonNC
    Friend WithEvents VerticalMinorButton As RenlevoControls.ButtonNC
    Friend WithEvents WireframeRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents XAxisRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents YAxisRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ZAxisRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ZMaxCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents btnGradientStyle As RenlevoControls.SplitButton
    Friend WithEvents txtLineValueX1 As RenlevoControls.TextBoxNC
    Friend WithEvents txtLineValueX2 As RenlevoControls.TextBoxNC
    Friend WithEvents txtLineValueY1 As RenlevoControls.TextBoxNC
    Friend WithEvents txtLineValueY2 As RenlevoControls.TextBoxNC
    Friend WithEvents btnLineValueEdge As RenlevoControls.SplitButton
    Friend WithEvents ZMinControl As RenlevoControls.ComboBoxNC
    Friend WithEvents ZMinFormatControl As RenlevoControls.ComboBoxNC

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ZMinControl = New RenlevoControls.ComboBoxNC()
        Me.ZMinControl.Name = "ZMinControl"
        Me.ZMinFormatControl = New RenlevoControls.ComboBoxNC()
        Me.ZMinFormatControl.Name = "ZMinFormatControl"
        Me.btnLineValueEdge = New RenlevoControls.SplitButton()
        Me.btnLineValueEdge.Name = "btnLineValueEdge"
        Me.btnGradientStyle = New RenlevoControls.SplitButton()
        Me.btnGradientStyle.Name = "btnGradientStyle"
        Me.txtLineValueX1 = New RenlevoControls.TextBoxNC()
        Me.txtLineValueX1.Name = "txtLineValueX1"
        Me.txtLineValueX2 = New RenlevoControls.TextBoxNC()
        Me.txtLineValueX2.Name = "txtLineValueX2"
        Me.txtLineValueY1 = New RenlevoControls.TextBoxNC()
        Me.txtLineValueY1.Name = "txtLineValueY1"
        Me.txtLineValueY2 = New RenlevoControls.TextBoxNC()
        Me.txtLineValueY2.Name = "txtLineValueY2"
        Me._glabelSymbolSizeSpinBox = New RenlevoControls.SpinBoxNC()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me._sLabCustomLayoutCheckBox = New RenlevoControls.CheckBoxNC()
        Me._sLabelColorSourceComboBox = New RenlevoControls.ComboBoxNC()
        Me._sLabelFontButton = New RenlevoControls.ButtonNC()
        Me._sLabelFontIButton = New RenlevoControls.ButtonNC()
        Me._sLabelShiftButton = New RenlevoControls.ButtonNC()
        Me._sLabelShiftIButton = New RenlevoControls.ButtonNC()
        Me._vLabCustomFontCheckBox = New RenlevoControls.CheckBoxNC()
        Me._vLabCustomLayoutCheckBox = New RenlevoControls.CheckBoxNC()
        Me._vLabCustomLengthCheckBox = New RenlevoControls.CheckBoxNC()
        Me._vLabCustomWidthCheckBox = New RenlevoControls.CheckBoxNC()
        Me._vLabelColorSourceComboBox = New RenlevoControls.ComboBoxNC()
        Me._vLabelFontButton = New RenlevoControls.ButtonNC()
        Me._vLabelFontIButton = New RenlevoControls.ButtonNC()
        Me._vLabelLengthISpinBox = New RenlevoControls.SpinBoxNC()
        Me._vLabelLengthSpinBox = New RenlevoControls.SpinBoxNC()
        Me._vLabelShiftButton = New RenlevoControls.ButtonNC()
        Me._vLabelShiftIButton = New RenlevoControls.ButtonNC()
        Me._vLabelWidthISpinBox = New RenlevoControls.SpinBoxNC()
        Me._vLabelWidthSourceComboBox = New RenlevoControls.ComboBoxNC()
        Me._vLabelWidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.addCommentButton = New RenlevoControls.ButtonNC()
        Me.addLineButton = New RenlevoControls.ButtonNC()
        Me.addSymbolButton = New RenlevoControls.ButtonNC()
        Me.addWallsAxesToSidesButton = New RenlevoControls.ButtonNC()
        Me.AltBlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.AltNcButton = New RenlevoControls.ButtonNC()
        Me.AltNcPanel = New RenlevoControls.PanelNC()
        Me.autofitCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis3CrossXCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis3LabelCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis3MaxHoldCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis3MinHoldCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis4Button1 = New RenlevoControls.ButtonNC()
        Me.Axis4Button2 = New RenlevoControls.ButtonNC()
        Me.Axis4Button3 = New RenlevoControls.ButtonNC()
        Me.Axis4Button4 = New RenlevoControls.ButtonNC()
        Me.Axis4Button5 = New RenlevoControls.ButtonNC()
        Me.Axis4CrossesCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis4FormatButton = New RenlevoControls.ButtonNC()
        Me.Axis4GridMajorSplitButton = New RenlevoControls.SplitButton()
        Me.Axis4GridMinorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis4GridMinorSplitButton = New RenlevoControls.SplitButton()
        Me.Axis4LabelButton = New RenlevoControls.ButtonNC()
        Me.Axis4LabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis4LabelCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis4LabelPanel = New RenlevoControls.PanelNC()
        Me.Axis4LineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis4LinePanel = New RenlevoControls.PanelNC()
        Me.Axis4LineSplitButton = New RenlevoControls.SplitButton()
        Me.Axis4LogBaseCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis4LogFormatCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis4MajorGridSplitButton = New RenlevoControls.SplitButton()
        Me.Axis4MajorTickButton = New RenlevoControls.ButtonNC()
        Me.Axis4MajorTickCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis4MaxCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis4MinCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis4MinorGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis4MinorGridSplitButton = New RenlevoControls.SplitButton()
        Me.Axis4MinorTickButton = New RenlevoControls.ButtonNC()
        Me.Axis4MinorTickCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis4RefCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis4RefLabelButton = New RenlevoControls.ButtonNC()
        Me.Axis4RefPanel = New RenlevoControls.PanelNC()
        Me.Axis4RefTextButton = New RenlevoControls.ButtonNC()
        Me.Axis4ScaleCombo = New RenlevoControls.ComboBoxNC()
        Me.Axis4TextButton = New RenlevoControls.ButtonNC()
        Me.Axis4TickButton1 = New RenlevoControls.ButtonNC()
        Me.Axis4TickButton2 = New RenlevoControls.ButtonNC()
        Me.Axis4TickMajorButton = New RenlevoControls.ButtonNC()
        Me.Axis4TickMajorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis4TickmarksButton = New RenlevoControls.ButtonNC()
        Me.Axis4TickmarksButton2 = New RenlevoControls.ButtonNC()
        Me.Axis4TickMinorButton = New RenlevoControls.ButtonNC()
        Me.Axis4TickMinorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis5GridMajorButton = New RenlevoControls.SplitButton()
        Me.Axis5GridMinorButton = New RenlevoControls.SplitButton()
        Me.Axis5LineButton = New RenlevoControls.SplitButton()
        Me.Axis5MajorLineButton = New RenlevoControls.SplitButton()
        Me.Axis5MinorLineButton = New RenlevoControls.SplitButton()
        Me.backgroundFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.backgroundFillSplitButton = New RenlevoControls.SplitButton()
        Me.backgroundFrameCheckBox = New RenlevoControls.CheckBoxNC()
        Me.backgroundFrameSplitButton = New RenlevoControls.SplitButton()
        Me.BarRadio = New RenlevoControls.RadioButtonNC()
        Me.bgTransparencySpinBox = New RenlevoControls.SpinBoxNC()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.BlueTopPanel = New RenlevoControls.PanelBlueTop()
        Me.borderBottomSpinBox = New RenlevoControls.SpinBoxNC()
        Me.borderLeftSpinBox = New RenlevoControls.SpinBoxNC()
        Me.borderRightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.borderTopSpinBox = New RenlevoControls.SpinBoxNC()
        Me.BottomHeadingLine = New RenlevoControls.HeadingLine()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_AddWallsAxesToSides = New RenlevoControls.ButtonNC()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.Btn_CustomLightColor = New RenlevoControls.SplitButton()
        Me.Btn_DataSymbols = New RenlevoControls.SplitButton()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.Btn_ExNewData = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendZAxis = New RenlevoControls.ButtonNC()
        Me.Btn_FillStripsX = New RenlevoControls.SplitButton()
        Me.Btn_FillStripsY = New RenlevoControls.SplitButton()
        Me.Btn_FillStripsZ = New RenlevoControls.SplitButton()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GradientFill = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorZ = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorZ = New RenlevoControls.SplitButton()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Btn_LegendFont = New RenlevoControls.ButtonNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_LoadInteractiveWindow = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksZ = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksZ = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.Btn_RemoveWallsCenterAxes = New RenlevoControls.ButtonNC()
        Me.Btn_Reset3DOrientation = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_SurfaceLine = New RenlevoControls.SplitButton()
        Me.Btn_TitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_WallBorderBack = New RenlevoControls.SplitButton()
        Me.Btn_WallBorderCeiling = New RenlevoControls.SplitButton()
        Me.Btn_WallBorderFloor = New RenlevoControls.SplitButton()
        Me.Btn_WallBorderFront = New RenlevoControls.SplitButton()
        Me.Btn_WallBorderLeft = New RenlevoControls.SplitButton()
        Me.Btn_WallBorderRight = New RenlevoControls.SplitButton()
        Me.Btn_WallFillBack = New RenlevoControls.SplitButton()
        Me.Btn_WallFillCeiling = New RenlevoControls.SplitButton()
        Me.Btn_WallFillFLoor = New RenlevoControls.SplitButton()
        Me.Btn_WallFillFront = New RenlevoControls.SplitButton()
        Me.Btn_WallFillLeft = New RenlevoControls.SplitButton()
        Me.Btn_WallFillRight = New RenlevoControls.SplitButton()
        Me.Btn_XBackAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_XBackAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_XBackLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_XBackMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_XBackMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_XBackRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_XBackRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_XBackRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_XFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_YBackAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_YBackAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_YBackLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_YBackMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_YBackMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_YBackRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_YBackRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_YBackRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_YFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_ZFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnDataSymbols = New RenlevoControls.ButtonNC()
        Me.btnLegendEdge = New RenlevoControls.ButtonNC()
        Me.btnLegendFill = New RenlevoControls.ButtonNC()
        Me.btnPlotRegionEdge = New RenlevoControls.ButtonNC()
        Me.btnRearXYWall = New RenlevoControls.ButtonNC()
        Me.btnRearXZWall = New RenlevoControls.ButtonNC()
        Me.btnRearYZWall = New RenlevoControls.ButtonNC()
        Me.btnSymbolBorderColor = New RenlevoControls.ButtonNC()
        Me.btnSymbolColor = New RenlevoControls.ButtonNC()
        Me.btnSymbolDarkColor = New RenlevoControls.ButtonNC()
        Me.btnSymbolLightColor = New RenlevoControls.ButtonNC()
        Me.btnXYWallEdge = New RenlevoControls.ButtonNC()
        Me.btnXZWallEdge = New RenlevoControls.ButtonNC()
        Me.btnYZWallEdge = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button013 = New RenlevoControls.ButtonNC()
        Me.Button014 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button022 = New RenlevoControls.ButtonNC()
        Me.Button023 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button033 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.Button043 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button052 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button062 = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button072 = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button082 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button092 = New RenlevoControls.ButtonNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Button10 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button103 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button36 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button50 = New RenlevoControls.ButtonNC()
        Me.Button51 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.ButtonA = New RenlevoControls.ButtonNC()
        Me.ButtonB = New RenlevoControls.ButtonNC()
        Me.ButtonC = New RenlevoControls.ButtonNC()
        Me.ButtonControl13 = New RenlevoControls.ButtonNC()
        Me.ButtonControl14 = New RenlevoControls.ButtonNC()
        Me.ButtonControl19 = New RenlevoControls.ButtonNC()
        Me.ButtonControl20 = New RenlevoControls.ButtonNC()
        Me.ButtonControl29 = New RenlevoControls.ButtonNC()
        Me.ButtonControl31 = New RenlevoControls.ButtonNC()
        Me.ButtonControl50 = New RenlevoControls.ButtonNC()
        Me.ButtonControl52 = New RenlevoControls.ButtonNC()
        Me.ButtonD = New RenlevoControls.ButtonNC()
        Me.ButtonE = New RenlevoControls.ButtonNC()
        Me.ButtonF = New RenlevoControls.ButtonNC()
        Me.ButtonG = New RenlevoControls.ButtonNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot1 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot2 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot3 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot4 = New RenlevoControls.ButtonNC()
        Me.CalculateButton = New RenlevoControls.ButtonNC()
        Me.ChartControl = New Nevron.Chart.WinForm.NChartControl()
        Me.Check01 = New RenlevoControls.CheckBoxNC()
        Me.Check02 = New RenlevoControls.CheckBoxNC()
        Me.Check03 = New RenlevoControls.CheckBoxNC()
        Me.Check04 = New RenlevoControls.CheckBoxNC()
        Me.Check_Autofit = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Check_DataSymbols = New RenlevoControls.CheckBoxNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.Check_ExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExZIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_FillStripsX = New RenlevoControls.CheckBoxNC()
        Me.Check_FillStripsY = New RenlevoControls.CheckBoxNC()
        Me.Check_FillStripsZ = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridZ = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridZ = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowContourProjection = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowSurfaceGradient = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowSurfaceLines = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_SmoothGradient = New RenlevoControls.CheckBoxNC()
        Me.Check_SmoothShading = New RenlevoControls.CheckBoxNC()
        Me.Check_SurfaceLineFromGradient = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.Check_UseCustomLightColor = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_WallBack = New RenlevoControls.CheckBoxNC()
        Me.Check_WallCeiling = New RenlevoControls.CheckBoxNC()
        Me.Check_WallFloor = New RenlevoControls.CheckBoxNC()
        Me.Check_WallFront = New RenlevoControls.CheckBoxNC()
        Me.Check_WallLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_WallRight = New RenlevoControls.CheckBoxNC()
        Me.Check_XBackLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_XBackLine = New RenlevoControls.CheckBoxNC()
        Me.Check_XBackMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_XBackMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_XBackTickLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_XFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_XFrontLine = New RenlevoControls.CheckBoxNC()
        Me.Check_XFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_XFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_XFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_YBackLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_YBackLine = New RenlevoControls.CheckBoxNC()
        Me.Check_YBackMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_YBackMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_YBackTickLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_YFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_YFrontLine = New RenlevoControls.CheckBoxNC()
        Me.Check_YFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_YFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_YFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox013 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox014 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox024 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox033 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox034 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox043 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox052 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox062 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox142 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox162 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox182 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox192 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox40 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox44 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox46 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox50 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxA = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl55 = New RenlevoControls.CheckBoxNC()
        Me.CheckedListBox44 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox45 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox46 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox47 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox48 = New System.Windows.Forms.CheckedListBox()
        Me.ClearButton = New RenlevoControls.ButtonNC()
        Me.cmbLineValues = New System.Windows.Forms.CheckedListBox()
        Me.ColorRadio = New RenlevoControls.RadioButtonNC()
        Me.Combo01 = New RenlevoControls.ComboBoxNC()
        Me.Combo02 = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExXMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExXMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExZMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExZMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_ObsPerGridPt = New RenlevoControls.ComboBoxNC()
        Me.Combo_SmoothFactor = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_XBackCrossesY = New RenlevoControls.ComboBoxNC()
        Me.Combo_XBackCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.Combo_XBackLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_XFrontCrossesY = New RenlevoControls.ComboBoxNC()
        Me.Combo_XFrontCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.Combo_XFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YBackCrossesX = New RenlevoControls.ComboBoxNC()
        Me.Combo_YBackCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.Combo_YBackLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_YFrontCrossesX = New RenlevoControls.ComboBoxNC()
        Me.Combo_YFrontCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.Combo_YFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_ZAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ZAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_ZFrontCrossesX = New RenlevoControls.ComboBoxNC()
        Me.Combo_ZFrontCrossesY = New RenlevoControls.ComboBoxNC()
        Me.Combo_ZFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox012 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox022 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox032 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox042 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox052 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox062 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox072 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox082 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox112 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox20 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox30 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox35 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox78 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox82 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox84 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox88 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox92 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxA = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxB = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxC = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl18 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxD = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxE = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxF = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxG = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxH = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxI = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxZ = New RenlevoControls.ComboBoxNC()
        Me.commentAngleSpinBox = New RenlevoControls.SpinBoxNC()
        Me.commentFontButton = New RenlevoControls.ButtonNC()
        Me.commentListBox = New System.Windows.Forms.CheckedListBox()
        Me.commentShiftHSpinBox = New RenlevoControls.SpinBoxNC()
        Me.commentShiftVSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip()
        Me.contourProjectionTypeComboBox = New RenlevoControls.ComboBoxNC()
        Me.ContourRadio = New RenlevoControls.RadioButtonNC()
        Me.customLightColorSplitButton = New RenlevoControls.SplitButton()
        Me.dataHeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.dataSymbolsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.dataSymbolsSplitButton = New RenlevoControls.SplitButton()
        Me.dataWidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.DecimalsComboBox = New RenlevoControls.ComboBoxNC()
        Me.deleteCommentButton = New RenlevoControls.ButtonNC()
        Me.deleteLineButton = New RenlevoControls.ButtonNC()
        Me.deleteSymbolButton = New RenlevoControls.ButtonNC()
        Me.dimDepthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.dimHeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.dimWidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.drawOrderListBox = New RenlevoControls.ListBoxNC()
        Me.DropDown_ContourProjectionType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LightingScheme = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseZ = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatZ = New RenlevoControls.ComboBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleZ = New RenlevoControls.ComboBoxNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_SurfaceLineType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.EighthTabPage = New System.Windows.Forms.TabPage()
        Me.exActualSizeCheckBox = New RenlevoControls.CheckBoxNC()
        Me.exHideButton = New RenlevoControls.ButtonNC()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.exNewDataButton = New RenlevoControls.ButtonNC()
        Me.exNumPointsSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.extendXAxisButton = New RenlevoControls.ButtonNC()
        Me.extendYAxisButton = New RenlevoControls.ButtonNC()
        Me.extendZAxisButton = New RenlevoControls.ButtonNC()
        Me.ExtraActionButton = New RenlevoControls.ButtonNC()
        Me.extraLinesListBox = New System.Windows.Forms.CheckedListBox()
        Me.extraSymbolsListBox = New System.Windows.Forms.CheckedListBox()
        Me.extraTabPage2 = New System.Windows.Forms.TabPage()
        Me.extraTabPage7 = New System.Windows.Forms.TabPage()
        Me.exXIntsOnlyCheckBox = New RenlevoControls.CheckBoxNC()
        Me.exXMaxComboBox = New RenlevoControls.ComboBoxNC()
        Me.exXMinComboBox = New RenlevoControls.ComboBoxNC()
        Me.exYIntsOnlyCheckBox = New RenlevoControls.CheckBoxNC()
        Me.exYMaxComboBox = New RenlevoControls.ComboBoxNC()
        Me.exYMinComboBox = New RenlevoControls.ComboBoxNC()
        Me.exZIntsOnlyCheckBox = New RenlevoControls.CheckBoxNC()
        Me.exZMaxComboBox = New RenlevoControls.ComboBoxNC()
        Me.exZMinComboBox = New RenlevoControls.ComboBoxNC()
        Me.FifthTabPage = New System.Windows.Forms.TabPage()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.fillStripsTransparencyXSpinBox = New RenlevoControls.SpinBoxNC()
        Me.fillStripsTransparencyYSpinBox = New RenlevoControls.SpinBoxNC()
        Me.fillStripsTransparencyZSpinBox = New RenlevoControls.SpinBoxNC()
        Me.fillStripsXCheckBox = New RenlevoControls.CheckBoxNC()
        Me.fillStripsXSplitButton = New RenlevoControls.SplitButton()
        Me.fillStripsYCheckBox = New RenlevoControls.CheckBoxNC()
        Me.fillStripsYSplitButton = New RenlevoControls.SplitButton()
        Me.fillStripsZCheckBox = New RenlevoControls.CheckBoxNC()
        Me.fillStripsZSplitButton = New RenlevoControls.SplitButton()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.FourthTabPage = New System.Windows.Forms.TabPage()
        Me.glabelFontButton = New RenlevoControls.ButtonNC()
        Me.gradientFillSplitButton = New RenlevoControls.SplitButton()
        Me.gradientResolutionSpinBox = New RenlevoControls.SpinBoxNC()
        Me.gradientTransparencySpinBox = New RenlevoControls.SpinBoxNC()
        Me.GraphPanel = New RenlevoControls.PanelNC()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.gridMajorHSplitButton = New RenlevoControls.SplitButton()
        Me.gridMajorVSplitButton = New RenlevoControls.SplitButton()
        Me.gridMajorZSplitButton = New RenlevoControls.SplitButton()
        Me.gridMinorHSplitButton = New RenlevoControls.SplitButton()
        Me.gridMinorVSplitButton = New RenlevoControls.SplitButton()
        Me.gridMinorZSplitButton = New RenlevoControls.SplitButton()
        Me.GridRadio = New RenlevoControls.RadioButtonNC()
        Me.HeadingLine = New RenlevoControls.HeadingLine()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline49 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline53 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline55 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline66 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline68 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline69 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline70 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline71 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline72 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineB = New RenlevoControls.HeadingUnderline()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputButton = New RenlevoControls.ButtonNC()
        Me.interiorFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.interiorFillSplitButton = New RenlevoControls.SplitButton()
        Me.interiorTransparencySpinBox = New RenlevoControls.SpinBoxNC()
        Me.Label012 = New RenlevoControls.LabelNC()
        Me.Label023 = New RenlevoControls.LabelNC()
        Me.Label053 = New RenlevoControls.LabelNC()
        Me.Label072 = New RenlevoControls.LabelNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.label104 = New RenlevoControls.LabelNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.label153 = New RenlevoControls.LabelNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.label169 = New RenlevoControls.LabelNC()
        Me.Label170 = New RenlevoControls.LabelNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.Label203 = New RenlevoControls.LabelNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.label215 = New RenlevoControls.LabelNC()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.label221 = New RenlevoControls.LabelNC()
        Me.label222 = New RenlevoControls.LabelNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.label230 = New RenlevoControls.LabelNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.label47 = New RenlevoControls.LabelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.label50 = New RenlevoControls.LabelNC()
        Me.label51 = New RenlevoControls.LabelNC()
        Me.Label98 = New RenlevoControls.LabelNC()
        Me.LabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.labelNC1 = New RenlevoControls.LabelNC()
        Me.labelNC10 = New RenlevoControls.LabelNC()
        Me.LabelNC100 = New RenlevoControls.LabelNC()
        Me.LabelNC101 = New RenlevoControls.LabelNC()
        Me.LabelNC102 = New RenlevoControls.LabelNC()
        Me.labelNC103 = New RenlevoControls.LabelNC()
        Me.labelNC104 = New RenlevoControls.LabelNC()
        Me.labelNC105 = New RenlevoControls.LabelNC()
        Me.labelNC106 = New RenlevoControls.LabelNC()
        Me.labelNC107 = New RenlevoControls.LabelNC()
        Me.labelNC108 = New RenlevoControls.LabelNC()
        Me.labelNC109 = New RenlevoControls.LabelNC()
        Me.labelNC11 = New RenlevoControls.LabelNC()
        Me.labelNC110 = New RenlevoControls.LabelNC()
        Me.labelNC111 = New RenlevoControls.LabelNC()
        Me.labelNC112 = New RenlevoControls.LabelNC()
        Me.labelNC113 = New RenlevoControls.LabelNC()
        Me.labelNC114 = New RenlevoControls.LabelNC()
        Me.labelNC115 = New RenlevoControls.LabelNC()
        Me.labelNC116 = New RenlevoControls.LabelNC()
        Me.labelNC117 = New RenlevoControls.LabelNC()
        Me.labelNC118 = New RenlevoControls.LabelNC()
        Me.labelNC119 = New RenlevoControls.LabelNC()
        Me.labelNC12 = New RenlevoControls.LabelNC()
        Me.labelNC120 = New RenlevoControls.LabelNC()
        Me.labelNC121 = New RenlevoControls.LabelNC()
        Me.labelNC122 = New RenlevoControls.LabelNC()
        Me.labelNC123 = New RenlevoControls.LabelNC()
        Me.labelNC124 = New RenlevoControls.LabelNC()
        Me.labelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC14 = New RenlevoControls.LabelNC()
        Me.labelNC15 = New RenlevoControls.LabelNC()
        Me.labelNC16 = New RenlevoControls.LabelNC()
        Me.labelNC17 = New RenlevoControls.LabelNC()
        Me.labelNC18 = New RenlevoControls.LabelNC()
        Me.labelNC19 = New RenlevoControls.LabelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.labelNC20 = New RenlevoControls.LabelNC()
        Me.labelNC21 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.labelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.labelNC32 = New RenlevoControls.LabelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.labelNC34 = New RenlevoControls.LabelNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.LabelNC38 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.labelNC4 = New RenlevoControls.LabelNC()
        Me.labelNC41 = New RenlevoControls.LabelNC()
        Me.labelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC43 = New RenlevoControls.LabelNC()
        Me.LabelNC44 = New RenlevoControls.LabelNC()
        Me.labelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC46 = New RenlevoControls.LabelNC()
        Me.LabelNC47 = New RenlevoControls.LabelNC()
        Me.LabelNC48 = New RenlevoControls.LabelNC()
        Me.LabelNC49 = New RenlevoControls.LabelNC()
        Me.labelNC5 = New RenlevoControls.LabelNC()
        Me.LabelNC50 = New RenlevoControls.LabelNC()
        Me.LabelNC51 = New RenlevoControls.LabelNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.LabelNC53 = New RenlevoControls.LabelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.LabelNC55 = New RenlevoControls.LabelNC()
        Me.labelNC56 = New RenlevoControls.LabelNC()
        Me.LabelNC57 = New RenlevoControls.LabelNC()
        Me.labelNC58 = New RenlevoControls.LabelNC()
        Me.LabelNC59 = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.LabelNC64 = New RenlevoControls.LabelNC()
        Me.labelNC65 = New RenlevoControls.LabelNC()
        Me.labelNC66 = New RenlevoControls.LabelNC()
        Me.labelNC67 = New RenlevoControls.LabelNC()
        Me.labelNC68 = New RenlevoControls.LabelNC()
        Me.labelNC69 = New RenlevoControls.LabelNC()
        Me.labelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC71 = New RenlevoControls.LabelNC()
        Me.labelNC72 = New RenlevoControls.LabelNC()
        Me.labelNC73 = New RenlevoControls.LabelNC()
        Me.labelNC74 = New RenlevoControls.LabelNC()
        Me.labelNC76 = New RenlevoControls.LabelNC()
        Me.labelNC77 = New RenlevoControls.LabelNC()
        Me.labelNC78 = New RenlevoControls.LabelNC()
        Me.labelNC79 = New RenlevoControls.LabelNC()
        Me.labelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC80 = New RenlevoControls.LabelNC()
        Me.labelNC81 = New RenlevoControls.LabelNC()
        Me.labelNC82 = New RenlevoControls.LabelNC()
        Me.labelNC83 = New RenlevoControls.LabelNC()
        Me.LabelNC84 = New RenlevoControls.LabelNC()
        Me.LabelNC85 = New RenlevoControls.LabelNC()
        Me.LabelNC86 = New RenlevoControls.LabelNC()
        Me.LabelNC87 = New RenlevoControls.LabelNC()
        Me.LabelNC88 = New RenlevoControls.LabelNC()
        Me.LabelNC89 = New RenlevoControls.LabelNC()
        Me.labelNC9 = New RenlevoControls.LabelNC()
        Me.LabelNC90 = New RenlevoControls.LabelNC()
        Me.LabelNC91 = New RenlevoControls.LabelNC()
        Me.LabelNC92 = New RenlevoControls.LabelNC()
        Me.LabelNC93 = New RenlevoControls.LabelNC()
        Me.LabelNC94 = New RenlevoControls.LabelNC()
        Me.LabelNC95 = New RenlevoControls.LabelNC()
        Me.LabelNC96 = New RenlevoControls.LabelNC()
        Me.LabelNC97 = New RenlevoControls.LabelNC()
        Me.LabelNC98 = New RenlevoControls.LabelNC()
        Me.LabelNC99 = New RenlevoControls.LabelNC()
        Me.LeftHeadingLine = New RenlevoControls.HeadingLine()
        Me.legend2ComboBox = New RenlevoControls.ComboBoxNC()
        Me.legend2FontButton = New RenlevoControls.ButtonNC()
        Me.legend2ShiftButton = New RenlevoControls.ButtonNC()
        Me.legendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LegendComboBox = New RenlevoControls.ComboBoxNC()
        Me.legendDispSymGroupComboBox = New RenlevoControls.ComboBoxNC()
        Me.legendDispSymRefSymComboBox = New RenlevoControls.ComboBoxNC()
        Me.legendEntryOrderComboBox = New RenlevoControls.ComboBoxNC()
        Me.legendExtraLinesListBox = New System.Windows.Forms.CheckedListBox()
        Me.legendExtraSymbolsListBox = New System.Windows.Forms.CheckedListBox()
        Me.LegendFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LegendFillSplitButton = New RenlevoControls.SplitButton()
        Me.legendFontButton = New RenlevoControls.ButtonNC()
        Me.LegendFrameCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LegendFrameSplitButton = New RenlevoControls.SplitButton()
        Me.legendMarginBottomSpinBox = New RenlevoControls.SpinBoxNC()
        Me.legendMarginLeftSpinBox = New RenlevoControls.SpinBoxNC()
        Me.legendMarginRightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.legendMargSymTextSpinBox = New RenlevoControls.SpinBoxNC()
        Me.legendNewColRefSymCheckBox = New RenlevoControls.CheckBoxNC()
        Me.legendNewColValueCheckBox = New RenlevoControls.CheckBoxNC()
        Me.legendShiftButton = New RenlevoControls.ButtonNC()
        Me.legendShowTitle2CheckBox = New RenlevoControls.CheckBoxNC()
        Me.legendShowTitleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.legendSymbolDisplayCheckBox = New RenlevoControls.CheckBoxNC()
        Me.legendTitleFontRefSymButton = New RenlevoControls.ButtonNC()
        Me.legendTitleFontValueButton = New RenlevoControls.ButtonNC()
        Me.legendTitleLayoutRefSymButton = New RenlevoControls.ButtonNC()
        Me.legendTitleLayoutValueButton = New RenlevoControls.ButtonNC()
        Me.legendTitleRefSymCheckBox = New RenlevoControls.CheckBoxNC()
        Me.legendTitleRefSymTextBox = New RenlevoControls.TextBoxNC()
        Me.legendTitleValueCheckBox = New RenlevoControls.CheckBoxNC()
        Me.legendTitleValueTextBox = New RenlevoControls.TextBoxNC()
        Me.LegendTransparencySpinBox = New RenlevoControls.SpinBoxNC()
        Me.legendUseSizeGroupComboBox = New RenlevoControls.ComboBoxNC()
        Me.legendUseSizeRefSymComboBox = New RenlevoControls.ComboBoxNC()
        Me.legendVSpaceRefSymCheckBox = New RenlevoControls.CheckBoxNC()
        Me.legendVSpaceValueCheckBox = New RenlevoControls.CheckBoxNC()
        Me.legMargInBetweenColumnsSpinBox = New RenlevoControls.SpinBoxNC()
        Me.legMargInBottomSpinBox = New RenlevoControls.SpinBoxNC()
        Me.legMargInLeftSpinBox = New RenlevoControls.SpinBoxNC()
        Me.legMargInRightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.legMargInTopSpinBox = New RenlevoControls.SpinBoxNC()
        Me.lightingSchemeComboBox = New RenlevoControls.ComboBoxNC()
        Me.LineRadio = New RenlevoControls.RadioButtonNC()
        Me.ListBox01 = New RenlevoControls.ListBoxNC()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.loadInteractiveWindowButton = New RenlevoControls.ButtonNC()
        Me.logBaseXComboBox = New RenlevoControls.ComboBoxNC()
        Me.logBaseYComboBox = New RenlevoControls.ComboBoxNC()
        Me.logBaseZComboBox = New RenlevoControls.ComboBoxNC()
        Me.logFormatXComboBox = New RenlevoControls.ComboBoxNC()
        Me.logFormatYComboBox = New RenlevoControls.ComboBoxNC()
        Me.logFormatZComboBox = New RenlevoControls.ComboBoxNC()
        Me.ltabPage1 = New System.Windows.Forms.TabPage()
        Me.LTabPage2 = New System.Windows.Forms.TabPage()
        Me.ltabPage3 = New System.Windows.Forms.TabPage()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.MainToolTip = New System.Windows.Forms.ToolTip()
        Me.majorGridXCheckBox = New RenlevoControls.CheckBoxNC()
        Me.majorGridYCheckBox = New RenlevoControls.CheckBoxNC()
        Me.majorGridZCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.minorGridXCheckBox = New RenlevoControls.CheckBoxNC()
        Me.minorGridYCheckBox = New RenlevoControls.CheckBoxNC()
        Me.minorGridZCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NcButton = New RenlevoControls.ButtonNC()
        Me.NcButtonC = New RenlevoControls.ButtonNC()
        Me.NcCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxB = New RenlevoControls.CheckBoxNC()
        Me.NcComboBox = New RenlevoControls.ComboBoxNC()
        Me.NcComboBoxB = New RenlevoControls.ComboBoxNC()
        Me.NcComboBoxC = New RenlevoControls.ComboBoxNC()
        Me.NChartControl1 = New Nevron.Chart.WinForm.NChartControl()
        Me.NcLabel = New RenlevoControls.LabelNC()
        Me.NcLabelB = New RenlevoControls.LabelNC()
        Me.NcLabelC = New RenlevoControls.LabelNC()
        Me.NcLabelD = New RenlevoControls.LabelNC()
        Me.NcLabelE = New RenlevoControls.LabelNC()
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.NcPanelC = New RenlevoControls.PanelNC()
        Me.NcPanelD = New RenlevoControls.PanelNC()
        Me.NotesTextBox = New System.Windows.Forms.RichTextBox()
        Me.numberMajorTicksXButton = New RenlevoControls.ButtonNC()
        Me.numberMajorTicksYButton = New RenlevoControls.ButtonNC()
        Me.numberMajorTicksZButton = New RenlevoControls.ButtonNC()
        Me.numberMinorTicksXButton = New RenlevoControls.ButtonNC()
        Me.numberMinorTicksYButton = New RenlevoControls.ButtonNC()
        Me.numberMinorTicksZButton = New RenlevoControls.ButtonNC()
        Me.numGradientZonesSpinBox = New RenlevoControls.SpinBoxNC()
        Me.numLegendColumnsComboBox = New RenlevoControls.ComboBoxNC()
        Me.obsPerGridPtComboBox = New RenlevoControls.ComboBoxNC()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.OptionsSplitButton = New RenlevoControls.SplitButton()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonB = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonC = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonD = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonE = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonF = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonG = New RenlevoControls.ButtonOrange()
        Me.OverlayCheckBox = New RenlevoControls.CheckBoxNC()
        Me.paintDownButton = New RenlevoControls.ButtonNC()
        Me.paintFirstButton = New RenlevoControls.ButtonNC()
        Me.paintLastButton = New RenlevoControls.ButtonNC()
        Me.paintUpButton = New RenlevoControls.ButtonNC()
        Me.Panel014 = New RenlevoControls.PanelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel023 = New RenlevoControls.PanelNC()
        Me.Panel025 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel043 = New RenlevoControls.PanelNC()
        Me.Panel052 = New RenlevoControls.PanelNC()
        Me.Panel062 = New RenlevoControls.PanelNC()
        Me.Panel063 = New RenlevoControls.PanelNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.panel14 = New RenlevoControls.PanelNC()
        Me.panel15 = New RenlevoControls.PanelNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Panel31 = New RenlevoControls.PanelNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.Panel35 = New RenlevoControls.PanelNC()
        Me.Panel38 = New RenlevoControls.PanelNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Panel41 = New RenlevoControls.PanelNC()
        Me.Panel49 = New RenlevoControls.PanelNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.Panel54 = New RenlevoControls.PanelNC()
        Me.Panel542 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel60 = New RenlevoControls.PanelNC()
        Me.Panel68 = New RenlevoControls.PanelNC()
        Me.panel7 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.PanelControl23 = New RenlevoControls.PanelNC()
        Me.PanelControl24 = New RenlevoControls.PanelNC()
        Me.PanelControl26 = New RenlevoControls.PanelNC()
        Me.PanelControl28 = New RenlevoControls.PanelNC()
        Me.PanelControl30 = New RenlevoControls.PanelNC()
        Me.PanelControl39 = New RenlevoControls.PanelNC()
        Me.PanelControl48 = New RenlevoControls.PanelNC()
        Me.PanelControl49 = New RenlevoControls.PanelNC()
        Me.PanelControl51 = New RenlevoControls.PanelNC()
        Me.PanelCurved01 = New RenlevoControls.PanelCurvedNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.PanelF = New RenlevoControls.PanelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelI = New RenlevoControls.PanelNC()
        Me.panelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.panelNC101 = New RenlevoControls.PanelNC()
        Me.PanelNC102 = New RenlevoControls.PanelNC()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.panelNC111 = New RenlevoControls.PanelNC()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.panelNC118 = New RenlevoControls.PanelNC()
        Me.PanelNC119 = New RenlevoControls.PanelNC()
        Me.panelNC12 = New RenlevoControls.PanelNC()
        Me.PanelNC127 = New RenlevoControls.PanelNC()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.PanelNC129 = New RenlevoControls.PanelNC()
        Me.panelNC130 = New RenlevoControls.PanelNC()
        Me.PanelNC131 = New RenlevoControls.PanelNC()
        Me.panelNC134 = New RenlevoControls.PanelNC()
        Me.panelNC135 = New RenlevoControls.PanelNC()
        Me.panelNC139 = New RenlevoControls.PanelNC()
        Me.panelNC14 = New RenlevoControls.PanelNC()
        Me.panelNC140 = New RenlevoControls.PanelNC()
        Me.panelNC143 = New RenlevoControls.PanelNC()
        Me.panelNC144 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.panelNC159 = New RenlevoControls.PanelNC()
        Me.panelNC16 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.panelNC18 = New RenlevoControls.PanelNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.panelNC20 = New RenlevoControls.PanelNC()
        Me.panelNC21 = New RenlevoControls.PanelNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.panelNC25 = New RenlevoControls.PanelNC()
        Me.panelNC26 = New RenlevoControls.PanelNC()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.panelNC29 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.panelNC30 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.panelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.panelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.panelNC39 = New RenlevoControls.PanelNC()
        Me.panelNC4 = New RenlevoControls.PanelNC()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.panelNC41 = New RenlevoControls.PanelNC()
        Me.panelNC42 = New RenlevoControls.PanelNC()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.panelNC44 = New RenlevoControls.PanelNC()
        Me.panelNC45 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.panelNC49 = New RenlevoControls.PanelNC()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.panelNC50 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.PanelNC55 = New RenlevoControls.PanelNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.panelNC57 = New RenlevoControls.PanelNC()
        Me.panelNC58 = New RenlevoControls.PanelNC()
        Me.panelNC59 = New RenlevoControls.PanelNC()
        Me.panelNC6 = New RenlevoControls.PanelNC()
        Me.panelNC60 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.panelNC62 = New RenlevoControls.PanelNC()
        Me.panelNC63 = New RenlevoControls.PanelNC()
        Me.panelNC64 = New RenlevoControls.PanelNC()
        Me.panelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.PanelNC67 = New RenlevoControls.PanelNC()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.PanelNC73 = New RenlevoControls.PanelNC()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.PanelNC83 = New RenlevoControls.PanelNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.PanelNC95 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.PanelSlot3 = New RenlevoControls.PanelNC()
        Me.PanelSlot5 = New RenlevoControls.PanelNC()
        Me.PanelSlot6 = New RenlevoControls.PanelNC()
        Me.perspective3DElevationSpinBox = New RenlevoControls.SpinBoxNC()
        Me.perspectiveAngle3DSpinBox = New RenlevoControls.SpinBoxNC()
        Me.PlotButton = New RenlevoControls.ButtonNC()
        Me.PlotPanel2 = New RenlevoControls.PanelNC()
        Me.pnlLineValues = New RenlevoControls.PanelNC()
        Me.PointsRadio = New RenlevoControls.RadioButtonNC()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Radio01 = New RenlevoControls.RadioButtonNC()
        Me.Radio02 = New RenlevoControls.RadioButtonNC()
        Me.Radio03 = New RenlevoControls.RadioButtonNC()
        Me.Radio04 = New RenlevoControls.RadioButtonNC()
        Me.Radio05 = New RenlevoControls.RadioButtonNC()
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
        Me.radio2D = New RenlevoControls.RadioButtonNC()
        Me.radio3 = New RenlevoControls.RadioButtonNC()
        Me.radio3D = New RenlevoControls.RadioButtonNC()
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
        Me.Radio_2D = New RenlevoControls.RadioButtonNC()
        Me.Radio_3 = New RenlevoControls.RadioButtonNC()
        Me.Radio_3D = New RenlevoControls.RadioButtonNC()
        Me.Radio_4 = New RenlevoControls.RadioButtonNC()
        Me.Radio_5 = New RenlevoControls.RadioButtonNC()
        Me.Radio_6 = New RenlevoControls.RadioButtonNC()
        Me.Radio_7 = New RenlevoControls.RadioButtonNC()
        Me.Radio_8 = New RenlevoControls.RadioButtonNC()
        Me.Radio_9 = New RenlevoControls.RadioButtonNC()
        Me.Radio_GradientZonesAxis = New RenlevoControls.RadioButtonNC()
        Me.Radio_GradientZonesNumber = New RenlevoControls.RadioButtonNC()
        Me.Radio_GradientZonesStops = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot9 = New RenlevoControls.RadioButtonNC()
        Me.radioGradientZonesAxis = New RenlevoControls.RadioButtonNC()
        Me.radioGradientZonesNumber = New RenlevoControls.RadioButtonNC()
        Me.radioGradientZonesStops = New RenlevoControls.RadioButtonNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.refLineSplitButton = New RenlevoControls.SplitButton()
        Me.refSymSplitButton = New RenlevoControls.SplitButton()
        Me.removeWallsCenterAxesButton = New RenlevoControls.ButtonNC()
        Me.RenderWorker = New System.ComponentModel.BackgroundWorker()
        Me.reset3DOrientationButton = New RenlevoControls.ButtonNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.RightHeadingLine = New RenlevoControls.HeadingLine()
        Me.rLabVSpaceSpinBox = New RenlevoControls.SpinBoxNC()
        Me.rotation3DSpinBox = New RenlevoControls.SpinBoxNC()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.scaleXComboBox = New RenlevoControls.ComboBoxNC()
        Me.scaleYComboBox = New RenlevoControls.ComboBoxNC()
        Me.scaleZComboBox = New RenlevoControls.ComboBoxNC()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeventhTabPage = New System.Windows.Forms.TabPage()
        Me.ShadedRadio = New RenlevoControls.RadioButtonNC()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.showContourProjectionCheckBox = New RenlevoControls.CheckBoxNC()
        Me.showSurfaceGradientCheckBox = New RenlevoControls.CheckBoxNC()
        Me.showSurfaceLinesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.SideSplitter = New System.Windows.Forms.SplitContainer()
        Me.SixthTabPage = New System.Windows.Forms.TabPage()
        Me.sLabCustomFontCheckBox = New RenlevoControls.CheckBoxNC()
        Me.sLabelCustomSizeCheckBox = New RenlevoControls.CheckBoxNC()
        Me.sLabelSymbolSizeISpinBox = New RenlevoControls.SpinBoxNC()
        Me.sLabelSymbolSizeSpinBox = New RenlevoControls.SpinBoxNC()
        Me.smoothFactorComboBox = New RenlevoControls.ComboBoxNC()
        Me.smoothGradientCheckBox = New RenlevoControls.CheckBoxNC()
        Me.smoothShadingCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Spin01 = New RenlevoControls.SpinBoxNC()
        Me.Spin02 = New RenlevoControls.SpinBoxNC()
        Me.Spin03 = New RenlevoControls.SpinBoxNC()
        Me.Spin04 = New RenlevoControls.SpinBoxNC()
        Me.Spin05 = New RenlevoControls.SpinBoxNC()
        Me.Spin06 = New RenlevoControls.SpinBoxNC()
        Me.Spin07 = New RenlevoControls.SpinBoxNC()
        Me.Spin08 = New RenlevoControls.SpinBoxNC()
        Me.Spin09 = New RenlevoControls.SpinBoxNC()
        Me.Spin10 = New RenlevoControls.SpinBoxNC()
        Me.Spin11 = New RenlevoControls.SpinBoxNC()
        Me.Spin12 = New RenlevoControls.SpinBoxNC()
        Me.Spin13 = New RenlevoControls.SpinBoxNC()
        Me.Spin14 = New RenlevoControls.SpinBoxNC()
        Me.Spin15 = New RenlevoControls.SpinBoxNC()
        Me.Spin16 = New RenlevoControls.SpinBoxNC()
        Me.Spin17 = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DElevation = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DPerspectiveAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DRotation = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DViewerRotation = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DZoom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DimDepth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DimHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DimWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_ExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.Spin_FillStripsTransparencyX = New RenlevoControls.SpinBoxNC()
        Me.Spin_FillStripsTransparencyY = New RenlevoControls.SpinBoxNC()
        Me.Spin_FillStripsTransparencyZ = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_GradientResolution = New RenlevoControls.SpinBoxNC()
        Me.Spin_GradientTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumGradientZones = New RenlevoControls.SpinBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallTransparencyBack = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallTransparencyCeiling = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallTransparencyFloor = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallTransparencyFront = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallTransparencyLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallTransparencyRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallWidthBack = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallWidthCeiling = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallWidthFloor = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallWidthFront = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallWidthLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_WallWidthRight = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox012 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox022 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox032 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox042 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox043 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox052 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox07 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox108 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox262 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox39 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox58 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox66 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox74 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl06 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl27 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot3 = New RenlevoControls.SpinBoxNC()
        Me.Split01 = New RenlevoControls.SplitButton()
        Me.Split012 = New RenlevoControls.SplitButton()
        Me.Split02 = New RenlevoControls.SplitButton()
        Me.Split03 = New RenlevoControls.SplitButton()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton07 = New RenlevoControls.SplitButton()
        Me.SplitButton08 = New RenlevoControls.SplitButton()
        Me.SplitButton082 = New RenlevoControls.SplitButton()
        Me.SplitButton09 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton36 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton48 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton62 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton70 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot1 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot2 = New RenlevoControls.SplitButton()
        Me.SplitContainer01 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.SurfaceCheckBox = New RenlevoControls.CheckBoxNC()
        Me.surfaceLineFromGradientCheckBox = New RenlevoControls.CheckBoxNC()
        Me.surfaceLineSplitButton = New RenlevoControls.SplitButton()
        Me.surfaceLineTypeComboBox = New RenlevoControls.ComboBoxNC()
        Me.SurfaceRadio = New RenlevoControls.RadioButtonNC()
        Me.TabButton10 = New RenlevoControls.ButtonOrange()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabControlNC1 = New RenlevoControls.TabControlNC()
        Me.tabControlNC2 = New RenlevoControls.TabControlNC()
        Me.TabControlNC3 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.tabPage14 = New System.Windows.Forms.TabPage()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.tabPage1Plain = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.tabPage8Plain = New System.Windows.Forms.TabPage()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.tabPage9Plain = New System.Windows.Forms.TabPage()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPage_16 = New System.Windows.Forms.TabPage()
        Me.TabPage_17 = New System.Windows.Forms.TabPage()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel17 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_16 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_17 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox52 = New RenlevoControls.TextBoxNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.TextBoxA = New RenlevoControls.TextBoxNC()
        Me.textBoxComment = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot1 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot2 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot3 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot4 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot5 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot6 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot7 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot8 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot9 = New RenlevoControls.TextBoxNC()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.ThirdTabPage = New System.Windows.Forms.TabPage()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.titleBottom1CheckBox = New RenlevoControls.CheckBoxNC()
        Me.titleBottom1ComboBox = New RenlevoControls.ComboBoxNC()
        Me.titleBottom1FontButton = New RenlevoControls.ButtonNC()
        Me.titleBottom1ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleBottom2CheckBox = New RenlevoControls.CheckBoxNC()
        Me.titleBottom2ComboBox = New RenlevoControls.ComboBoxNC()
        Me.titleBottom2FontButton = New RenlevoControls.ButtonNC()
        Me.titleBottom2ShiftButton = New RenlevoControls.ButtonNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.titleTop1CheckBox = New RenlevoControls.CheckBoxNC()
        Me.titleTop1ComboBox = New RenlevoControls.ComboBoxNC()
        Me.titleTop1FontButton = New RenlevoControls.ButtonNC()
        Me.titleTop1ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleTop2CheckBox = New RenlevoControls.CheckBoxNC()
        Me.titleTop2ComboBox = New RenlevoControls.ComboBoxNC()
        Me.titleTop2FontButton = New RenlevoControls.ButtonNC()
        Me.titleTop2ShiftButton = New RenlevoControls.ButtonNC()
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
        Me.TmsMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsMenu10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsMenu11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsMenu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsMenu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsMenu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsMenu8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsMenu9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.TopHeadingLine = New RenlevoControls.HeadingLine()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelB = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelC = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelD = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelE = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelF = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelG = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelH = New RenlevoControls.PanelLabelTop()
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
        Me.tsmMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMenu9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.useCustomLightColorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.VerticalMajorButton = New RenlevoControls.ButtonNC()
        Me.VerticalMinorButton = New RenlevoControls.ButtonNC()
        Me.viewerRotation3DSpinBox = New RenlevoControls.SpinBoxNC()
        Me.vLabVSpaceSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallBackCheckBox = New RenlevoControls.CheckBoxNC()
        Me.wallBorderBackSplitButton = New RenlevoControls.SplitButton()
        Me.wallBorderCeilingSplitButton = New RenlevoControls.SplitButton()
        Me.wallBorderFloorSplitButton = New RenlevoControls.SplitButton()
        Me.wallBorderFrontSplitButton = New RenlevoControls.SplitButton()
        Me.wallBorderLeftSplitButton = New RenlevoControls.SplitButton()
        Me.wallBorderRightSplitButton = New RenlevoControls.SplitButton()
        Me.wallCeilingCheckBox = New RenlevoControls.CheckBoxNC()
        Me.wallFillBackSplitButton = New RenlevoControls.SplitButton()
        Me.wallFillCeilingSplitButton = New RenlevoControls.SplitButton()
        Me.wallFillFloorSplitButton = New RenlevoControls.SplitButton()
        Me.wallFillFrontSplitButton = New RenlevoControls.SplitButton()
        Me.wallFillLeftSplitButton = New RenlevoControls.SplitButton()
        Me.wallFillRightSplitButton = New RenlevoControls.SplitButton()
        Me.wallFloorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.wallFrontCheckBox = New RenlevoControls.CheckBoxNC()
        Me.wallLeftCheckBox = New RenlevoControls.CheckBoxNC()
        Me.wallRightCheckBox = New RenlevoControls.CheckBoxNC()
        Me.wallTransparencyBackSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallTransparencyCeilingSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallTransparencyFloorSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallTransparencyFrontSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallTransparencyLeftSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallTransparencyRightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallWidthBackSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallWidthCeilingSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallWidthFloorSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallWidthFrontSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallWidthLeftSpinBox = New RenlevoControls.SpinBoxNC()
        Me.wallWidthRightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.WireframeRadio = New RenlevoControls.RadioButtonNC()
        Me.XAxisLabel = New RenlevoControls.LabelNC()
        Me.xAxisMaxComboBox = New RenlevoControls.ComboBoxNC()
        Me.xAxisMinComboBox = New RenlevoControls.ComboBoxNC()
        Me.XAxisRadio = New RenlevoControls.RadioButtonNC()
        Me.xBackAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.xBackAxisLineSplitButton = New RenlevoControls.SplitButton()
        Me.xBackCrossesYComboBox = New RenlevoControls.ComboBoxNC()
        Me.xBackCrossesZComboBox = New RenlevoControls.ComboBoxNC()
        Me.xBackLabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xBackLabelComboBox = New RenlevoControls.ComboBoxNC()
        Me.xBackLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.xBackLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xBackMajorTickButton = New RenlevoControls.ButtonNC()
        Me.xBackMajorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xBackMinorTickButton = New RenlevoControls.ButtonNC()
        Me.xBackMinorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xBackRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.xBackRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.xBackTickLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xFrontAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.xFrontAxisLineSplitButton = New RenlevoControls.SplitButton()
        Me.xFrontCrossesYComboBox = New RenlevoControls.ComboBoxNC()
        Me.xFrontCrossesZComboBox = New RenlevoControls.ComboBoxNC()
        Me.xFrontLabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xFrontLabelComboBox = New RenlevoControls.ComboBoxNC()
        Me.xFrontLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.xFrontLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xFrontMajorTickButton = New RenlevoControls.ButtonNC()
        Me.xFrontMajorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xFrontMinorTickButton = New RenlevoControls.ButtonNC()
        Me.xFrontMinorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.xFrontRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.xFrontRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.xFrontTickLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.YAxisLabel = New RenlevoControls.LabelNC()
        Me.yAxisMaxComboBox = New RenlevoControls.ComboBoxNC()
        Me.yAxisMinComboBox = New RenlevoControls.ComboBoxNC()
        Me.YAxisRadio = New RenlevoControls.RadioButtonNC()
        Me.yBackAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.yBackAxisLineSplitButton = New RenlevoControls.SplitButton()
        Me.yBackCrossesXComboBox = New RenlevoControls.ComboBoxNC()
        Me.yBackCrossesZComboBox = New RenlevoControls.ComboBoxNC()
        Me.yBackLabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yBackLabelComboBox = New RenlevoControls.ComboBoxNC()
        Me.yBackLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.yBackLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yBackMajorTickButton = New RenlevoControls.ButtonNC()
        Me.yBackMajorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yBackMinorTickButton = New RenlevoControls.ButtonNC()
        Me.yBackMinorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yBackRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.yBackRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.yBackTickLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yFrontAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.yFrontAxisLineSplitButton = New RenlevoControls.SplitButton()
        Me.yFrontCrossesXComboBox = New RenlevoControls.ComboBoxNC()
        Me.yFrontCrossesZComboBox = New RenlevoControls.ComboBoxNC()
        Me.yFrontLabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yFrontLabelComboBox = New RenlevoControls.ComboBoxNC()
        Me.yFrontLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.yFrontLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yFrontMajorTickButton = New RenlevoControls.ButtonNC()
        Me.yFrontMajorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yFrontMinorTickButton = New RenlevoControls.ButtonNC()
        Me.yFrontMinorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.yFrontRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.yFrontRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.yFrontTickLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ZAxisLabel = New RenlevoControls.LabelNC()
        Me.zAxisMaxComboBox = New RenlevoControls.ComboBoxNC()
        Me.zAxisMinComboBox = New RenlevoControls.ComboBoxNC()
        Me.ZAxisRadio = New RenlevoControls.RadioButtonNC()
        Me.zFrontAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.zFrontAxisLineSplitButton = New RenlevoControls.SplitButton()
        Me.zFrontCrossesXComboBox = New RenlevoControls.ComboBoxNC()
        Me.zFrontCrossesYComboBox = New RenlevoControls.ComboBoxNC()
        Me.zFrontLabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.zFrontLabelComboBox = New RenlevoControls.ComboBoxNC()
        Me.zFrontLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.zFrontLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.zFrontMajorTickButton = New RenlevoControls.ButtonNC()
        Me.zFrontMajorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.zFrontMinorTickButton = New RenlevoControls.ButtonNC()
        Me.zFrontMinorTicksCheckBox = New RenlevoControls.CheckBoxNC()
        Me.zFrontRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.zFrontRefLabFormatButton = New RenlevoControls.ButtonNC()
        Me.zFrontRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.zFrontTickLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ZMaxCombo = New RenlevoControls.ComboBoxNC()
        Me.zoom3DSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ZoomSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SuspendLayout()
        Me._glabelSymbolSizeSpinBox.Name = "_glabelSymbolSizeSpinBox"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me._sLabCustomLayoutCheckBox.Name = "_sLabCustomLayoutCheckBox"
        Me._sLabelColorSourceComboBox.Name = "_sLabelColorSourceComboBox"
        Me._sLabelFontButton.Name = "_sLabelFontButton"
        Me._sLabelFontIButton.Name = "_sLabelFontIButton"
        Me._sLabelShiftButton.Name = "_sLabelShiftButton"
        Me._sLabelShiftIButton.Name = "_sLabelShiftIButton"
        Me._vLabCustomFontCheckBox.Name = "_vLabCustomFontCheckBox"
        Me._vLabCustomLayoutCheckBox.Name = "_vLabCustomLayoutCheckBox"
        Me._vLabCustomLengthCheckBox.Name = "_vLabCustomLengthCheckBox"
        Me._vLabCustomWidthCheckBox.Name = "_vLabCustomWidthCheckBox"
        Me._vLabelColorSourceComboBox.Name = "_vLabelColorSourceComboBox"
        Me._vLabelFontButton.Name = "_vLabelFontButton"
        Me._vLabelFontIButton.Name = "_vLabelFontIButton"
        Me._vLabelLengthISpinBox.Name = "_vLabelLengthISpinBox"
        Me._vLabelLengthSpinBox.Name = "_vLabelLengthSpinBox"
        Me._vLabelShiftButton.Name = "_vLabelShiftButton"
        Me._vLabelShiftIButton.Name = "_vLabelShiftIButton"
        Me._vLabelWidthISpinBox.Name = "_vLabelWidthISpinBox"
        Me._vLabelWidthSourceComboBox.Name = "_vLabelWidthSourceComboBox"
        Me._vLabelWidthSpinBox.Name = "_vLabelWidthSpinBox"
        Me.AboutMenuItem.Name = "AboutMenuItem"
        Me.addCommentButton.Name = "addCommentButton"
        Me.addLineButton.Name = "addLineButton"
        Me.addSymbolButton.Name = "addSymbolButton"
        Me.addWallsAxesToSidesButton.Name = "addWallsAxesToSidesButton"
        Me.AltBlueBorderPanel.Name = "AltBlueBorderPanel"
        Me.AltNcButton.Name = "AltNcButton"
        Me.AltNcPanel.Name = "AltNcPanel"
        Me.autofitCheckBox.Name = "autofitCheckBox"
        Me.Axis3CrossXCombo.Name = "Axis3CrossXCombo"
        Me.Axis3LabelCombo.Name = "Axis3LabelCombo"
        Me.Axis3MaxHoldCombo.Name = "Axis3MaxHoldCombo"
        Me.Axis3MinHoldCombo.Name = "Axis3MinHoldCombo"
        Me.Axis4Button1.Name = "Axis4Button1"
        Me.Axis4Button2.Name = "Axis4Button2"
        Me.Axis4Button3.Name = "Axis4Button3"
        Me.Axis4Button4.Name = "Axis4Button4"
        Me.Axis4Button5.Name = "Axis4Button5"
        Me.Axis4CrossesCombo.Name = "Axis4CrossesCombo"
        Me.Axis4FormatButton.Name = "Axis4FormatButton"
        Me.Axis4GridMajorSplitButton.Name = "Axis4GridMajorSplitButton"
        Me.Axis4GridMinorCheckBox.Name = "Axis4GridMinorCheckBox"
        Me.Axis4GridMinorSplitButton.Name = "Axis4GridMinorSplitButton"
        Me.Axis4LabelButton.Name = "Axis4LabelButton"
        Me.Axis4LabelCheckBox.Name = "Axis4LabelCheckBox"
        Me.Axis4LabelCombo.Name = "Axis4LabelCombo"
        Me.Axis4LabelPanel.Name = "Axis4LabelPanel"
        Me.Axis4LineCheckBox.Name = "Axis4LineCheckBox"
        Me.Axis4LinePanel.Name = "Axis4LinePanel"
        Me.Axis4LineSplitButton.Name = "Axis4LineSplitButton"
        Me.Axis4LogBaseCombo.Name = "Axis4LogBaseCombo"
        Me.Axis4LogFormatCombo.Name = "Axis4LogFormatCombo"
        Me.Axis4MajorGridSplitButton.Name = "Axis4MajorGridSplitButton"
        Me.Axis4MajorTickButton.Name = "Axis4MajorTickButton"
        Me.Axis4MajorTickCheckBox.Name = "Axis4MajorTickCheckBox"
        Me.Axis4MaxCombo.Name = "Axis4MaxCombo"
        Me.Axis4MinCombo.Name = "Axis4MinCombo"
        Me.Axis4MinorGridCheckBox.Name = "Axis4MinorGridCheckBox"
        Me.Axis4MinorGridSplitButton.Name = "Axis4MinorGridSplitButton"
        Me.Axis4MinorTickButton.Name = "Axis4MinorTickButton"
        Me.Axis4MinorTickCheckBox.Name = "Axis4MinorTickCheckBox"
        Me.Axis4RefCheckBox.Name = "Axis4RefCheckBox"
        Me.Axis4RefLabelButton.Name = "Axis4RefLabelButton"
        Me.Axis4RefPanel.Name = "Axis4RefPanel"
        Me.Axis4RefTextButton.Name = "Axis4RefTextButton"
        Me.Axis4ScaleCombo.Name = "Axis4ScaleCombo"
        Me.Axis4TextButton.Name = "Axis4TextButton"
        Me.Axis4TickButton1.Name = "Axis4TickButton1"
        Me.Axis4TickButton2.Name = "Axis4TickButton2"
        Me.Axis4TickMajorButton.Name = "Axis4TickMajorButton"
        Me.Axis4TickMajorCheckBox.Name = "Axis4TickMajorCheckBox"
        Me.Axis4TickmarksButton.Name = "Axis4TickmarksButton"
        Me.Axis4TickmarksButton2.Name = "Axis4TickmarksButton2"
        Me.Axis4TickMinorButton.Name = "Axis4TickMinorButton"
        Me.Axis4TickMinorCheckBox.Name = "Axis4TickMinorCheckBox"
        Me.Axis5GridMajorButton.Name = "Axis5GridMajorButton"
        Me.Axis5GridMinorButton.Name = "Axis5GridMinorButton"
        Me.Axis5LineButton.Name = "Axis5LineButton"
        Me.Axis5MajorLineButton.Name = "Axis5MajorLineButton"
        Me.Axis5MinorLineButton.Name = "Axis5MinorLineButton"
        Me.backgroundFillCheckBox.Name = "backgroundFillCheckBox"
        Me.backgroundFillSplitButton.Name = "backgroundFillSplitButton"
        Me.backgroundFrameCheckBox.Name = "backgroundFrameCheckBox"
        Me.backgroundFrameSplitButton.Name = "backgroundFrameSplitButton"
        Me.BarRadio.Name = "BarRadio"
        Me.bgTransparencySpinBox.Name = "bgTransparencySpinBox"
        Me.BlueBorderPanel.Name = "BlueBorderPanel"
        Me.BlueTopPanel.Name = "BlueTopPanel"
        Me.borderBottomSpinBox.Name = "borderBottomSpinBox"
        Me.borderLeftSpinBox.Name = "borderLeftSpinBox"
        Me.borderRightSpinBox.Name = "borderRightSpinBox"
        Me.borderTopSpinBox.Name = "borderTopSpinBox"
        Me.BottomHeadingLine.Name = "BottomHeadingLine"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.Btn_AddWallsAxesToSides.Name = "Btn_AddWallsAxesToSides"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.Btn_CustomLightColor.Name = "Btn_CustomLightColor"
        Me.Btn_DataSymbols.Name = "Btn_DataSymbols"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.Btn_ExNewData.Name = "Btn_ExNewData"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendZAxis.Name = "Btn_ExtendZAxis"
        Me.Btn_FillStripsX.Name = "Btn_FillStripsX"
        Me.Btn_FillStripsY.Name = "Btn_FillStripsY"
        Me.Btn_FillStripsZ.Name = "Btn_FillStripsZ"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GradientFill.Name = "Btn_GradientFill"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_GridMajorZ.Name = "Btn_GridMajorZ"
        Me.Btn_GridMinorH.Name = "Btn_GridMinorH"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_GridMinorZ.Name = "Btn_GridMinorZ"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Btn_LegendFont.Name = "Btn_LegendFont"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_LoadInteractiveWindow.Name = "Btn_LoadInteractiveWindow"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_NumberMajorTicksZ.Name = "Btn_NumberMajorTicksZ"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_NumberMinorTicksZ.Name = "Btn_NumberMinorTicksZ"
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.Btn_RemoveWallsCenterAxes.Name = "Btn_RemoveWallsCenterAxes"
        Me.Btn_Reset3DOrientation.Name = "Btn_Reset3DOrientation"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_SurfaceLine.Name = "Btn_SurfaceLine"
        Me.Btn_TitleBottom1Font.Name = "Btn_TitleBottom1Font"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleBottom2Font.Name = "Btn_TitleBottom2Font"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Font.Name = "Btn_TitleTop1Font"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleTop2Font.Name = "Btn_TitleTop2Font"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.Btn_WallBorderBack.Name = "Btn_WallBorderBack"
        Me.Btn_WallBorderCeiling.Name = "Btn_WallBorderCeiling"
        Me.Btn_WallBorderFloor.Name = "Btn_WallBorderFloor"
        Me.Btn_WallBorderFront.Name = "Btn_WallBorderFront"
        Me.Btn_WallBorderLeft.Name = "Btn_WallBorderLeft"
        Me.Btn_WallBorderRight.Name = "Btn_WallBorderRight"
        Me.Btn_WallFillBack.Name = "Btn_WallFillBack"
        Me.Btn_WallFillCeiling.Name = "Btn_WallFillCeiling"
        Me.Btn_WallFillFLoor.Name = "Btn_WallFillFLoor"
        Me.Btn_WallFillFront.Name = "Btn_WallFillFront"
        Me.Btn_WallFillLeft.Name = "Btn_WallFillLeft"
        Me.Btn_WallFillRight.Name = "Btn_WallFillRight"
        Me.Btn_XBackAxisLabelFont.Name = "Btn_XBackAxisLabelFont"
        Me.Btn_XBackAxisLine.Name = "Btn_XBackAxisLine"
        Me.Btn_XBackLabelShift.Name = "Btn_XBackLabelShift"
        Me.Btn_XBackMajorTick.Name = "Btn_XBackMajorTick"
        Me.Btn_XBackMinorTick.Name = "Btn_XBackMinorTick"
        Me.Btn_XBackRefLabFont.Name = "Btn_XBackRefLabFont"
        Me.Btn_XBackRefLabFormat.Name = "Btn_XBackRefLabFormat"
        Me.Btn_XBackRefLabShift.Name = "Btn_XBackRefLabShift"
        Me.Btn_XFrontAxisLabelFont.Name = "Btn_XFrontAxisLabelFont"
        Me.Btn_XFrontAxisLine.Name = "Btn_XFrontAxisLine"
        Me.Btn_XFrontLabelShift.Name = "Btn_XFrontLabelShift"
        Me.Btn_XFrontMajorTick.Name = "Btn_XFrontMajorTick"
        Me.Btn_XFrontMinorTick.Name = "Btn_XFrontMinorTick"
        Me.Btn_XFrontRefLabFont.Name = "Btn_XFrontRefLabFont"
        Me.Btn_XFrontRefLabFormat.Name = "Btn_XFrontRefLabFormat"
        Me.Btn_XFrontRefLabShift.Name = "Btn_XFrontRefLabShift"
        Me.Btn_YBackAxisLabelFont.Name = "Btn_YBackAxisLabelFont"
        Me.Btn_YBackAxisLine.Name = "Btn_YBackAxisLine"
        Me.Btn_YBackLabelShift.Name = "Btn_YBackLabelShift"
        Me.Btn_YBackMajorTick.Name = "Btn_YBackMajorTick"
        Me.Btn_YBackMinorTick.Name = "Btn_YBackMinorTick"
        Me.Btn_YBackRefLabFont.Name = "Btn_YBackRefLabFont"
        Me.Btn_YBackRefLabFormat.Name = "Btn_YBackRefLabFormat"
        Me.Btn_YBackRefLabShift.Name = "Btn_YBackRefLabShift"
        Me.Btn_YFrontAxisLabelFont.Name = "Btn_YFrontAxisLabelFont"
        Me.Btn_YFrontAxisLine.Name = "Btn_YFrontAxisLine"
        Me.Btn_YFrontLabelShift.Name = "Btn_YFrontLabelShift"
        Me.Btn_YFrontMajorTick.Name = "Btn_YFrontMajorTick"
        Me.Btn_YFrontMinorTick.Name = "Btn_YFrontMinorTick"
        Me.Btn_YFrontRefLabFont.Name = "Btn_YFrontRefLabFont"
        Me.Btn_YFrontRefLabFormat.Name = "Btn_YFrontRefLabFormat"
        Me.Btn_YFrontRefLabShift.Name = "Btn_YFrontRefLabShift"
        Me.Btn_ZFrontAxisLabelFont.Name = "Btn_ZFrontAxisLabelFont"
        Me.Btn_ZFrontAxisLine.Name = "Btn_ZFrontAxisLine"
        Me.Btn_ZFrontLabelShift.Name = "Btn_ZFrontLabelShift"
        Me.Btn_ZFrontMajorTick.Name = "Btn_ZFrontMajorTick"
        Me.Btn_ZFrontMinorTick.Name = "Btn_ZFrontMinorTick"
        Me.Btn_ZFrontRefLabFont.Name = "Btn_ZFrontRefLabFont"
        Me.Btn_ZFrontRefLabFormat.Name = "Btn_ZFrontRefLabFormat"
        Me.Btn_ZFrontRefLabShift.Name = "Btn_ZFrontRefLabShift"
        Me.btnDataSymbols.Name = "btnDataSymbols"
        Me.btnLegendEdge.Name = "btnLegendEdge"
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.btnPlotRegionEdge.Name = "btnPlotRegionEdge"
        Me.btnRearXYWall.Name = "btnRearXYWall"
        Me.btnRearXZWall.Name = "btnRearXZWall"
        Me.btnRearYZWall.Name = "btnRearYZWall"
        Me.btnSymbolBorderColor.Name = "btnSymbolBorderColor"
        Me.btnSymbolColor.Name = "btnSymbolColor"
        Me.btnSymbolDarkColor.Name = "btnSymbolDarkColor"
        Me.btnSymbolLightColor.Name = "btnSymbolLightColor"
        Me.btnXYWallEdge.Name = "btnXYWallEdge"
        Me.btnXZWallEdge.Name = "btnXZWallEdge"
        Me.btnYZWallEdge.Name = "btnYZWallEdge"
        Me.Button01.Name = "Button01"
        Me.Button013.Name = "Button013"
        Me.Button014.Name = "Button014"
        Me.Button02.Name = "Button02"
        Me.Button022.Name = "Button022"
        Me.Button023.Name = "Button023"
        Me.Button03.Name = "Button03"
        Me.Button032.Name = "Button032"
        Me.Button033.Name = "Button033"
        Me.Button04.Name = "Button04"
        Me.Button042.Name = "Button042"
        Me.Button043.Name = "Button043"
        Me.Button05.Name = "Button05"
        Me.Button052.Name = "Button052"
        Me.Button06.Name = "Button06"
        Me.Button062.Name = "Button062"
        Me.Button07.Name = "Button07"
        Me.Button072.Name = "Button072"
        Me.Button08.Name = "Button08"
        Me.Button082.Name = "Button082"
        Me.Button09.Name = "Button09"
        Me.Button092.Name = "Button092"
        Me.Button1.Name = "Button1"
        Me.Button10.Name = "Button10"
        Me.Button102.Name = "Button102"
        Me.Button103.Name = "Button103"
        Me.Button11.Name = "Button11"
        Me.Button112.Name = "Button112"
        Me.Button12.Name = "Button12"
        Me.Button122.Name = "Button122"
        Me.Button13.Name = "Button13"
        Me.Button132.Name = "Button132"
        Me.Button14.Name = "Button14"
        Me.Button142.Name = "Button142"
        Me.Button15.Name = "Button15"
        Me.Button16.Name = "Button16"
        Me.Button17.Name = "Button17"
        Me.Button18.Name = "Button18"
        Me.Button19.Name = "Button19"
        Me.Button2.Name = "Button2"
        Me.Button20.Name = "Button20"
        Me.Button21.Name = "Button21"
        Me.Button3.Name = "Button3"
        Me.Button34.Name = "Button34"
        Me.Button36.Name = "Button36"
        Me.Button4.Name = "Button4"
        Me.Button5.Name = "Button5"
        Me.Button50.Name = "Button50"
        Me.Button51.Name = "Button51"
        Me.Button6.Name = "Button6"
        Me.Button7.Name = "Button7"
        Me.Button8.Name = "Button8"
        Me.Button9.Name = "Button9"
        Me.ButtonA.Name = "ButtonA"
        Me.ButtonB.Name = "ButtonB"
        Me.ButtonC.Name = "ButtonC"
        Me.ButtonControl13.Name = "ButtonControl13"
        Me.ButtonControl14.Name = "ButtonControl14"
        Me.ButtonControl19.Name = "ButtonControl19"
        Me.ButtonControl20.Name = "ButtonControl20"
        Me.ButtonControl29.Name = "ButtonControl29"
        Me.ButtonControl31.Name = "ButtonControl31"
        Me.ButtonControl50.Name = "ButtonControl50"
        Me.ButtonControl52.Name = "ButtonControl52"
        Me.ButtonD.Name = "ButtonD"
        Me.ButtonE.Name = "ButtonE"
        Me.ButtonF.Name = "ButtonF"
        Me.ButtonG.Name = "ButtonG"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.ButtonSlot1.Name = "ButtonSlot1"
        Me.ButtonSlot2.Name = "ButtonSlot2"
        Me.ButtonSlot3.Name = "ButtonSlot3"
        Me.ButtonSlot4.Name = "ButtonSlot4"
        Me.CalculateButton.Name = "CalculateButton"
        Me.ChartControl.Name = "ChartControl"
        Me.Check01.Name = "Check01"
        Me.Check02.Name = "Check02"
        Me.Check03.Name = "Check03"
        Me.Check04.Name = "Check04"
        Me.Check_Autofit.Name = "Check_Autofit"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Check_DataSymbols.Name = "Check_DataSymbols"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.Check_ExXIntsOnly.Name = "Check_ExXIntsOnly"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.Check_ExZIntsOnly.Name = "Check_ExZIntsOnly"
        Me.Check_FillStripsX.Name = "Check_FillStripsX"
        Me.Check_FillStripsY.Name = "Check_FillStripsY"
        Me.Check_FillStripsZ.Name = "Check_FillStripsZ"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.Check_Legend.Name = "Check_Legend"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_MajorGridZ.Name = "Check_MajorGridZ"
        Me.Check_MinorGridX.Name = "Check_MinorGridX"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_MinorGridZ.Name = "Check_MinorGridZ"
        Me.Check_ShowContourProjection.Name = "Check_ShowContourProjection"
        Me.Check_ShowSurfaceGradient.Name = "Check_ShowSurfaceGradient"
        Me.Check_ShowSurfaceLines.Name = "Check_ShowSurfaceLines"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.Check_SmoothGradient.Name = "Check_SmoothGradient"
        Me.Check_SmoothShading.Name = "Check_SmoothShading"
        Me.Check_SurfaceLineFromGradient.Name = "Check_SurfaceLineFromGradient"
        Me.Check_TitleBottom1.Name = "Check_TitleBottom1"
        Me.Check_TitleBottom2.Name = "Check_TitleBottom2"
        Me.Check_TitleTop1.Name = "Check_TitleTop1"
        Me.Check_TitleTop2.Name = "Check_TitleTop2"
        Me.Check_UseCustomLightColor.Name = "Check_UseCustomLightColor"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_WallBack.Name = "Check_WallBack"
        Me.Check_WallCeiling.Name = "Check_WallCeiling"
        Me.Check_WallFloor.Name = "Check_WallFloor"
        Me.Check_WallFront.Name = "Check_WallFront"
        Me.Check_WallLeft.Name = "Check_WallLeft"
        Me.Check_WallRight.Name = "Check_WallRight"
        Me.Check_XBackLabel.Name = "Check_XBackLabel"
        Me.Check_XBackLine.Name = "Check_XBackLine"
        Me.Check_XBackMajorTicks.Name = "Check_XBackMajorTicks"
        Me.Check_XBackMinorTicks.Name = "Check_XBackMinorTicks"
        Me.Check_XBackTickLabels.Name = "Check_XBackTickLabels"
        Me.Check_XFrontLabel.Name = "Check_XFrontLabel"
        Me.Check_XFrontLine.Name = "Check_XFrontLine"
        Me.Check_XFrontMajorTicks.Name = "Check_XFrontMajorTicks"
        Me.Check_XFrontMinorTicks.Name = "Check_XFrontMinorTicks"
        Me.Check_XFrontTickLabels.Name = "Check_XFrontTickLabels"
        Me.Check_YBackLabel.Name = "Check_YBackLabel"
        Me.Check_YBackLine.Name = "Check_YBackLine"
        Me.Check_YBackMajorTicks.Name = "Check_YBackMajorTicks"
        Me.Check_YBackMinorTicks.Name = "Check_YBackMinorTicks"
        Me.Check_YBackTickLabels.Name = "Check_YBackTickLabels"
        Me.Check_YFrontLabel.Name = "Check_YFrontLabel"
        Me.Check_YFrontLine.Name = "Check_YFrontLine"
        Me.Check_YFrontMajorTicks.Name = "Check_YFrontMajorTicks"
        Me.Check_YFrontMinorTicks.Name = "Check_YFrontMinorTicks"
        Me.Check_YFrontTickLabels.Name = "Check_YFrontTickLabels"
        Me.Check_ZFrontLabel.Name = "Check_ZFrontLabel"
        Me.Check_ZFrontLine.Name = "Check_ZFrontLine"
        Me.Check_ZFrontMajorTicks.Name = "Check_ZFrontMajorTicks"
        Me.Check_ZFrontMinorTicks.Name = "Check_ZFrontMinorTicks"
        Me.Check_ZFrontTickLabels.Name = "Check_ZFrontTickLabels"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox013.Name = "CheckBox013"
        Me.CheckBox014.Name = "CheckBox014"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox024.Name = "CheckBox024"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox032.Name = "CheckBox032"
        Me.CheckBox033.Name = "CheckBox033"
        Me.CheckBox034.Name = "CheckBox034"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox042.Name = "CheckBox042"
        Me.CheckBox043.Name = "CheckBox043"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox052.Name = "CheckBox052"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox062.Name = "CheckBox062"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox142.Name = "CheckBox142"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox162.Name = "CheckBox162"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox182.Name = "CheckBox182"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox192.Name = "CheckBox192"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBoxA.Name = "CheckBoxA"
        Me.CheckBoxControl33.Name = "CheckBoxControl33"
        Me.CheckBoxControl34.Name = "CheckBoxControl34"
        Me.CheckBoxControl35.Name = "CheckBoxControl35"
        Me.CheckBoxControl36.Name = "CheckBoxControl36"
        Me.CheckBoxControl54.Name = "CheckBoxControl54"
        Me.CheckBoxControl55.Name = "CheckBoxControl55"
        Me.CheckedListBox44.Name = "CheckedListBox44"
        Me.CheckedListBox45.Name = "CheckedListBox45"
        Me.CheckedListBox46.Name = "CheckedListBox46"
        Me.CheckedListBox47.Name = "CheckedListBox47"
        Me.CheckedListBox48.Name = "CheckedListBox48"
        Me.ClearButton.Name = "ClearButton"
        Me.cmbLineValues.Name = "cmbLineValues"
        Me.ColorRadio.Name = "ColorRadio"
        Me.Combo01.Name = "Combo01"
        Me.Combo02.Name = "Combo02"
        Me.Combo_ExXMax.Name = "Combo_ExXMax"
        Me.Combo_ExXMin.Name = "Combo_ExXMin"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.Combo_ExZMax.Name = "Combo_ExZMax"
        Me.Combo_ExZMin.Name = "Combo_ExZMin"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Combo_ObsPerGridPt.Name = "Combo_ObsPerGridPt"
        Me.Combo_SmoothFactor.Name = "Combo_SmoothFactor"
        Me.Combo_TitleBottom1.Name = "Combo_TitleBottom1"
        Me.Combo_TitleBottom2.Name = "Combo_TitleBottom2"
        Me.Combo_TitleTop1.Name = "Combo_TitleTop1"
        Me.Combo_TitleTop2.Name = "Combo_TitleTop2"
        Me.Combo_XAxisMax.Name = "Combo_XAxisMax"
        Me.Combo_XAxisMin.Name = "Combo_XAxisMin"
        Me.Combo_XBackCrossesY.Name = "Combo_XBackCrossesY"
        Me.Combo_XBackCrossesZ.Name = "Combo_XBackCrossesZ"
        Me.Combo_XBackLabel.Name = "Combo_XBackLabel"
        Me.Combo_XFrontCrossesY.Name = "Combo_XFrontCrossesY"
        Me.Combo_XFrontCrossesZ.Name = "Combo_XFrontCrossesZ"
        Me.Combo_XFrontLabel.Name = "Combo_XFrontLabel"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.Combo_YBackCrossesX.Name = "Combo_YBackCrossesX"
        Me.Combo_YBackCrossesZ.Name = "Combo_YBackCrossesZ"
        Me.Combo_YBackLabel.Name = "Combo_YBackLabel"
        Me.Combo_YFrontCrossesX.Name = "Combo_YFrontCrossesX"
        Me.Combo_YFrontCrossesZ.Name = "Combo_YFrontCrossesZ"
        Me.Combo_YFrontLabel.Name = "Combo_YFrontLabel"
        Me.Combo_ZAxisMax.Name = "Combo_ZAxisMax"
        Me.Combo_ZAxisMin.Name = "Combo_ZAxisMin"
        Me.Combo_ZFrontCrossesX.Name = "Combo_ZFrontCrossesX"
        Me.Combo_ZFrontCrossesY.Name = "Combo_ZFrontCrossesY"
        Me.Combo_ZFrontLabel.Name = "Combo_ZFrontLabel"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox012.Name = "ComboBox012"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox022.Name = "ComboBox022"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox032.Name = "ComboBox032"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox042.Name = "ComboBox042"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox052.Name = "ComboBox052"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox062.Name = "ComboBox062"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox072.Name = "ComboBox072"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox082.Name = "ComboBox082"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox112.Name = "ComboBox112"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox78.Name = "ComboBox78"
        Me.ComboBox82.Name = "ComboBox82"
        Me.ComboBox84.Name = "ComboBox84"
        Me.ComboBox88.Name = "ComboBox88"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox92.Name = "ComboBox92"
        Me.ComboBoxA.Name = "ComboBoxA"
        Me.ComboBoxB.Name = "ComboBoxB"
        Me.ComboBoxC.Name = "ComboBoxC"
        Me.ComboBoxControl12.Name = "ComboBoxControl12"
        Me.ComboBoxControl18.Name = "ComboBoxControl18"
        Me.ComboBoxControl45.Name = "ComboBoxControl45"
        Me.ComboBoxD.Name = "ComboBoxD"
        Me.ComboBoxE.Name = "ComboBoxE"
        Me.ComboBoxF.Name = "ComboBoxF"
        Me.ComboBoxG.Name = "ComboBoxG"
        Me.ComboBoxH.Name = "ComboBoxH"
        Me.ComboBoxI.Name = "ComboBoxI"
        Me.ComboBoxNC.Name = "ComboBoxNC"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.ComboBoxNC6.Name = "ComboBoxNC6"
        Me.ComboBoxNC7.Name = "ComboBoxNC7"
        Me.ComboBoxZ.Name = "ComboBoxZ"
        Me.commentAngleSpinBox.Name = "commentAngleSpinBox"
        Me.commentFontButton.Name = "commentFontButton"
        Me.commentListBox.Name = "commentListBox"
        Me.commentShiftHSpinBox.Name = "commentShiftHSpinBox"
        Me.commentShiftVSpinBox.Name = "commentShiftVSpinBox"
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.contextMenuStrip2.Name = "contextMenuStrip2"
        Me.contourProjectionTypeComboBox.Name = "contourProjectionTypeComboBox"
        Me.ContourRadio.Name = "ContourRadio"
        Me.customLightColorSplitButton.Name = "customLightColorSplitButton"
        Me.dataHeightSpinBox.Name = "dataHeightSpinBox"
        Me.dataSymbolsCheckBox.Name = "dataSymbolsCheckBox"
        Me.dataSymbolsSplitButton.Name = "dataSymbolsSplitButton"
        Me.dataWidthSpinBox.Name = "dataWidthSpinBox"
        Me.DecimalsComboBox.Name = "DecimalsComboBox"
        Me.deleteCommentButton.Name = "deleteCommentButton"
        Me.deleteLineButton.Name = "deleteLineButton"
        Me.deleteSymbolButton.Name = "deleteSymbolButton"
        Me.dimDepthSpinBox.Name = "dimDepthSpinBox"
        Me.dimHeightSpinBox.Name = "dimHeightSpinBox"
        Me.dimWidthSpinBox.Name = "dimWidthSpinBox"
        Me.drawOrderListBox.Name = "drawOrderListBox"
        Me.DropDown_ContourProjectionType.Name = "DropDown_ContourProjectionType"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.DropDown_LightingScheme.Name = "DropDown_LightingScheme"
        Me.DropDown_LogBaseX.Name = "DropDown_LogBaseX"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogBaseZ.Name = "DropDown_LogBaseZ"
        Me.DropDown_LogFormatX.Name = "DropDown_LogFormatX"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.DropDown_LogFormatZ.Name = "DropDown_LogFormatZ"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.DropDown_ScaleX.Name = "DropDown_ScaleX"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_ScaleZ.Name = "DropDown_ScaleZ"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.DropDown_SurfaceLineType.Name = "DropDown_SurfaceLineType"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.EighthTabPage.Name = "EighthTabPage"
        Me.exActualSizeCheckBox.Name = "exActualSizeCheckBox"
        Me.exHideButton.Name = "exHideButton"
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.ExitSeparator.Name = "ExitSeparator"
        Me.exNewDataButton.Name = "exNewDataButton"
        Me.exNumPointsSpinBox.Name = "exNumPointsSpinBox"
        Me.ExportButton.Name = "ExportButton"
        Me.extendXAxisButton.Name = "extendXAxisButton"
        Me.extendYAxisButton.Name = "extendYAxisButton"
        Me.extendZAxisButton.Name = "extendZAxisButton"
        Me.ExtraActionButton.Name = "ExtraActionButton"
        Me.extraLinesListBox.Name = "extraLinesListBox"
        Me.extraSymbolsListBox.Name = "extraSymbolsListBox"
        Me.extraTabPage2.Name = "extraTabPage2"
        Me.extraTabPage7.Name = "extraTabPage7"
        Me.exXIntsOnlyCheckBox.Name = "exXIntsOnlyCheckBox"
        Me.exXMaxComboBox.Name = "exXMaxComboBox"
        Me.exXMinComboBox.Name = "exXMinComboBox"
        Me.exYIntsOnlyCheckBox.Name = "exYIntsOnlyCheckBox"
        Me.exYMaxComboBox.Name = "exYMaxComboBox"
        Me.exYMinComboBox.Name = "exYMinComboBox"
        Me.exZIntsOnlyCheckBox.Name = "exZIntsOnlyCheckBox"
        Me.exZMaxComboBox.Name = "exZMaxComboBox"
        Me.exZMinComboBox.Name = "exZMinComboBox"
        Me.FifthTabPage.Name = "FifthTabPage"
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenuSeparator.Name = "FileMenuSeparator"
        Me.fillStripsTransparencyXSpinBox.Name = "fillStripsTransparencyXSpinBox"
        Me.fillStripsTransparencyYSpinBox.Name = "fillStripsTransparencyYSpinBox"
        Me.fillStripsTransparencyZSpinBox.Name = "fillStripsTransparencyZSpinBox"
        Me.fillStripsXCheckBox.Name = "fillStripsXCheckBox"
        Me.fillStripsXSplitButton.Name = "fillStripsXSplitButton"
        Me.fillStripsYCheckBox.Name = "fillStripsYCheckBox"
        Me.fillStripsYSplitButton.Name = "fillStripsYSplitButton"
        Me.fillStripsZCheckBox.Name = "fillStripsZCheckBox"
        Me.fillStripsZSplitButton.Name = "fillStripsZSplitButton"
        Me.FirstTabPage.Name = "FirstTabPage"
        Me.FooterPanel.Name = "FooterPanel"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.FourthTabPage.Name = "FourthTabPage"
        Me.glabelFontButton.Name = "glabelFontButton"
        Me.gradientFillSplitButton.Name = "gradientFillSplitButton"
        Me.gradientResolutionSpinBox.Name = "gradientResolutionSpinBox"
        Me.gradientTransparencySpinBox.Name = "gradientTransparencySpinBox"
        Me.GraphPanel.Name = "GraphPanel"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.gridMajorHSplitButton.Name = "gridMajorHSplitButton"
        Me.gridMajorVSplitButton.Name = "gridMajorVSplitButton"
        Me.gridMajorZSplitButton.Name = "gridMajorZSplitButton"
        Me.gridMinorHSplitButton.Name = "gridMinorHSplitButton"
        Me.gridMinorVSplitButton.Name = "gridMinorVSplitButton"
        Me.gridMinorZSplitButton.Name = "gridMinorZSplitButton"
        Me.GridRadio.Name = "GridRadio"
        Me.HeadingLine.Name = "HeadingLine"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingUnderline.Name = "HeadingUnderline"
        Me.headingUnderline1.Name = "headingUnderline1"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.headingUnderline13.Name = "headingUnderline13"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.headingUnderline18.Name = "headingUnderline18"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.headingUnderline21.Name = "headingUnderline21"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.headingUnderline24.Name = "headingUnderline24"
        Me.HeadingUnderline25.Name = "HeadingUnderline25"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.headingUnderline29.Name = "headingUnderline29"
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.headingUnderline4.Name = "headingUnderline4"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.headingUnderline45.Name = "headingUnderline45"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.headingUnderline48.Name = "headingUnderline48"
        Me.headingUnderline49.Name = "headingUnderline49"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.headingUnderline50.Name = "headingUnderline50"
        Me.headingUnderline51.Name = "headingUnderline51"
        Me.headingUnderline53.Name = "headingUnderline53"
        Me.headingUnderline55.Name = "headingUnderline55"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.headingUnderline61.Name = "headingUnderline61"
        Me.headingUnderline62.Name = "headingUnderline62"
        Me.HeadingUnderline63.Name = "HeadingUnderline63"
        Me.headingUnderline65.Name = "headingUnderline65"
        Me.HeadingUnderline66.Name = "HeadingUnderline66"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.headingUnderline68.Name = "headingUnderline68"
        Me.headingUnderline69.Name = "headingUnderline69"
        Me.headingUnderline7.Name = "headingUnderline7"
        Me.headingUnderline70.Name = "headingUnderline70"
        Me.headingUnderline71.Name = "headingUnderline71"
        Me.headingUnderline72.Name = "headingUnderline72"
        Me.headingUnderline8.Name = "headingUnderline8"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.HeadingUnderlineB.Name = "HeadingUnderlineB"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.InputButton.Name = "InputButton"
        Me.interiorFillCheckBox.Name = "interiorFillCheckBox"
        Me.interiorFillSplitButton.Name = "interiorFillSplitButton"
        Me.interiorTransparencySpinBox.Name = "interiorTransparencySpinBox"
        Me.Label012.Name = "Label012"
        Me.Label023.Name = "Label023"
        Me.Label053.Name = "Label053"
        Me.Label072.Name = "Label072"
        Me.Label1.Name = "Label1"
        Me.label104.Name = "label104"
        Me.Label108.Name = "Label108"
        Me.Label111.Name = "Label111"
        Me.Label14.Name = "Label14"
        Me.Label149.Name = "Label149"
        Me.Label150.Name = "Label150"
        Me.label153.Name = "label153"
        Me.Label157.Name = "Label157"
        Me.Label167.Name = "Label167"
        Me.label169.Name = "label169"
        Me.Label170.Name = "Label170"
        Me.Label172.Name = "Label172"
        Me.Label179.Name = "Label179"
        Me.Label180.Name = "Label180"
        Me.Label186.Name = "Label186"
        Me.Label192.Name = "Label192"
        Me.Label193.Name = "Label193"
        Me.Label2.Name = "Label2"
        Me.Label20.Name = "Label20"
        Me.Label202.Name = "Label202"
        Me.Label203.Name = "Label203"
        Me.Label205.Name = "Label205"
        Me.Label208.Name = "Label208"
        Me.label215.Name = "label215"
        Me.Label218.Name = "Label218"
        Me.Label219.Name = "Label219"
        Me.Label22.Name = "Label22"
        Me.Label220.Name = "Label220"
        Me.label221.Name = "label221"
        Me.label222.Name = "label222"
        Me.Label229.Name = "Label229"
        Me.Label23.Name = "Label23"
        Me.label230.Name = "label230"
        Me.Label231.Name = "Label231"
        Me.Label24.Name = "Label24"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
        Me.Label42.Name = "Label42"
        Me.Label43.Name = "Label43"
        Me.label47.Name = "label47"
        Me.Label5.Name = "Label5"
        Me.label50.Name = "label50"
        Me.label51.Name = "label51"
        Me.Label98.Name = "Label98"
        Me.LabelCheckBox.Name = "LabelCheckBox"
        Me.labelNC1.Name = "labelNC1"
        Me.labelNC10.Name = "labelNC10"
        Me.LabelNC100.Name = "LabelNC100"
        Me.LabelNC101.Name = "LabelNC101"
        Me.LabelNC102.Name = "LabelNC102"
        Me.labelNC103.Name = "labelNC103"
        Me.labelNC104.Name = "labelNC104"
        Me.labelNC105.Name = "labelNC105"
        Me.labelNC106.Name = "labelNC106"
        Me.labelNC107.Name = "labelNC107"
        Me.labelNC108.Name = "labelNC108"
        Me.labelNC109.Name = "labelNC109"
        Me.labelNC11.Name = "labelNC11"
        Me.labelNC110.Name = "labelNC110"
        Me.labelNC111.Name = "labelNC111"
        Me.labelNC112.Name = "labelNC112"
        Me.labelNC113.Name = "labelNC113"
        Me.labelNC114.Name = "labelNC114"
        Me.labelNC115.Name = "labelNC115"
        Me.labelNC116.Name = "labelNC116"
        Me.labelNC117.Name = "labelNC117"
        Me.labelNC118.Name = "labelNC118"
        Me.labelNC119.Name = "labelNC119"
        Me.labelNC12.Name = "labelNC12"
        Me.labelNC120.Name = "labelNC120"
        Me.labelNC121.Name = "labelNC121"
        Me.labelNC122.Name = "labelNC122"
        Me.labelNC123.Name = "labelNC123"
        Me.labelNC124.Name = "labelNC124"
        Me.labelNC13.Name = "labelNC13"
        Me.LabelNC14.Name = "LabelNC14"
        Me.labelNC15.Name = "labelNC15"
        Me.labelNC16.Name = "labelNC16"
        Me.labelNC17.Name = "labelNC17"
        Me.labelNC18.Name = "labelNC18"
        Me.labelNC19.Name = "labelNC19"
        Me.LabelNC2.Name = "LabelNC2"
        Me.labelNC20.Name = "labelNC20"
        Me.labelNC21.Name = "labelNC21"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC25.Name = "LabelNC25"
        Me.labelNC26.Name = "labelNC26"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC28.Name = "LabelNC28"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.labelNC32.Name = "labelNC32"
        Me.LabelNC33.Name = "LabelNC33"
        Me.labelNC34.Name = "labelNC34"
        Me.LabelNC35.Name = "LabelNC35"
        Me.LabelNC36.Name = "LabelNC36"
        Me.LabelNC37.Name = "LabelNC37"
        Me.LabelNC38.Name = "LabelNC38"
        Me.LabelNC39.Name = "LabelNC39"
        Me.labelNC4.Name = "labelNC4"
        Me.labelNC41.Name = "labelNC41"
        Me.labelNC42.Name = "labelNC42"
        Me.LabelNC43.Name = "LabelNC43"
        Me.LabelNC44.Name = "LabelNC44"
        Me.labelNC45.Name = "labelNC45"
        Me.LabelNC46.Name = "LabelNC46"
        Me.LabelNC47.Name = "LabelNC47"
        Me.LabelNC48.Name = "LabelNC48"
        Me.LabelNC49.Name = "LabelNC49"
        Me.labelNC5.Name = "labelNC5"
        Me.LabelNC50.Name = "LabelNC50"
        Me.LabelNC51.Name = "LabelNC51"
        Me.LabelNC52.Name = "LabelNC52"
        Me.LabelNC53.Name = "LabelNC53"
        Me.LabelNC54.Name = "LabelNC54"
        Me.LabelNC55.Name = "LabelNC55"
        Me.labelNC56.Name = "labelNC56"
        Me.LabelNC57.Name = "LabelNC57"
        Me.labelNC58.Name = "labelNC58"
        Me.LabelNC59.Name = "LabelNC59"
        Me.LabelNC6.Name = "LabelNC6"
        Me.LabelNC60.Name = "LabelNC60"
        Me.LabelNC61.Name = "LabelNC61"
        Me.LabelNC64.Name = "LabelNC64"
        Me.labelNC65.Name = "labelNC65"
        Me.labelNC66.Name = "labelNC66"
        Me.labelNC67.Name = "labelNC67"
        Me.labelNC68.Name = "labelNC68"
        Me.labelNC69.Name = "labelNC69"
        Me.labelNC7.Name = "labelNC7"
        Me.LabelNC71.Name = "LabelNC71"
        Me.labelNC72.Name = "labelNC72"
        Me.labelNC73.Name = "labelNC73"
        Me.labelNC74.Name = "labelNC74"
        Me.labelNC76.Name = "labelNC76"
        Me.labelNC77.Name = "labelNC77"
        Me.labelNC78.Name = "labelNC78"
        Me.labelNC79.Name = "labelNC79"
        Me.labelNC8.Name = "labelNC8"
        Me.LabelNC80.Name = "LabelNC80"
        Me.labelNC81.Name = "labelNC81"
        Me.labelNC82.Name = "labelNC82"
        Me.labelNC83.Name = "labelNC83"
        Me.LabelNC84.Name = "LabelNC84"
        Me.LabelNC85.Name = "LabelNC85"
        Me.LabelNC86.Name = "LabelNC86"
        Me.LabelNC87.Name = "LabelNC87"
        Me.LabelNC88.Name = "LabelNC88"
        Me.LabelNC89.Name = "LabelNC89"
        Me.labelNC9.Name = "labelNC9"
        Me.LabelNC90.Name = "LabelNC90"
        Me.LabelNC91.Name = "LabelNC91"
        Me.LabelNC92.Name = "LabelNC92"
        Me.LabelNC93.Name = "LabelNC93"
        Me.LabelNC94.Name = "LabelNC94"
        Me.LabelNC95.Name = "LabelNC95"
        Me.LabelNC96.Name = "LabelNC96"
        Me.LabelNC97.Name = "LabelNC97"
        Me.LabelNC98.Name = "LabelNC98"
        Me.LabelNC99.Name = "LabelNC99"
        Me.LeftHeadingLine.Name = "LeftHeadingLine"
        Me.legend2ComboBox.Name = "legend2ComboBox"
        Me.legend2FontButton.Name = "legend2FontButton"
        Me.legend2ShiftButton.Name = "legend2ShiftButton"
        Me.legendCheckBox.Name = "legendCheckBox"
        Me.LegendComboBox.Name = "LegendComboBox"
        Me.legendDispSymGroupComboBox.Name = "legendDispSymGroupComboBox"
        Me.legendDispSymRefSymComboBox.Name = "legendDispSymRefSymComboBox"
        Me.legendEntryOrderComboBox.Name = "legendEntryOrderComboBox"
        Me.legendExtraLinesListBox.Name = "legendExtraLinesListBox"
        Me.legendExtraSymbolsListBox.Name = "legendExtraSymbolsListBox"
        Me.LegendFillCheckBox.Name = "LegendFillCheckBox"
        Me.LegendFillSplitButton.Name = "LegendFillSplitButton"
        Me.legendFontButton.Name = "legendFontButton"
        Me.LegendFrameCheckBox.Name = "LegendFrameCheckBox"
        Me.LegendFrameSplitButton.Name = "LegendFrameSplitButton"
        Me.legendMarginBottomSpinBox.Name = "legendMarginBottomSpinBox"
        Me.legendMarginLeftSpinBox.Name = "legendMarginLeftSpinBox"
        Me.legendMarginRightSpinBox.Name = "legendMarginRightSpinBox"
        Me.legendMargSymTextSpinBox.Name = "legendMargSymTextSpinBox"
        Me.legendNewColRefSymCheckBox.Name = "legendNewColRefSymCheckBox"
        Me.legendNewColValueCheckBox.Name = "legendNewColValueCheckBox"
        Me.legendShiftButton.Name = "legendShiftButton"
        Me.legendShowTitle2CheckBox.Name = "legendShowTitle2CheckBox"
        Me.legendShowTitleCheckBox.Name = "legendShowTitleCheckBox"
        Me.legendSymbolDisplayCheckBox.Name = "legendSymbolDisplayCheckBox"
        Me.legendTitleFontRefSymButton.Name = "legendTitleFontRefSymButton"
        Me.legendTitleFontValueButton.Name = "legendTitleFontValueButton"
        Me.legendTitleLayoutRefSymButton.Name = "legendTitleLayoutRefSymButton"
        Me.legendTitleLayoutValueButton.Name = "legendTitleLayoutValueButton"
        Me.legendTitleRefSymCheckBox.Name = "legendTitleRefSymCheckBox"
        Me.legendTitleRefSymTextBox.Name = "legendTitleRefSymTextBox"
        Me.legendTitleValueCheckBox.Name = "legendTitleValueCheckBox"
        Me.legendTitleValueTextBox.Name = "legendTitleValueTextBox"
        Me.LegendTransparencySpinBox.Name = "LegendTransparencySpinBox"
        Me.legendUseSizeGroupComboBox.Name = "legendUseSizeGroupComboBox"
        Me.legendUseSizeRefSymComboBox.Name = "legendUseSizeRefSymComboBox"
        Me.legendVSpaceRefSymCheckBox.Name = "legendVSpaceRefSymCheckBox"
        Me.legendVSpaceValueCheckBox.Name = "legendVSpaceValueCheckBox"
        Me.legMargInBetweenColumnsSpinBox.Name = "legMargInBetweenColumnsSpinBox"
        Me.legMargInBottomSpinBox.Name = "legMargInBottomSpinBox"
        Me.legMargInLeftSpinBox.Name = "legMargInLeftSpinBox"
        Me.legMargInRightSpinBox.Name = "legMargInRightSpinBox"
        Me.legMargInTopSpinBox.Name = "legMargInTopSpinBox"
        Me.lightingSchemeComboBox.Name = "lightingSchemeComboBox"
        Me.LineRadio.Name = "LineRadio"
        Me.ListBox01.Name = "ListBox01"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.loadInteractiveWindowButton.Name = "loadInteractiveWindowButton"
        Me.logBaseXComboBox.Name = "logBaseXComboBox"
        Me.logBaseYComboBox.Name = "logBaseYComboBox"
        Me.logBaseZComboBox.Name = "logBaseZComboBox"
        Me.logFormatXComboBox.Name = "logFormatXComboBox"
        Me.logFormatYComboBox.Name = "logFormatYComboBox"
        Me.logFormatZComboBox.Name = "logFormatZComboBox"
        Me.ltabPage1.Name = "ltabPage1"
        Me.LTabPage2.Name = "LTabPage2"
        Me.ltabPage3.Name = "ltabPage3"
        Me.MainMenu.Name = "MainMenu"
        Me.MainPanel.Name = "MainPanel"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainTabControl.Name = "MainTabControl"
        Me.majorGridXCheckBox.Name = "majorGridXCheckBox"
        Me.majorGridYCheckBox.Name = "majorGridYCheckBox"
        Me.majorGridZCheckBox.Name = "majorGridZCheckBox"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.minorGridXCheckBox.Name = "minorGridXCheckBox"
        Me.minorGridYCheckBox.Name = "minorGridYCheckBox"
        Me.minorGridZCheckBox.Name = "minorGridZCheckBox"
        Me.NcButton.Name = "NcButton"
        Me.NcButtonC.Name = "NcButtonC"
        Me.NcCheckBox.Name = "NcCheckBox"
        Me.NcCheckBoxB.Name = "NcCheckBoxB"
        Me.NcComboBox.Name = "NcComboBox"
        Me.NcComboBoxB.Name = "NcComboBoxB"
        Me.NcComboBoxC.Name = "NcComboBoxC"
        Me.NChartControl1.Name = "NChartControl1"
        Me.NcLabel.Name = "NcLabel"
        Me.NcLabelB.Name = "NcLabelB"
        Me.NcLabelC.Name = "NcLabelC"
        Me.NcLabelD.Name = "NcLabelD"
        Me.NcLabelE.Name = "NcLabelE"
        Me.NcPanel.Name = "NcPanel"
        Me.NcPanelC.Name = "NcPanelC"
        Me.NcPanelD.Name = "NcPanelD"
        Me.NotesTextBox.Name = "NotesTextBox"
        Me.numberMajorTicksXButton.Name = "numberMajorTicksXButton"
        Me.numberMajorTicksYButton.Name = "numberMajorTicksYButton"
        Me.numberMajorTicksZButton.Name = "numberMajorTicksZButton"
        Me.numberMinorTicksXButton.Name = "numberMinorTicksXButton"
        Me.numberMinorTicksYButton.Name = "numberMinorTicksYButton"
        Me.numberMinorTicksZButton.Name = "numberMinorTicksZButton"
        Me.numGradientZonesSpinBox.Name = "numGradientZonesSpinBox"
        Me.numLegendColumnsComboBox.Name = "numLegendColumnsComboBox"
        Me.obsPerGridPtComboBox.Name = "obsPerGridPtComboBox"
        Me.OpenMenuItem.Name = "OpenMenuItem"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.OptionsSplitButton.Name = "OptionsSplitButton"
        Me.OrangeButton.Name = "OrangeButton"
        Me.OrangeButtonB.Name = "OrangeButtonB"
        Me.OrangeButtonC.Name = "OrangeButtonC"
        Me.OrangeButtonD.Name = "OrangeButtonD"
        Me.OrangeButtonE.Name = "OrangeButtonE"
        Me.OrangeButtonF.Name = "OrangeButtonF"
        Me.OrangeButtonG.Name = "OrangeButtonG"
        Me.OverlayCheckBox.Name = "OverlayCheckBox"
        Me.paintDownButton.Name = "paintDownButton"
        Me.paintFirstButton.Name = "paintFirstButton"
        Me.paintLastButton.Name = "paintLastButton"
        Me.paintUpButton.Name = "paintUpButton"
        Me.Panel014.Name = "Panel014"
        Me.Panel02.Name = "Panel02"
        Me.Panel023.Name = "Panel023"
        Me.Panel025.Name = "Panel025"
        Me.Panel03.Name = "Panel03"
        Me.Panel043.Name = "Panel043"
        Me.Panel052.Name = "Panel052"
        Me.Panel062.Name = "Panel062"
        Me.Panel063.Name = "Panel063"
        Me.Panel08.Name = "Panel08"
        Me.Panel09.Name = "Panel09"
        Me.Panel1.Name = "Panel1"
        Me.Panel11.Name = "Panel11"
        Me.Panel12.Name = "Panel12"
        Me.Panel13.Name = "Panel13"
        Me.panel14.Name = "panel14"
        Me.panel15.Name = "panel15"
        Me.Panel16.Name = "Panel16"
        Me.Panel2.Name = "Panel2"
        Me.Panel3.Name = "Panel3"
        Me.Panel31.Name = "Panel31"
        Me.Panel33.Name = "Panel33"
        Me.Panel35.Name = "Panel35"
        Me.Panel38.Name = "Panel38"
        Me.Panel4.Name = "Panel4"
        Me.Panel41.Name = "Panel41"
        Me.Panel49.Name = "Panel49"
        Me.Panel5.Name = "Panel5"
        Me.Panel50.Name = "Panel50"
        Me.Panel54.Name = "Panel54"
        Me.Panel542.Name = "Panel542"
        Me.Panel6.Name = "Panel6"
        Me.Panel60.Name = "Panel60"
        Me.Panel68.Name = "Panel68"
        Me.panel7.Name = "panel7"
        Me.Panel72.Name = "Panel72"
        Me.panel8.Name = "panel8"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.PanelControl23.Name = "PanelControl23"
        Me.PanelControl24.Name = "PanelControl24"
        Me.PanelControl26.Name = "PanelControl26"
        Me.PanelControl28.Name = "PanelControl28"
        Me.PanelControl30.Name = "PanelControl30"
        Me.PanelControl39.Name = "PanelControl39"
        Me.PanelControl48.Name = "PanelControl48"
        Me.PanelControl49.Name = "PanelControl49"
        Me.PanelControl51.Name = "PanelControl51"
        Me.PanelCurved01.Name = "PanelCurved01"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.PanelF.Name = "PanelF"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelI.Name = "PanelI"
        Me.panelNC1.Name = "panelNC1"
        Me.PanelNC10.Name = "PanelNC10"
        Me.panelNC101.Name = "panelNC101"
        Me.PanelNC102.Name = "PanelNC102"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PanelNC105.Name = "PanelNC105"
        Me.PanelNC106.Name = "PanelNC106"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelNC109.Name = "PanelNC109"
        Me.PanelNC11.Name = "PanelNC11"
        Me.PanelNC110.Name = "PanelNC110"
        Me.panelNC111.Name = "panelNC111"
        Me.PanelNC112.Name = "PanelNC112"
        Me.PanelNC115.Name = "PanelNC115"
        Me.panelNC118.Name = "panelNC118"
        Me.PanelNC119.Name = "PanelNC119"
        Me.panelNC12.Name = "panelNC12"
        Me.PanelNC127.Name = "PanelNC127"
        Me.PanelNC128.Name = "PanelNC128"
        Me.PanelNC129.Name = "PanelNC129"
        Me.panelNC130.Name = "panelNC130"
        Me.PanelNC131.Name = "PanelNC131"
        Me.panelNC134.Name = "panelNC134"
        Me.panelNC135.Name = "panelNC135"
        Me.panelNC139.Name = "panelNC139"
        Me.panelNC14.Name = "panelNC14"
        Me.panelNC140.Name = "panelNC140"
        Me.panelNC143.Name = "panelNC143"
        Me.panelNC144.Name = "panelNC144"
        Me.PanelNC15.Name = "PanelNC15"
        Me.panelNC159.Name = "panelNC159"
        Me.panelNC16.Name = "panelNC16"
        Me.PanelNC17.Name = "PanelNC17"
        Me.panelNC18.Name = "panelNC18"
        Me.PanelNC19.Name = "PanelNC19"
        Me.PanelNC2.Name = "PanelNC2"
        Me.panelNC20.Name = "panelNC20"
        Me.panelNC21.Name = "panelNC21"
        Me.PanelNC22.Name = "PanelNC22"
        Me.PanelNC23.Name = "PanelNC23"
        Me.PanelNC24.Name = "PanelNC24"
        Me.panelNC25.Name = "panelNC25"
        Me.panelNC26.Name = "panelNC26"
        Me.PanelNC27.Name = "PanelNC27"
        Me.PanelNC28.Name = "PanelNC28"
        Me.panelNC29.Name = "panelNC29"
        Me.PanelNC3.Name = "PanelNC3"
        Me.panelNC30.Name = "panelNC30"
        Me.PanelNC31.Name = "PanelNC31"
        Me.panelNC32.Name = "panelNC32"
        Me.PanelNC34.Name = "PanelNC34"
        Me.PanelNC35.Name = "PanelNC35"
        Me.PanelNC36.Name = "PanelNC36"
        Me.panelNC37.Name = "panelNC37"
        Me.PanelNC38.Name = "PanelNC38"
        Me.panelNC39.Name = "panelNC39"
        Me.panelNC4.Name = "panelNC4"
        Me.PanelNC40.Name = "PanelNC40"
        Me.panelNC41.Name = "panelNC41"
        Me.panelNC42.Name = "panelNC42"
        Me.PanelNC43.Name = "PanelNC43"
        Me.panelNC44.Name = "panelNC44"
        Me.panelNC45.Name = "panelNC45"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC48.Name = "PanelNC48"
        Me.panelNC49.Name = "panelNC49"
        Me.PanelNC5.Name = "PanelNC5"
        Me.panelNC50.Name = "panelNC50"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC52.Name = "PanelNC52"
        Me.PanelNC53.Name = "PanelNC53"
        Me.PanelNC54.Name = "PanelNC54"
        Me.PanelNC55.Name = "PanelNC55"
        Me.PanelNC56.Name = "PanelNC56"
        Me.panelNC57.Name = "panelNC57"
        Me.panelNC58.Name = "panelNC58"
        Me.panelNC59.Name = "panelNC59"
        Me.panelNC6.Name = "panelNC6"
        Me.panelNC60.Name = "panelNC60"
        Me.PanelNC61.Name = "PanelNC61"
        Me.panelNC62.Name = "panelNC62"
        Me.panelNC63.Name = "panelNC63"
        Me.panelNC64.Name = "panelNC64"
        Me.panelNC65.Name = "panelNC65"
        Me.PanelNC66.Name = "PanelNC66"
        Me.PanelNC67.Name = "PanelNC67"
        Me.PanelNC69.Name = "PanelNC69"
        Me.PanelNC7.Name = "PanelNC7"
        Me.PanelNC70.Name = "PanelNC70"
        Me.PanelNC71.Name = "PanelNC71"
        Me.PanelNC73.Name = "PanelNC73"
        Me.PanelNC77.Name = "PanelNC77"
        Me.PanelNC78.Name = "PanelNC78"
        Me.PanelNC79.Name = "PanelNC79"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC80.Name = "PanelNC80"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC83.Name = "PanelNC83"
        Me.PanelNC9.Name = "PanelNC9"
        Me.PanelNC93.Name = "PanelNC93"
        Me.PanelNC94.Name = "PanelNC94"
        Me.PanelNC95.Name = "PanelNC95"
        Me.PanelNC96.Name = "PanelNC96"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.panelPicBox.Name = "panelPicBox"
        Me.PanelSlot3.Name = "PanelSlot3"
        Me.PanelSlot5.Name = "PanelSlot5"
        Me.PanelSlot6.Name = "PanelSlot6"
        Me.perspective3DElevationSpinBox.Name = "perspective3DElevationSpinBox"
        Me.perspectiveAngle3DSpinBox.Name = "perspectiveAngle3DSpinBox"
        Me.PlotButton.Name = "PlotButton"
        Me.PlotPanel2.Name = "PlotPanel2"
        Me.pnlLineValues.Name = "pnlLineValues"
        Me.PointsRadio.Name = "PointsRadio"
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.Radio01.Name = "Radio01"
        Me.Radio02.Name = "Radio02"
        Me.Radio03.Name = "Radio03"
        Me.Radio04.Name = "Radio04"
        Me.Radio05.Name = "Radio05"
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
        Me.radio2D.Name = "radio2D"
        Me.radio3.Name = "radio3"
        Me.radio3D.Name = "radio3D"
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
        Me.Radio_2D.Name = "Radio_2D"
        Me.Radio_3.Name = "Radio_3"
        Me.Radio_3D.Name = "Radio_3D"
        Me.Radio_4.Name = "Radio_4"
        Me.Radio_5.Name = "Radio_5"
        Me.Radio_6.Name = "Radio_6"
        Me.Radio_7.Name = "Radio_7"
        Me.Radio_8.Name = "Radio_8"
        Me.Radio_9.Name = "Radio_9"
        Me.Radio_GradientZonesAxis.Name = "Radio_GradientZonesAxis"
        Me.Radio_GradientZonesNumber.Name = "Radio_GradientZonesNumber"
        Me.Radio_GradientZonesStops.Name = "Radio_GradientZonesStops"
        Me.RadioButtonSlot1.Name = "RadioButtonSlot1"
        Me.RadioButtonSlot2.Name = "RadioButtonSlot2"
        Me.RadioButtonSlot3.Name = "RadioButtonSlot3"
        Me.RadioButtonSlot4.Name = "RadioButtonSlot4"
        Me.RadioButtonSlot5.Name = "RadioButtonSlot5"
        Me.RadioButtonSlot6.Name = "RadioButtonSlot6"
        Me.RadioButtonSlot7.Name = "RadioButtonSlot7"
        Me.RadioButtonSlot8.Name = "RadioButtonSlot8"
        Me.RadioButtonSlot9.Name = "RadioButtonSlot9"
        Me.radioGradientZonesAxis.Name = "radioGradientZonesAxis"
        Me.radioGradientZonesNumber.Name = "radioGradientZonesNumber"
        Me.radioGradientZonesStops.Name = "radioGradientZonesStops"
        Me.rectangleShape1.Name = "rectangleShape1"
        Me.refLineSplitButton.Name = "refLineSplitButton"
        Me.refSymSplitButton.Name = "refSymSplitButton"
        Me.removeWallsCenterAxesButton.Name = "removeWallsCenterAxesButton"
        Me.reset3DOrientationButton.Name = "reset3DOrientationButton"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.RightHeadingLine.Name = "RightHeadingLine"
        Me.rLabVSpaceSpinBox.Name = "rLabVSpaceSpinBox"
        Me.rotation3DSpinBox.Name = "rotation3DSpinBox"
        Me.RunButton.Name = "RunButton"
        Me.SaveButton.Name = "SaveButton"
        Me.SaveMenuItem.Name = "SaveMenuItem"
        Me.scaleXComboBox.Name = "scaleXComboBox"
        Me.scaleYComboBox.Name = "scaleYComboBox"
        Me.scaleZComboBox.Name = "scaleZComboBox"
        Me.SecondTabPage.Name = "SecondTabPage"
        Me.SettingsMenuItem.Name = "SettingsMenuItem"
        Me.SeventhTabPage.Name = "SeventhTabPage"
        Me.ShadedRadio.Name = "ShadedRadio"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.showContourProjectionCheckBox.Name = "showContourProjectionCheckBox"
        Me.showSurfaceGradientCheckBox.Name = "showSurfaceGradientCheckBox"
        Me.showSurfaceLinesCheckBox.Name = "showSurfaceLinesCheckBox"
        Me.SidePanel.Name = "SidePanel"
        Me.SideSplitter.Name = "SideSplitter"
        Me.SixthTabPage.Name = "SixthTabPage"
        Me.sLabCustomFontCheckBox.Name = "sLabCustomFontCheckBox"
        Me.sLabelCustomSizeCheckBox.Name = "sLabelCustomSizeCheckBox"
        Me.sLabelSymbolSizeISpinBox.Name = "sLabelSymbolSizeISpinBox"
        Me.sLabelSymbolSizeSpinBox.Name = "sLabelSymbolSizeSpinBox"
        Me.smoothFactorComboBox.Name = "smoothFactorComboBox"
        Me.smoothGradientCheckBox.Name = "smoothGradientCheckBox"
        Me.smoothShadingCheckBox.Name = "smoothShadingCheckBox"
        Me.Spin01.Name = "Spin01"
        Me.Spin02.Name = "Spin02"
        Me.Spin03.Name = "Spin03"
        Me.Spin04.Name = "Spin04"
        Me.Spin05.Name = "Spin05"
        Me.Spin06.Name = "Spin06"
        Me.Spin07.Name = "Spin07"
        Me.Spin08.Name = "Spin08"
        Me.Spin09.Name = "Spin09"
        Me.Spin10.Name = "Spin10"
        Me.Spin11.Name = "Spin11"
        Me.Spin12.Name = "Spin12"
        Me.Spin13.Name = "Spin13"
        Me.Spin14.Name = "Spin14"
        Me.Spin15.Name = "Spin15"
        Me.Spin16.Name = "Spin16"
        Me.Spin17.Name = "Spin17"
        Me.Spin_3DElevation.Name = "Spin_3DElevation"
        Me.Spin_3DPerspectiveAngle.Name = "Spin_3DPerspectiveAngle"
        Me.Spin_3DRotation.Name = "Spin_3DRotation"
        Me.Spin_3DViewerRotation.Name = "Spin_3DViewerRotation"
        Me.Spin_3DZoom.Name = "Spin_3DZoom"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DimDepth.Name = "Spin_DimDepth"
        Me.Spin_DimHeight.Name = "Spin_DimHeight"
        Me.Spin_DimWidth.Name = "Spin_DimWidth"
        Me.Spin_ExNumPoints.Name = "Spin_ExNumPoints"
        Me.Spin_FillStripsTransparencyX.Name = "Spin_FillStripsTransparencyX"
        Me.Spin_FillStripsTransparencyY.Name = "Spin_FillStripsTransparencyY"
        Me.Spin_FillStripsTransparencyZ.Name = "Spin_FillStripsTransparencyZ"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.Spin_GradientResolution.Name = "Spin_GradientResolution"
        Me.Spin_GradientTransparency.Name = "Spin_GradientTransparency"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_NumGradientZones.Name = "Spin_NumGradientZones"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Spin_WallTransparencyBack.Name = "Spin_WallTransparencyBack"
        Me.Spin_WallTransparencyCeiling.Name = "Spin_WallTransparencyCeiling"
        Me.Spin_WallTransparencyFloor.Name = "Spin_WallTransparencyFloor"
        Me.Spin_WallTransparencyFront.Name = "Spin_WallTransparencyFront"
        Me.Spin_WallTransparencyLeft.Name = "Spin_WallTransparencyLeft"
        Me.Spin_WallTransparencyRight.Name = "Spin_WallTransparencyRight"
        Me.Spin_WallWidthBack.Name = "Spin_WallWidthBack"
        Me.Spin_WallWidthCeiling.Name = "Spin_WallWidthCeiling"
        Me.Spin_WallWidthFloor.Name = "Spin_WallWidthFloor"
        Me.Spin_WallWidthFront.Name = "Spin_WallWidthFront"
        Me.Spin_WallWidthLeft.Name = "Spin_WallWidthLeft"
        Me.Spin_WallWidthRight.Name = "Spin_WallWidthRight"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox012.Name = "SpinBox012"
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox022.Name = "SpinBox022"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox032.Name = "SpinBox032"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox042.Name = "SpinBox042"
        Me.SpinBox043.Name = "SpinBox043"
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox052.Name = "SpinBox052"
        Me.SpinBox06.Name = "SpinBox06"
        Me.SpinBox07.Name = "SpinBox07"
        Me.SpinBox08.Name = "SpinBox08"
        Me.SpinBox09.Name = "SpinBox09"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox108.Name = "SpinBox108"
        Me.SpinBox17.Name = "SpinBox17"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox26.Name = "SpinBox26"
        Me.SpinBox262.Name = "SpinBox262"
        Me.SpinBox28.Name = "SpinBox28"
        Me.SpinBox30.Name = "SpinBox30"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox39.Name = "SpinBox39"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox58.Name = "SpinBox58"
        Me.SpinBox66.Name = "SpinBox66"
        Me.SpinBox74.Name = "SpinBox74"
        Me.SpinBoxControl06.Name = "SpinBoxControl06"
        Me.SpinBoxControl25.Name = "SpinBoxControl25"
        Me.SpinBoxControl27.Name = "SpinBoxControl27"
        Me.SpinBoxControl40.Name = "SpinBoxControl40"
        Me.SpinBoxControl42.Name = "SpinBoxControl42"
        Me.SpinBoxNC.Name = "SpinBoxNC"
        Me.SpinBoxSlot1.Name = "SpinBoxSlot1"
        Me.SpinBoxSlot2.Name = "SpinBoxSlot2"
        Me.SpinBoxSlot3.Name = "SpinBoxSlot3"
        Me.Split01.Name = "Split01"
        Me.Split012.Name = "Split012"
        Me.Split02.Name = "Split02"
        Me.Split03.Name = "Split03"
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton07.Name = "SplitButton07"
        Me.SplitButton08.Name = "SplitButton08"
        Me.SplitButton082.Name = "SplitButton082"
        Me.SplitButton09.Name = "SplitButton09"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton13.Name = "SplitButton13"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton36.Name = "SplitButton36"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton48.Name = "SplitButton48"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton62.Name = "SplitButton62"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton70.Name = "SplitButton70"
        Me.SplitButton8.Name = "SplitButton8"
        Me.SplitButtonSlot1.Name = "SplitButtonSlot1"
        Me.SplitButtonSlot2.Name = "SplitButtonSlot2"
        Me.SplitContainer01.Name = "SplitContainer01"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.StatusLabel.Name = "StatusLabel"
        Me.SurfaceCheckBox.Name = "SurfaceCheckBox"
        Me.surfaceLineFromGradientCheckBox.Name = "surfaceLineFromGradientCheckBox"
        Me.surfaceLineSplitButton.Name = "surfaceLineSplitButton"
        Me.surfaceLineTypeComboBox.Name = "surfaceLineTypeComboBox"
        Me.SurfaceRadio.Name = "SurfaceRadio"
        Me.TabButton10.Name = "TabButton10"
        Me.tabButton11.Name = "tabButton11"
        Me.tabButton5.Name = "tabButton5"
        Me.tabButton9.Name = "tabButton9"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.TabControl1.Name = "TabControl1"
        Me.tabControlNC1.Name = "tabControlNC1"
        Me.tabControlNC2.Name = "tabControlNC2"
        Me.TabControlNC3.Name = "TabControlNC3"
        Me.TabPage1.Name = "TabPage1"
        Me.tabPage11.Name = "tabPage11"
        Me.TabPage12.Name = "TabPage12"
        Me.tabPage14.Name = "tabPage14"
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage17.Name = "TabPage17"
        Me.tabPage1Plain.Name = "tabPage1Plain"
        Me.TabPage2.Name = "TabPage2"
        Me.tabPage4.Name = "tabPage4"
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage8.Name = "TabPage8"
        Me.tabPage8Plain.Name = "tabPage8Plain"
        Me.TabPage9.Name = "TabPage9"
        Me.tabPage9Plain.Name = "tabPage9Plain"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPage_17.Name = "TabPage_17"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_9.Name = "TabPage_9"
        Me.tabPanel11.Name = "tabPanel11"
        Me.TabPanel12.Name = "TabPanel12"
        Me.tabPanel14.Name = "tabPanel14"
        Me.TabPanel16.Name = "TabPanel16"
        Me.TabPanel17.Name = "TabPanel17"
        Me.tabPanel4.Name = "tabPanel4"
        Me.TabPanel6.Name = "TabPanel6"
        Me.tabPanel8.Name = "tabPanel8"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Name = "TabPanel_14"
        Me.TabPanel_15.Name = "TabPanel_15"
        Me.TabPanel_16.Name = "TabPanel_16"
        Me.TabPanel_17.Name = "TabPanel_17"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.TextBoxA.Name = "TextBoxA"
        Me.textBoxComment.Name = "textBoxComment"
        Me.textBoxCommentLocationH.Name = "textBoxCommentLocationH"
        Me.textBoxCommentLocationV.Name = "textBoxCommentLocationV"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.textBoxRefSymbolX.Name = "textBoxRefSymbolX"
        Me.textBoxRefSymbolY.Name = "textBoxRefSymbolY"
        Me.TextBoxSlot1.Name = "TextBoxSlot1"
        Me.TextBoxSlot2.Name = "TextBoxSlot2"
        Me.TextBoxSlot3.Name = "TextBoxSlot3"
        Me.TextBoxSlot4.Name = "TextBoxSlot4"
        Me.TextBoxSlot5.Name = "TextBoxSlot5"
        Me.TextBoxSlot6.Name = "TextBoxSlot6"
        Me.TextBoxSlot7.Name = "TextBoxSlot7"
        Me.TextBoxSlot8.Name = "TextBoxSlot8"
        Me.TextBoxSlot9.Name = "TextBoxSlot9"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.ThirdTabPage.Name = "ThirdTabPage"
        Me.titleBottom1CheckBox.Name = "titleBottom1CheckBox"
        Me.titleBottom1ComboBox.Name = "titleBottom1ComboBox"
        Me.titleBottom1FontButton.Name = "titleBottom1FontButton"
        Me.titleBottom1ShiftButton.Name = "titleBottom1ShiftButton"
        Me.titleBottom2CheckBox.Name = "titleBottom2CheckBox"
        Me.titleBottom2ComboBox.Name = "titleBottom2ComboBox"
        Me.titleBottom2FontButton.Name = "titleBottom2FontButton"
        Me.titleBottom2ShiftButton.Name = "titleBottom2ShiftButton"
        Me.TitleLabel.Name = "TitleLabel"
        Me.titleTop1CheckBox.Name = "titleTop1CheckBox"
        Me.titleTop1ComboBox.Name = "titleTop1ComboBox"
        Me.titleTop1FontButton.Name = "titleTop1FontButton"
        Me.titleTop1ShiftButton.Name = "titleTop1ShiftButton"
        Me.titleTop2CheckBox.Name = "titleTop2CheckBox"
        Me.titleTop2ComboBox.Name = "titleTop2ComboBox"
        Me.titleTop2FontButton.Name = "titleTop2FontButton"
        Me.titleTop2ShiftButton.Name = "titleTop2ShiftButton"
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
        Me.TmsMenu1.Name = "TmsMenu1"
        Me.tmsMenu10.Name = "tmsMenu10"
        Me.tmsMenu11.Name = "tmsMenu11"
        Me.TmsMenu2.Name = "TmsMenu2"
        Me.TmsMenu3.Name = "TmsMenu3"
        Me.TmsMenu4.Name = "TmsMenu4"
        Me.tmsMenu5.Name = "tmsMenu5"
        Me.tmsMenu6.Name = "tmsMenu6"
        Me.tmsMenu7.Name = "tmsMenu7"
        Me.tmsMenu8.Name = "tmsMenu8"
        Me.tmsMenu9.Name = "tmsMenu9"
        Me.ToolsMenuItem.Name = "ToolsMenuItem"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.TopHeadingLine.Name = "TopHeadingLine"
        Me.TopLabelPanel.Name = "TopLabelPanel"
        Me.TopLabelPanelB.Name = "TopLabelPanelB"
        Me.TopLabelPanelC.Name = "TopLabelPanelC"
        Me.TopLabelPanelD.Name = "TopLabelPanelD"
        Me.TopLabelPanelE.Name = "TopLabelPanelE"
        Me.TopLabelPanelF.Name = "TopLabelPanelF"
        Me.TopLabelPanelG.Name = "TopLabelPanelG"
        Me.TopLabelPanelH.Name = "TopLabelPanelH"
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
        Me.tsmMenu1.Name = "tsmMenu1"
        Me.tsmMenu10.Name = "tsmMenu10"
        Me.tsmMenu11.Name = "tsmMenu11"
        Me.tsmMenu2.Name = "tsmMenu2"
        Me.tsmMenu3.Name = "tsmMenu3"
        Me.tsmMenu4.Name = "tsmMenu4"
        Me.tsmMenu5.Name = "tsmMenu5"
        Me.tsmMenu6.Name = "tsmMenu6"
        Me.tsmMenu7.Name = "tsmMenu7"
        Me.tsmMenu8.Name = "tsmMenu8"
        Me.tsmMenu9.Name = "tsmMenu9"
        Me.useCustomLightColorCheckBox.Name = "useCustomLightColorCheckBox"
        Me.VerticalMajorButton.Name = "VerticalMajorButton"
        Me.VerticalMinorButton.Name = "VerticalMinorButton"
        Me.viewerRotation3DSpinBox.Name = "viewerRotation3DSpinBox"
        Me.vLabVSpaceSpinBox.Name = "vLabVSpaceSpinBox"
        Me.wallBackCheckBox.Name = "wallBackCheckBox"
        Me.wallBorderBackSplitButton.Name = "wallBorderBackSplitButton"
        Me.wallBorderCeilingSplitButton.Name = "wallBorderCeilingSplitButton"
        Me.wallBorderFloorSplitButton.Name = "wallBorderFloorSplitButton"
        Me.wallBorderFrontSplitButton.Name = "wallBorderFrontSplitButton"
        Me.wallBorderLeftSplitButton.Name = "wallBorderLeftSplitButton"
        Me.wallBorderRightSplitButton.Name = "wallBorderRightSplitButton"
        Me.wallCeilingCheckBox.Name = "wallCeilingCheckBox"
        Me.wallFillBackSplitButton.Name = "wallFillBackSplitButton"
        Me.wallFillCeilingSplitButton.Name = "wallFillCeilingSplitButton"
        Me.wallFillFloorSplitButton.Name = "wallFillFloorSplitButton"
        Me.wallFillFrontSplitButton.Name = "wallFillFrontSplitButton"
        Me.wallFillLeftSplitButton.Name = "wallFillLeftSplitButton"
        Me.wallFillRightSplitButton.Name = "wallFillRightSplitButton"
        Me.wallFloorCheckBox.Name = "wallFloorCheckBox"
        Me.wallFrontCheckBox.Name = "wallFrontCheckBox"
        Me.wallLeftCheckBox.Name = "wallLeftCheckBox"
        Me.wallRightCheckBox.Name = "wallRightCheckBox"
        Me.wallTransparencyBackSpinBox.Name = "wallTransparencyBackSpinBox"
        Me.wallTransparencyCeilingSpinBox.Name = "wallTransparencyCeilingSpinBox"
        Me.wallTransparencyFloorSpinBox.Name = "wallTransparencyFloorSpinBox"
        Me.wallTransparencyFrontSpinBox.Name = "wallTransparencyFrontSpinBox"
        Me.wallTransparencyLeftSpinBox.Name = "wallTransparencyLeftSpinBox"
        Me.wallTransparencyRightSpinBox.Name = "wallTransparencyRightSpinBox"
        Me.wallWidthBackSpinBox.Name = "wallWidthBackSpinBox"
        Me.wallWidthCeilingSpinBox.Name = "wallWidthCeilingSpinBox"
        Me.wallWidthFloorSpinBox.Name = "wallWidthFloorSpinBox"
        Me.wallWidthFrontSpinBox.Name = "wallWidthFrontSpinBox"
        Me.wallWidthLeftSpinBox.Name = "wallWidthLeftSpinBox"
        Me.wallWidthRightSpinBox.Name = "wallWidthRightSpinBox"
        Me.WireframeRadio.Name = "WireframeRadio"
        Me.XAxisLabel.Name = "XAxisLabel"
        Me.xAxisMaxComboBox.Name = "xAxisMaxComboBox"
        Me.xAxisMinComboBox.Name = "xAxisMinComboBox"
        Me.XAxisRadio.Name = "XAxisRadio"
        Me.xBackAxisLabelFontButton.Name = "xBackAxisLabelFontButton"
        Me.xBackAxisLineSplitButton.Name = "xBackAxisLineSplitButton"
        Me.xBackCrossesYComboBox.Name = "xBackCrossesYComboBox"
        Me.xBackCrossesZComboBox.Name = "xBackCrossesZComboBox"
        Me.xBackLabelCheckBox.Name = "xBackLabelCheckBox"
        Me.xBackLabelComboBox.Name = "xBackLabelComboBox"
        Me.xBackLabelShiftButton.Name = "xBackLabelShiftButton"
        Me.xBackLineCheckBox.Name = "xBackLineCheckBox"
        Me.xBackMajorTickButton.Name = "xBackMajorTickButton"
        Me.xBackMajorTicksCheckBox.Name = "xBackMajorTicksCheckBox"
        Me.xBackMinorTickButton.Name = "xBackMinorTickButton"
        Me.xBackMinorTicksCheckBox.Name = "xBackMinorTicksCheckBox"
        Me.xBackRefLabFontButton.Name = "xBackRefLabFontButton"
        Me.xBackRefLabShiftButton.Name = "xBackRefLabShiftButton"
        Me.xBackTickLabelsCheckBox.Name = "xBackTickLabelsCheckBox"
        Me.xFrontAxisLabelFontButton.Name = "xFrontAxisLabelFontButton"
        Me.xFrontAxisLineSplitButton.Name = "xFrontAxisLineSplitButton"
        Me.xFrontCrossesYComboBox.Name = "xFrontCrossesYComboBox"
        Me.xFrontCrossesZComboBox.Name = "xFrontCrossesZComboBox"
        Me.xFrontLabelCheckBox.Name = "xFrontLabelCheckBox"
        Me.xFrontLabelComboBox.Name = "xFrontLabelComboBox"
        Me.xFrontLabelShiftButton.Name = "xFrontLabelShiftButton"
        Me.xFrontLineCheckBox.Name = "xFrontLineCheckBox"
        Me.xFrontMajorTickButton.Name = "xFrontMajorTickButton"
        Me.xFrontMajorTicksCheckBox.Name = "xFrontMajorTicksCheckBox"
        Me.xFrontMinorTickButton.Name = "xFrontMinorTickButton"
        Me.xFrontMinorTicksCheckBox.Name = "xFrontMinorTicksCheckBox"
        Me.xFrontRefLabFontButton.Name = "xFrontRefLabFontButton"
        Me.xFrontRefLabShiftButton.Name = "xFrontRefLabShiftButton"
        Me.xFrontTickLabelsCheckBox.Name = "xFrontTickLabelsCheckBox"
        Me.YAxisLabel.Name = "YAxisLabel"
        Me.yAxisMaxComboBox.Name = "yAxisMaxComboBox"
        Me.yAxisMinComboBox.Name = "yAxisMinComboBox"
        Me.YAxisRadio.Name = "YAxisRadio"
        Me.yBackAxisLabelFontButton.Name = "yBackAxisLabelFontButton"
        Me.yBackAxisLineSplitButton.Name = "yBackAxisLineSplitButton"
        Me.yBackCrossesXComboBox.Name = "yBackCrossesXComboBox"
        Me.yBackCrossesZComboBox.Name = "yBackCrossesZComboBox"
        Me.yBackLabelCheckBox.Name = "yBackLabelCheckBox"
        Me.yBackLabelComboBox.Name = "yBackLabelComboBox"
        Me.yBackLabelShiftButton.Name = "yBackLabelShiftButton"
        Me.yBackLineCheckBox.Name = "yBackLineCheckBox"
        Me.yBackMajorTickButton.Name = "yBackMajorTickButton"
        Me.yBackMajorTicksCheckBox.Name = "yBackMajorTicksCheckBox"
        Me.yBackMinorTickButton.Name = "yBackMinorTickButton"
        Me.yBackMinorTicksCheckBox.Name = "yBackMinorTicksCheckBox"
        Me.yBackRefLabFontButton.Name = "yBackRefLabFontButton"
        Me.yBackRefLabShiftButton.Name = "yBackRefLabShiftButton"
        Me.yBackTickLabelsCheckBox.Name = "yBackTickLabelsCheckBox"
        Me.yFrontAxisLabelFontButton.Name = "yFrontAxisLabelFontButton"
        Me.yFrontAxisLineSplitButton.Name = "yFrontAxisLineSplitButton"
        Me.yFrontCrossesXComboBox.Name = "yFrontCrossesXComboBox"
        Me.yFrontCrossesZComboBox.Name = "yFrontCrossesZComboBox"
        Me.yFrontLabelCheckBox.Name = "yFrontLabelCheckBox"
        Me.yFrontLabelComboBox.Name = "yFrontLabelComboBox"
        Me.yFrontLabelShiftButton.Name = "yFrontLabelShiftButton"
        Me.yFrontLineCheckBox.Name = "yFrontLineCheckBox"
        Me.yFrontMajorTickButton.Name = "yFrontMajorTickButton"
        Me.yFrontMajorTicksCheckBox.Name = "yFrontMajorTicksCheckBox"
        Me.yFrontMinorTickButton.Name = "yFrontMinorTickButton"
        Me.yFrontMinorTicksCheckBox.Name = "yFrontMinorTicksCheckBox"
        Me.yFrontRefLabFontButton.Name = "yFrontRefLabFontButton"
        Me.yFrontRefLabShiftButton.Name = "yFrontRefLabShiftButton"
        Me.yFrontTickLabelsCheckBox.Name = "yFrontTickLabelsCheckBox"
        Me.ZAxisLabel.Name = "ZAxisLabel"
        Me.zAxisMaxComboBox.Name = "zAxisMaxComboBox"
        Me.zAxisMinComboBox.Name = "zAxisMinComboBox"
        Me.ZAxisRadio.Name = "ZAxisRadio"
        Me.zFrontAxisLabelFontButton.Name = "zFrontAxisLabelFontButton"
        Me.zFrontAxisLineSplitButton.Name = "zFrontAxisLineSplitButton"
        Me.zFrontCrossesXComboBox.Name = "zFrontCrossesXComboBox"
        Me.zFrontCrossesYComboBox.Name = "zFrontCrossesYComboBox"
        Me.zFrontLabelCheckBox.Name = "zFrontLabelCheckBox"
        Me.zFrontLabelComboBox.Name = "zFrontLabelComboBox"
        Me.zFrontLabelShiftButton.Name = "zFrontLabelShiftButton"
        Me.zFrontLineCheckBox.Name = "zFrontLineCheckBox"
        Me.zFrontMajorTickButton.Name = "zFrontMajorTickButton"
        Me.zFrontMajorTicksCheckBox.Name = "zFrontMajorTicksCheckBox"
        Me.zFrontMinorTickButton.Name = "zFrontMinorTickButton"
        Me.zFrontMinorTicksCheckBox.Name = "zFrontMinorTicksCheckBox"
        Me.zFrontRefLabFontButton.Name = "zFrontRefLabFontButton"
        Me.zFrontRefLabFormatButton.Name = "zFrontRefLabFormatButton"
        Me.zFrontRefLabShiftButton.Name = "zFrontRefLabShiftButton"
        Me.zFrontTickLabelsCheckBox.Name = "zFrontTickLabelsCheckBox"
        Me.ZMaxCombo.Name = "ZMaxCombo"
        Me.zoom3DSpinBox.Name = "zoom3DSpinBox"
        Me.ZoomSpinBox.Name = "ZoomSpinBox"
        Me.FormBackPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.FormBackPanel)
        Me.MainTabControl.TabPages.Add(Me.EighthTabPage)
        Me.MainTabControl.TabPages.Add(Me.extraTabPage2)
        Me.MainTabControl.TabPages.Add(Me.extraTabPage7)
        Me.MainTabControl.TabPages.Add(Me.FifthTabPage)
        Me.MainTabControl.TabPages.Add(Me.FirstTabPage)
        Me.MainTabControl.TabPages.Add(Me.FourthTabPage)
        Me.MainTabControl.TabPages.Add(Me.ltabPage1)
        Me.MainTabControl.TabPages.Add(Me.LTabPage2)
        Me.MainTabControl.TabPages.Add(Me.ltabPage3)
        Me.MainTabControl.TabPages.Add(Me.SecondTabPage)
        Me.MainTabControl.TabPages.Add(Me.SeventhTabPage)
        Me.MainTabControl.TabPages.Add(Me.SixthTabPage)
        Me.MainTabControl.TabPages.Add(Me.TabPage1)
        Me.MainTabControl.TabPages.Add(Me.tabPage11)
        Me.MainTabControl.TabPages.Add(Me.TabPage12)
        Me.MainTabControl.TabPages.Add(Me.tabPage14)
        Me.MainTabControl.TabPages.Add(Me.TabPage16)
        Me.MainTabControl.TabPages.Add(Me.TabPage17)
        Me.MainTabControl.TabPages.Add(Me.tabPage1Plain)
        Me.MainTabControl.TabPages.Add(Me.TabPage2)
        Me.MainTabControl.TabPages.Add(Me.tabPage4)
        Me.MainTabControl.TabPages.Add(Me.TabPage6)
        Me.MainTabControl.TabPages.Add(Me.TabPage7)
        Me.MainTabControl.TabPages.Add(Me.TabPage8)
        Me.MainTabControl.TabPages.Add(Me.tabPage8Plain)
        Me.MainTabControl.TabPages.Add(Me.TabPage9)
        Me.MainTabControl.TabPages.Add(Me.tabPage9Plain)
        Me.MainTabControl.TabPages.Add(Me.TabPage_1)
        Me.MainTabControl.TabPages.Add(Me.TabPage_10)
        Me.MainTabControl.TabPages.Add(Me.TabPage_11)
        Me.MainTabControl.TabPages.Add(Me.TabPage_12)
        Me.MainTabControl.TabPages.Add(Me.TabPage_13)
        Me.MainTabControl.TabPages.Add(Me.TabPage_14)
        Me.MainTabControl.TabPages.Add(Me.TabPage_15)
        Me.MainTabControl.TabPages.Add(Me.TabPage_16)
        Me.MainTabControl.TabPages.Add(Me.TabPage_17)
        Me.MainTabControl.TabPages.Add(Me.TabPage_3)
        Me.MainTabControl.TabPages.Add(Me.TabPage_4)
        Me.MainTabControl.TabPages.Add(Me.TabPage_5)
        Me.MainTabControl.TabPages.Add(Me.TabPage_6)
        Me.MainTabControl.TabPages.Add(Me.TabPage_7)
        Me.MainTabControl.TabPages.Add(Me.TabPage_8)
        Me.MainTabControl.TabPages.Add(Me.TabPage_9)
        Me.MainTabControl.TabPages.Add(Me.ThirdTabPage)
        Me.FormBackPanel.Controls.Add(Me.MainTabControl)
        Me.tabPage11.Controls.Add(Me.tabPanel11)
        Me.TabPage12.Controls.Add(Me.TabPanel12)
        Me.tabPage14.Controls.Add(Me.tabPanel14)
        Me.TabPage16.Controls.Add(Me.TabPanel16)
        Me.TabPage17.Controls.Add(Me.TabPanel17)
        Me.tabPage4.Controls.Add(Me.tabPanel4)
        Me.TabPage6.Controls.Add(Me.TabPanel6)
        Me.TabPage8.Controls.Add(Me.tabPanel8)
        Me.shapeContainer2.Shapes.Add(Me.rectangleShape1)
        Me.Name = "SurfacePlot3DFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetAxis5LineButton() As RenlevoControls.SplitButton
        Return Axis5LineButton
    End Function

    Friend Function GetButton102() As RenlevoControls.ButtonNC
        Return Button102
    End Function

    Friend Function GetCheckedListBox44() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox44
    End Function

    Friend Function GetCheckedListBox45() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox45
    End Function

    Friend Function GetCheckedListBox46() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox46
    End Function

    Friend Function GetCheckedListBox47() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox47
    End Function

    Friend Function GetCheckedListBox48() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox48
    End Function

    Friend Function GetComboBox05() As RenlevoControls.ComboBoxNC
        Return ComboBox05
    End Function

    Friend Function GetComboBox082() As RenlevoControls.ComboBoxNC
        Return ComboBox082
    End Function

    Friend Function GetComboBox78() As RenlevoControls.ComboBoxNC
        Return ComboBox78
    End Function

    Friend Function GetComboBox84() As RenlevoControls.ComboBoxNC
        Return ComboBox84
    End Function

    Friend Function GetComboBox88() As RenlevoControls.ComboBoxNC
        Return ComboBox88
    End Function

    Friend Function GetComboBoxA() As RenlevoControls.ComboBoxNC
        Return ComboBoxA
    End Function

    Friend Function GetComboBoxD() As RenlevoControls.ComboBoxNC
        Return ComboBoxD
    End Function

    Friend Function GetLegendComboBox() As RenlevoControls.ComboBoxNC
        Return LegendComboBox
    End Function

    Friend Function GetPanelControl23() As RenlevoControls.PanelNC
        Return PanelControl23
    End Function

    Friend Function GetPanelControl39() As RenlevoControls.PanelNC
        Return PanelControl39
    End Function

    Friend Function GetPanelControl48() As RenlevoControls.PanelNC
        Return PanelControl48
    End Function

    Friend Function GetPanelSlot5() As RenlevoControls.PanelNC
        Return PanelSlot5
    End Function

    Friend Function GetPanelSlot6() As RenlevoControls.PanelNC
        Return PanelSlot6
    End Function

    Friend Function GetRadio02() As RenlevoControls.RadioButtonNC
        Return Radio02
    End Function

    Friend Function GetSpinBox02() As RenlevoControls.SpinBoxNC
        Return SpinBox02
    End Function

    Friend Function GetSpinBox032() As RenlevoControls.SpinBoxNC
        Return SpinBox032
    End Function

    Friend Function GetSpinBox042() As RenlevoControls.SpinBoxNC
        Return SpinBox042
    End Function

    Friend Function GetSpinBox052() As RenlevoControls.SpinBoxNC
        Return SpinBox052
    End Function

    Friend Function GetSpinBox06() As RenlevoControls.SpinBoxNC
        Return SpinBox06
    End Function

    Friend Function GetSpinBox07() As RenlevoControls.SpinBoxNC
        Return SpinBox07
    End Function

    Friend Function GetSpinBox08() As RenlevoControls.SpinBoxNC
        Return SpinBox08
    End Function

    Friend Function GetSpinBox108() As RenlevoControls.SpinBoxNC
        Return SpinBox108
    End Function

    Friend Function GetSpinBox17() As RenlevoControls.SpinBoxNC
        Return SpinBox17
    End Function

    Friend Function GetSpinBox39() As RenlevoControls.SpinBoxNC
        Return SpinBox39
    End Function

    Friend Function GetSpinBox42() As RenlevoControls.SpinBoxNC
        Return SpinBox42
    End Function

    Friend Function GetSpinBoxControl25() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl25
    End Function

    Friend Function GetSpinBoxControl27() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl27
    End Function

    Friend Function GetSpinBoxNC() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC
    End Function

    Friend Function GetSpinBoxSlot1() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot1
    End Function

    Friend Function GetSpinBoxSlot2() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot2
    End Function

    Friend Function GetSpinBoxSlot3() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot3
    End Function

    Friend Function GetSplit02() As RenlevoControls.SplitButton
        Return Split02
    End Function

    Friend Function GetSplitButton() As RenlevoControls.SplitButton
        Return SplitButton
    End Function

    Friend Function GetSplitButton02() As RenlevoControls.SplitButton
        Return SplitButton02
    End Function

    Friend Function GetSplitButton04() As RenlevoControls.SplitButton
        Return SplitButton04
    End Function

    Friend Function GetSplitButton06() As RenlevoControls.SplitButton
        Return SplitButton06
    End Function

    Friend Function GetSplitButton08() As RenlevoControls.SplitButton
        Return SplitButton08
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

    Friend Function GetSplitButton7() As RenlevoControls.SplitButton
        Return SplitButton7
    End Function

    Friend Function GetSplitButton8() As RenlevoControls.SplitButton
        Return SplitButton8
    End Function

    Friend Function GetTextBox4() As RenlevoControls.TextBoxNC
        Return TextBox4
    End Function

    Friend Function GetTextBox5() As RenlevoControls.TextBoxNC
        Return TextBox5
    End Function

    Friend Function GetTextBox52() As RenlevoControls.TextBoxNC
        Return TextBox52
    End Function

    Friend Function GetTextBoxA() As RenlevoControls.TextBoxNC
        Return TextBoxA
    End Function

    Friend Function GetTextBoxSlot5() As RenlevoControls.TextBoxNC
        Return TextBoxSlot5
    End Function

    Friend Function GetTextBoxSlot6() As RenlevoControls.TextBoxNC
        Return TextBoxSlot6
    End Function

    Friend Function GetTextBoxSlot7() As RenlevoControls.TextBoxNC
        Return TextBoxSlot7
    End Function

    Friend Function GetTextBoxSlot8() As RenlevoControls.TextBoxNC
        Return TextBoxSlot8
    End Function

    Friend Function GetTextBoxSlot9() As RenlevoControls.TextBoxNC
        Return TextBoxSlot9
    End Function
End Class
End Namespace
