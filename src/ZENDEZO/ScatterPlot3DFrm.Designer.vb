Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (IsNothing(_components)) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _buttonOrange1 As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()

    Private _formType As Enums._FormType = Enums._FormType.ScatterPlot3DFrm
    Private ItemCount As Integer = 17
    Private _intValue9 As Integer = 100
    Private _intValue10 As Integer = 1
    Private _intValue11 As Integer = 0
    Private _intValue12 As Integer = 0
    Private _flag2 As Boolean = False
    Private _extentDirty As Integer = 0
    Private _isInitialized As Boolean = False

    Private _stringArray3(Me.ItemCount) As String
    Private ItemIndexMap(Me.ItemCount) As Integer
    Private _flag4 As Boolean = False
    Private _flag5 As Boolean = False
    Friend _intValue23 As Integer = 1
    Private MetaFileState As Integer = 0
    Private _intValue25 As Integer = 0
    Private _flag8 As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub
    Friend WithEvents AlphaLabel As RenlevoControls.LabelNC
    Friend WithEvents AlphaTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents AlphaUpDown As RenlevoControls.SpinBoxNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents AxisComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
    Friend WithEvents Button013 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button022 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonA As RenlevoControls.ButtonNC
    Friend WithEvents ButtonB As RenlevoControls.ButtonNC
    Friend WithEvents ButtonC As RenlevoControls.ButtonNC
    Friend WithEvents ButtonD As RenlevoControls.ButtonNC
    Friend WithEvents ButtonE As RenlevoControls.ButtonNC
    Friend WithEvents ButtonEighth As RenlevoControls.ButtonNC
    Friend WithEvents ButtonEleventh As RenlevoControls.ButtonNC
    Friend WithEvents ButtonF As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFifth As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFirst As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFourth As RenlevoControls.ButtonNC
    Friend WithEvents ButtonG As RenlevoControls.ButtonNC
    Friend WithEvents ButtonH As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc01 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc02 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc03 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc04 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc05 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc06 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc08 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc09 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc102 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc112 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc122 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc123 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc132 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc142 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc152 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc16 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc162 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc21 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc32 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc42 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc52 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc62 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc72 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc82 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNinth As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSecond As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSeventh As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSixth As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot21 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot25 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot26 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot29 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot30 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot44 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot46 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTenth As RenlevoControls.ButtonNC
    Friend WithEvents ButtonThird As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTwelfth As RenlevoControls.ButtonNC
    Friend WithEvents Chart1 As Nevron.Chart.WinForm.NChartControl
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox012 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox013 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox023 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox032 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox033 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox043 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox052 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox062 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox072 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox092 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox112 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox222 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox27 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxA As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxB As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxC As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxD As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxFirst As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC08Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc08B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc10B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc30 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC46 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC48 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC74 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc76 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc76B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc78 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC80 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcB As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSecond As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot31 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedListBoxNc1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxNc2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxNc3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxNc4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxNc5 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxNc6 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxNc7 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CLIndAlphaSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents CLIndCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CLIndFillButton As RenlevoControls.ButtonNC
    Friend WithEvents CLIndFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CLIndLineButton As RenlevoControls.ButtonNC
    Friend WithEvents CLMeanAlphaSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents CLMeanCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CLMeanFillButton As RenlevoControls.ButtonNC
    Friend WithEvents CLMeanFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CLMeanLineButton As RenlevoControls.ButtonNC
    Friend WithEvents ComboA As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboB As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox012 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox013 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox022 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox032 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox53 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox62 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox72 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxEighth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxEleventh As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxFifth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxFirst As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxFourth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC108 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC72 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNinth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSecond As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSeventh As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSixth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot40 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot49 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot53 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxTenth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxThird As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxThirteenth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxTwelfth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboC As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboD As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboE As RenlevoControls.ComboBoxNC
    Friend WithEvents ConBandAlphaSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents ConBandCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ConBandFillButton As RenlevoControls.ButtonNC
    Friend WithEvents ConBandFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ConBandLineButton As RenlevoControls.ButtonNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents InnerSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents Label102 As RenlevoControls.LabelNC
    Friend WithEvents Label162 As RenlevoControls.LabelNC
    Friend WithEvents Label37 As RenlevoControls.LabelNC
    Friend WithEvents Label72 As RenlevoControls.LabelNC
    Friend WithEvents Label82 As RenlevoControls.LabelNC
    Friend WithEvents LegendComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents ListBoxFirst As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxSecond As RenlevoControls.ListBoxNC
    Friend WithEvents MainHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NcCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxAlt As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxFifth As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxFourth As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxThird As RenlevoControls.CheckBoxNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonEighth As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFourth As RenlevoControls.ButtonOrange
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel023 As RenlevoControls.PanelNC
    Friend WithEvents Panel042 As RenlevoControls.PanelNC
    Friend WithEvents Panel043 As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel062 As RenlevoControls.PanelNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel072 As RenlevoControls.PanelNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents Panel082 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel132 As RenlevoControls.PanelNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents PanelD As RenlevoControls.PanelNC
    Friend WithEvents PanelFirst As RenlevoControls.PanelNC
    Friend WithEvents PanelG As RenlevoControls.PanelNC
    Friend WithEvents PanelH As RenlevoControls.PanelNC
    Friend WithEvents PanelI As RenlevoControls.PanelNC
    Friend WithEvents PanelJ As RenlevoControls.PanelNC
    Friend WithEvents PanelK As RenlevoControls.PanelNC
    Friend WithEvents PanelL As RenlevoControls.PanelNC
    Friend WithEvents PanelNc01 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc02 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc03 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc14B As RenlevoControls.PanelNC
    Friend WithEvents PanelNc422 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC84 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc98B As RenlevoControls.PanelNC
    Friend WithEvents PanelNcI As RenlevoControls.PanelNC
    Friend WithEvents PanelP As RenlevoControls.PanelNC
    Friend WithEvents PanelQ As RenlevoControls.PanelNC
    Friend WithEvents PanelR As RenlevoControls.PanelNC
    Friend WithEvents PanelS As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot27 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot37 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot43 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot50 As RenlevoControls.PanelNC
    Friend WithEvents PopulationSigmaTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents ProbEllipseAlphaSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents ProbEllipseCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ProbEllipseFillButton As RenlevoControls.ButtonNC
    Friend WithEvents ProbEllipseFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ProbEllipseLineButton As RenlevoControls.ButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RegFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents RegFillComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents RegFillDirectionCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents RegLineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents RegOption1CheckBoxA As RenlevoControls.CheckBoxNC
    Friend WithEvents RegOption1CheckBoxB As RenlevoControls.CheckBoxNC
    Friend WithEvents RegOption2CheckBoxA As RenlevoControls.CheckBoxNC
    Friend WithEvents RegOption2CheckBoxB As RenlevoControls.CheckBoxNC
    Friend WithEvents RegOption3CheckBoxA As RenlevoControls.CheckBoxNC
    Friend WithEvents RegOption3CheckBoxB As RenlevoControls.CheckBoxNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents ResidLineButton As RenlevoControls.ButtonNC
    Friend WithEvents ResidLineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ScatterButton1 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton10 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton11 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton12 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton13 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton14 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton15 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton3 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton4 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton5 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton6 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton7 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton8 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterButton9 As RenlevoControls.ButtonNC
    Friend WithEvents ScatterCheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ScatterCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ScatterComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ScatterComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ScatterComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ScatterPanel5 As RenlevoControls.PanelNC
    Friend WithEvents ShowLegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents SpinA As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinB As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox012 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox013 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox022 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox023 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox032 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox033 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox042 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox052 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox06 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox062 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox07 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox122 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxConfidenceBandAlpha As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxEllipseAlpha As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxFirst As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxMeanAlpha As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc102 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC104 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC56 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC58 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC60 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc62B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc62Fill As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc86 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC88 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC96 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxRegressionAlpha As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinC As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinD As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinE As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinF As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton022 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton023 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton032 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton100 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton106 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton222 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton23 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton24 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton26 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton38 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton42 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton50 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton54 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton66 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton662 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton70 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton78 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton90 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton92 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton94 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonB As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot39 As RenlevoControls.SplitButton
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNc1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNc2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNc3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNc4 As RenlevoControls.TextBoxNC
    Friend WithEvents ViewComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents BlueBorderPanelAlt As RenlevoControls.PanelNC
    Friend WithEvents FooterHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents MainTabs As RenlevoControls.TabControlNC
    Friend WithEvents NcButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents NcPanel As RenlevoControls.PanelNC

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BlueBorderPanelAlt = New RenlevoControls.PanelNC()
        Me.BlueBorderPanelAlt.Name = "BlueBorderPanelAlt"
        Me.FooterHeadingLine = New RenlevoControls.HeadingLine()
        Me.FooterHeadingLine.Name = "FooterHeadingLine"
        Me.MainTabs = New RenlevoControls.TabControlNC()
        Me.MainTabs.Name = "MainTabs"
        Me.NcButtonAlt = New RenlevoControls.ButtonNC()
        Me.NcButtonAlt.Name = "NcButtonAlt"
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.NcPanel.Name = "NcPanel"
        Me._btnBackgroundFill = New RenlevoControls.SplitButton()
        Me._btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me._btnCancel = New RenlevoControls.ButtonNC()
        Me._btnDataBarsBack = New RenlevoControls.ButtonNC()
        Me._btnDataBarsFront = New RenlevoControls.ButtonNC()
        Me._btnDataRefLinesBack = New RenlevoControls.ButtonNC()
        Me._btnDataRefLinesFront = New RenlevoControls.ButtonNC()
        Me._btnExtendZAxis = New RenlevoControls.ButtonNC()
        Me._btnGLabelFont = New RenlevoControls.ButtonNC()
        Me._btnGridMajorZ = New RenlevoControls.SplitButton()
        Me._btnGridMinorZ = New RenlevoControls.SplitButton()
        Me._btnInteriorFill = New RenlevoControls.SplitButton()
        Me._btnLegendFill = New RenlevoControls.SplitButton()
        Me._btnLegendFrame = New RenlevoControls.SplitButton()
        Me._btnNumberMajorTicksZ = New RenlevoControls.ButtonNC()
        Me._btnNumberMinorTicksZ = New RenlevoControls.ButtonNC()
        Me._btnOk = New RenlevoControls.ButtonNC()
        Me._btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me._btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me._btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnWallBorderCeiling = New RenlevoControls.SplitButton()
        Me._btnWallBorderFloor = New RenlevoControls.SplitButton()
        Me._btnWallBorderRight = New RenlevoControls.SplitButton()
        Me._btnWallFillCeiling = New RenlevoControls.SplitButton()
        Me._btnWallFillFloor = New RenlevoControls.SplitButton()
        Me._btnWallFillLeft = New RenlevoControls.SplitButton()
        Me._btnWallFillRight = New RenlevoControls.SplitButton()
        Me._btnXMeanFill = New RenlevoControls.ButtonNC()
        Me._btnYMeanFill = New RenlevoControls.ButtonNC()
        Me._btnZFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me._btnZFrontAxisLine = New RenlevoControls.SplitButton()
        Me._btnZFrontLabelShift = New RenlevoControls.ButtonNC()
        Me._btnZFrontMajorTick = New RenlevoControls.ButtonNC()
        Me._btnZFrontMinorTick = New RenlevoControls.ButtonNC()
        Me._btnZFrontRefLabel = New RenlevoControls.ButtonNC()
        Me._btnZFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me._btnZFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me._btnZMeanFill = New RenlevoControls.ButtonNC()
        Me._checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me._checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me._checkConnect = New RenlevoControls.CheckBoxNC()
        Me._checkDataBarsBack = New RenlevoControls.CheckBoxNC()
        Me._checkDataBarsFront = New RenlevoControls.CheckBoxNC()
        Me._checkDataLinesBack = New RenlevoControls.CheckBoxNC()
        Me._checkDataLinesFront = New RenlevoControls.CheckBoxNC()
        Me._checkExZIntsOnly = New RenlevoControls.CheckBoxNC()
        Me._checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me._checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me._checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me._checkLoess = New RenlevoControls.CheckBoxNC()
        Me._checkMajorGridZ = New RenlevoControls.CheckBoxNC()
        Me._checkMedSmooth = New RenlevoControls.CheckBoxNC()
        Me._checkMinorGridZ = New RenlevoControls.CheckBoxNC()
        Me._checkPoly = New RenlevoControls.CheckBoxNC()
        Me._checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me._checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._checkSpline = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._checkWallCeiling = New RenlevoControls.CheckBoxNC()
        Me._checkWallFloor = New RenlevoControls.CheckBoxNC()
        Me._checkXMeanFill = New RenlevoControls.CheckBoxNC()
        Me._checkYMeanFill = New RenlevoControls.CheckBoxNC()
        Me._checkZFrontLabel = New RenlevoControls.CheckBoxNC()
        Me._checkZFrontLine = New RenlevoControls.CheckBoxNC()
        Me._checkZFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me._checkZFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me._checkZFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me._checkZMeanFill = New RenlevoControls.CheckBoxNC()
        Me._comboExZMax = New RenlevoControls.ComboBoxNC()
        Me._comboExZMin = New RenlevoControls.ComboBoxNC()
        Me._comboZAxisMax = New RenlevoControls.ComboBoxNC()
        Me._comboZAxisMin = New RenlevoControls.ComboBoxNC()
        Me._comboZFrontCrossesX = New RenlevoControls.ComboBoxNC()
        Me._comboZFrontLabel = New RenlevoControls.ComboBoxNC()
        Me._dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLogBaseZ = New RenlevoControls.ComboBoxNC()
        Me._dropDownLogFormatZ = New RenlevoControls.ComboBoxNC()
        Me._dropDownScaleZ = New RenlevoControls.ComboBoxNC()
        Me._dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me._panelButtons = New RenlevoControls.PanelNC()
        Me._spinBGTransparency = New RenlevoControls.SpinBoxNC()
        Me._spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me._spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me._spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me._spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me._spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me._spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me._spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me._spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me._spinSLabelSize = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._spinWallTransparencyCeiling = New RenlevoControls.SpinBoxNC()
        Me._spinWallTransparencyFloor = New RenlevoControls.SpinBoxNC()
        Me._spinWallTransparencyLeft = New RenlevoControls.SpinBoxNC()
        Me._spinWallTransparencyRight = New RenlevoControls.SpinBoxNC()
        Me._tabButton1 = New RenlevoControls.ButtonOrange()
        Me._tabButton10 = New RenlevoControls.ButtonOrange()
        Me._tabButton12 = New RenlevoControls.ButtonOrange()
        Me._tabButton2 = New RenlevoControls.ButtonOrange()
        Me._tabButton3 = New RenlevoControls.ButtonOrange()
        Me._tabButton4 = New RenlevoControls.ButtonOrange()
        Me._tabButton6 = New RenlevoControls.ButtonOrange()
        Me._tabButton7 = New RenlevoControls.ButtonOrange()
        Me._tabButton8 = New RenlevoControls.ButtonOrange()
        Me._tabPage10 = New System.Windows.Forms.TabPage()
        Me._tabPage13 = New System.Windows.Forms.TabPage()
        Me._tabPage15 = New System.Windows.Forms.TabPage()
        Me._tabPage17 = New System.Windows.Forms.TabPage()
        Me._tabPage3 = New System.Windows.Forms.TabPage()
        Me._tabPage5 = New System.Windows.Forms.TabPage()
        Me._tabPage6Item = New System.Windows.Forms.TabPage()
        Me._tabPage8Item = New System.Windows.Forms.TabPage()
        Me._tabPage9Item = New System.Windows.Forms.TabPage()
        Me._tabPanel1 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel17 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me._textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me._textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me._tmsMenu6Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu2Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlphaLabel = New RenlevoControls.LabelNC()
        Me.AlphaTextBox = New RenlevoControls.TextBoxNC()
        Me.AlphaUpDown = New RenlevoControls.SpinBoxNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.AxisComboBox = New RenlevoControls.ComboBoxNC()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_AddWallsAxesToSides = New RenlevoControls.ButtonNC()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_CLFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_CLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.Btn_ConBandFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_ConBandLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_Connect = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectFill = New RenlevoControls.ButtonNC()
        Me.Btn_CustomLightColor = New RenlevoControls.SplitButton()
        Me.Btn_DataBarsBack = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsFront = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsLeft = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsRight = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsTop = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesBack = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesFront = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksLeft = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksRight = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksTop = New RenlevoControls.ButtonNC()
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
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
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
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Btn_LegendFont = New RenlevoControls.ButtonNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_Line45 = New RenlevoControls.SplitButton()
        Me.Btn_Line45Fill = New RenlevoControls.SplitButton()
        Me.Btn_LinRegXY = New RenlevoControls.ButtonNC()
        Me.Btn_LoadInteractiveWindow = New RenlevoControls.ButtonNC()
        Me.Btn_LOESS = New RenlevoControls.ButtonNC()
        Me.Btn_LoessFill = New RenlevoControls.ButtonNC()
        Me.Btn_MedSmooth = New RenlevoControls.ButtonNC()
        Me.Btn_MedSmoothFill = New RenlevoControls.ButtonNC()
        Me.Btn_MultRegFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_MultRegLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksZ = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksZ = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.Btn_OrthReg = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.Btn_PLFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_PLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_PolyFill = New RenlevoControls.ButtonNC()
        Me.Btn_PolyLine = New RenlevoControls.ButtonNC()
        Me.Btn_ProbEllipFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_ProbEllipLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.Btn_RemoveWallsCenterAxes = New RenlevoControls.ButtonNC()
        Me.Btn_Reset3DOrientation = New RenlevoControls.ButtonNC()
        Me.Btn_ResidsFmt = New RenlevoControls.ButtonNC()
        Me.Btn_RobRegM = New RenlevoControls.ButtonNC()
        Me.Btn_RobRegQ = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_Spline = New RenlevoControls.ButtonNC()
        Me.Btn_SplineFill = New RenlevoControls.ButtonNC()
        Me.Btn_Symbols = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelShiftI = New RenlevoControls.ButtonNC()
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
        Me.Btn_XMeanFill = New RenlevoControls.ButtonNC()
        Me.Btn_XMeanLine = New RenlevoControls.ButtonNC()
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
        Me.Btn_YMeanFill = New RenlevoControls.ButtonNC()
        Me.Btn_YMeanLine = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_ZFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_ZMeanFill = New RenlevoControls.ButtonNC()
        Me.Btn_ZMeanLine = New RenlevoControls.ButtonNC()
        Me.BtnAddWallsAxesToSides = New RenlevoControls.ButtonNC()
        Me.btnConnect = New RenlevoControls.ButtonNC()
        Me.btnConnectFill = New RenlevoControls.ButtonNC()
        Me.btnCustomLightColor = New RenlevoControls.SplitButton()
        Me.btnDataBarsBottom = New RenlevoControls.ButtonNC()
        Me.btnDataBarsLeft = New RenlevoControls.ButtonNC()
        Me.btnDataBarsRight = New RenlevoControls.ButtonNC()
        Me.btnDataBarsTop = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesBottom = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.btnDataTicksBottom = New RenlevoControls.ButtonNC()
        Me.btnDataTicksLeft = New RenlevoControls.ButtonNC()
        Me.btnDataTicksRight = New RenlevoControls.ButtonNC()
        Me.btnDataTicksTop = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.btnExHide = New RenlevoControls.ButtonNC()
        Me.btnExNewData = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnFillStripsX = New RenlevoControls.SplitButton()
        Me.btnFillStripsY = New RenlevoControls.SplitButton()
        Me.btnFillStripsZ = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnGridMinorH = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLine45 = New RenlevoControls.SplitButton()
        Me.btnLine45Fill = New RenlevoControls.SplitButton()
        Me.btnLinRegXY = New RenlevoControls.ButtonNC()
        Me.BtnLoadInteractiveWindow = New RenlevoControls.ButtonNC()
        Me.btnLoess = New RenlevoControls.ButtonNC()
        Me.btnLoessFill = New RenlevoControls.ButtonNC()
        Me.btnMedSmooth = New RenlevoControls.ButtonNC()
        Me.btnMedSmoothFill = New RenlevoControls.ButtonNC()
        Me.BtnMultRegFillFmt = New RenlevoControls.ButtonNC()
        Me.BtnMultRegLineFmt = New RenlevoControls.ButtonNC()
        Me.btnNc15 = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.btnOrthReg = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.btnPolyFill = New RenlevoControls.ButtonNC()
        Me.btnPolyLine = New RenlevoControls.ButtonNC()
        Me.BtnRemoveWallsCenterAxes = New RenlevoControls.ButtonNC()
        Me.BtnReset3DOrientation = New RenlevoControls.ButtonNC()
        Me.btnRobRegM = New RenlevoControls.ButtonNC()
        Me.btnRobRegQ = New RenlevoControls.ButtonNC()
        Me.BtnSLabelFont = New RenlevoControls.ButtonNC()
        Me.BtnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSpline = New RenlevoControls.ButtonNC()
        Me.btnSplineFill = New RenlevoControls.ButtonNC()
        Me.btnSymbols = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me.BtnTLabelFont = New RenlevoControls.ButtonNC()
        Me.BtnTLabelFontI = New RenlevoControls.ButtonNC()
        Me.BtnTLabelShift = New RenlevoControls.ButtonNC()
        Me.BtnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me.BtnVLabelFont = New RenlevoControls.ButtonNC()
        Me.BtnVLabelShift = New RenlevoControls.ButtonNC()
        Me.btnWallBorderBack = New RenlevoControls.SplitButton()
        Me.btnWallBorderFront = New RenlevoControls.SplitButton()
        Me.btnWallBorderLeft = New RenlevoControls.SplitButton()
        Me.btnWallFillBack = New RenlevoControls.SplitButton()
        Me.btnWallFillFront = New RenlevoControls.SplitButton()
        Me.btnXBackAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnXBackAxisLine = New RenlevoControls.SplitButton()
        Me.btnXBackLabelShift = New RenlevoControls.ButtonNC()
        Me.btnXBackMajorTick = New RenlevoControls.ButtonNC()
        Me.btnXBackMinorTick = New RenlevoControls.ButtonNC()
        Me.btnXBackRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnXBackRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnXBackRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnXFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnXFrontAxisLine = New RenlevoControls.SplitButton()
        Me.btnXFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.btnXFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.btnXFrontMinorTick = New RenlevoControls.ButtonNC()
        Me.btnXFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnXFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnXFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnXMeanLine = New RenlevoControls.ButtonNC()
        Me.btnYBackAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnYBackAxisLine = New RenlevoControls.SplitButton()
        Me.btnYBackLabelShift = New RenlevoControls.ButtonNC()
        Me.btnYBackMajorTick = New RenlevoControls.ButtonNC()
        Me.btnYBackMinorTick = New RenlevoControls.ButtonNC()
        Me.btnYBackRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnYBackRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnYBackRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnYFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnYFrontAxisLine = New RenlevoControls.SplitButton()
        Me.btnYFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.btnYFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.btnYFrontMinorTick = New RenlevoControls.ButtonNC()
        Me.btnYFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnYFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnYFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnYMeanLine = New RenlevoControls.ButtonNC()
        Me.btnZMeanLine = New RenlevoControls.ButtonNC()
        Me.Button = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
        Me.Button013 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button022 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Button10 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.ButtonA = New RenlevoControls.ButtonNC()
        Me.ButtonB = New RenlevoControls.ButtonNC()
        Me.ButtonC = New RenlevoControls.ButtonNC()
        Me.ButtonD = New RenlevoControls.ButtonNC()
        Me.ButtonE = New RenlevoControls.ButtonNC()
        Me.ButtonEighth = New RenlevoControls.ButtonNC()
        Me.ButtonEleventh = New RenlevoControls.ButtonNC()
        Me.ButtonF = New RenlevoControls.ButtonNC()
        Me.ButtonFifth = New RenlevoControls.ButtonNC()
        Me.ButtonFirst = New RenlevoControls.ButtonNC()
        Me.ButtonFourth = New RenlevoControls.ButtonNC()
        Me.ButtonG = New RenlevoControls.ButtonNC()
        Me.ButtonH = New RenlevoControls.ButtonNC()
        Me.ButtonNc01 = New RenlevoControls.ButtonNC()
        Me.ButtonNc02 = New RenlevoControls.ButtonNC()
        Me.ButtonNc03 = New RenlevoControls.ButtonNC()
        Me.ButtonNc04 = New RenlevoControls.ButtonNC()
        Me.ButtonNc05 = New RenlevoControls.ButtonNC()
        Me.ButtonNc06 = New RenlevoControls.ButtonNC()
        Me.ButtonNc08 = New RenlevoControls.ButtonNC()
        Me.ButtonNc09 = New RenlevoControls.ButtonNC()
        Me.buttonNc1 = New RenlevoControls.ButtonNC()
        Me.ButtonNc10 = New RenlevoControls.ButtonNC()
        Me.ButtonNc102 = New RenlevoControls.ButtonNC()
        Me.ButtonNc11 = New RenlevoControls.ButtonNC()
        Me.ButtonNc112 = New RenlevoControls.ButtonNC()
        Me.ButtonNc12 = New RenlevoControls.ButtonNC()
        Me.ButtonNc122 = New RenlevoControls.ButtonNC()
        Me.ButtonNc123 = New RenlevoControls.ButtonNC()
        Me.ButtonNc13 = New RenlevoControls.ButtonNC()
        Me.ButtonNc132 = New RenlevoControls.ButtonNC()
        Me.ButtonNc14 = New RenlevoControls.ButtonNC()
        Me.ButtonNc142 = New RenlevoControls.ButtonNC()
        Me.ButtonNc15 = New RenlevoControls.ButtonNC()
        Me.ButtonNc152 = New RenlevoControls.ButtonNC()
        Me.ButtonNc16 = New RenlevoControls.ButtonNC()
        Me.ButtonNc162 = New RenlevoControls.ButtonNC()
        Me.ButtonNc17 = New RenlevoControls.ButtonNC()
        Me.ButtonNc18 = New RenlevoControls.ButtonNC()
        Me.ButtonNc19 = New RenlevoControls.ButtonNC()
        Me.ButtonNc2 = New RenlevoControls.ButtonNC()
        Me.ButtonNc20 = New RenlevoControls.ButtonNC()
        Me.ButtonNc21 = New RenlevoControls.ButtonNC()
        Me.ButtonNc22 = New RenlevoControls.ButtonNC()
        Me.ButtonNc3 = New RenlevoControls.ButtonNC()
        Me.ButtonNc32 = New RenlevoControls.ButtonNC()
        Me.ButtonNc4 = New RenlevoControls.ButtonNC()
        Me.ButtonNc42 = New RenlevoControls.ButtonNC()
        Me.ButtonNc5 = New RenlevoControls.ButtonNC()
        Me.ButtonNc52 = New RenlevoControls.ButtonNC()
        Me.ButtonNc6 = New RenlevoControls.ButtonNC()
        Me.ButtonNc62 = New RenlevoControls.ButtonNC()
        Me.ButtonNc7 = New RenlevoControls.ButtonNC()
        Me.ButtonNc72 = New RenlevoControls.ButtonNC()
        Me.ButtonNc8 = New RenlevoControls.ButtonNC()
        Me.ButtonNc82 = New RenlevoControls.ButtonNC()
        Me.ButtonNc9 = New RenlevoControls.ButtonNC()
        Me.ButtonNinth = New RenlevoControls.ButtonNC()
        Me.ButtonSecond = New RenlevoControls.ButtonNC()
        Me.ButtonSeventh = New RenlevoControls.ButtonNC()
        Me.ButtonSixth = New RenlevoControls.ButtonNC()
        Me.ButtonSlot13 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot14 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot15 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot20 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot21 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot25 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot26 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot28 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot29 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot3 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot30 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot4 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot44 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot46 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot8 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot9 = New RenlevoControls.ButtonNC()
        Me.ButtonTenth = New RenlevoControls.ButtonNC()
        Me.ButtonThird = New RenlevoControls.ButtonNC()
        Me.ButtonTwelfth = New RenlevoControls.ButtonNC()
        Me.Chart1 = New Nevron.Chart.WinForm.NChartControl()
        Me.Check_Autofit = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Check_CLFill = New RenlevoControls.CheckBoxNC()
        Me.Check_CLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ConBandFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ConBandLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Connect = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectFill = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsBack = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsFront = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesBack = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesFront = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.Check_ExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExZIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_FillStripsX = New RenlevoControls.CheckBoxNC()
        Me.Check_FillStripsY = New RenlevoControls.CheckBoxNC()
        Me.Check_FillStripsZ = New RenlevoControls.CheckBoxNC()
        Me.Check_FrameLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Check_Line45 = New RenlevoControls.CheckBoxNC()
        Me.Check_Line45Fill = New RenlevoControls.CheckBoxNC()
        Me.Check_LinRegXY = New RenlevoControls.CheckBoxNC()
        Me.Check_LOESS = New RenlevoControls.CheckBoxNC()
        Me.Check_LoessFill = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridZ = New RenlevoControls.CheckBoxNC()
        Me.Check_MedSmooth = New RenlevoControls.CheckBoxNC()
        Me.Check_MedSmoothFill = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridZ = New RenlevoControls.CheckBoxNC()
        Me.Check_MultRegFill = New RenlevoControls.CheckBoxNC()
        Me.Check_MultRegLine = New RenlevoControls.CheckBoxNC()
        Me.Check_OrthReg = New RenlevoControls.CheckBoxNC()
        Me.Check_PLFill = New RenlevoControls.CheckBoxNC()
        Me.Check_PLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Poly = New RenlevoControls.CheckBoxNC()
        Me.Check_PolyFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ProbEllipFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ProbEllipLine = New RenlevoControls.CheckBoxNC()
        Me.Check_RemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.Check_Resids = New RenlevoControls.CheckBoxNC()
        Me.Check_RobRegM = New RenlevoControls.CheckBoxNC()
        Me.Check_RobRegQ = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_Spline = New RenlevoControls.CheckBoxNC()
        Me.Check_SplineFill = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomWidth = New RenlevoControls.CheckBoxNC()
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
        Me.Check_XMeanFill = New RenlevoControls.CheckBoxNC()
        Me.Check_XMeanLine = New RenlevoControls.CheckBoxNC()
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
        Me.Check_YMeanFill = New RenlevoControls.CheckBoxNC()
        Me.Check_YMeanLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_ZFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_ZMeanFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ZMeanLine = New RenlevoControls.CheckBoxNC()
        Me.CheckAutofit = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox012 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox013 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox023 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox033 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox043 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox052 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox062 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox072 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox092 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox112 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox222 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox_RegInt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox_RegX = New RenlevoControls.CheckBoxNC()
        Me.CheckBox_RegXSquared = New RenlevoControls.CheckBoxNC()
        Me.CheckBox_RegXZ = New RenlevoControls.CheckBoxNC()
        Me.CheckBox_RegZ = New RenlevoControls.CheckBoxNC()
        Me.CheckBox_RegZSquared = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxA = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxB = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxC = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxD = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFirst = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC08Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc08B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc10B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC46 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC48 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC74 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc76 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc76B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc78 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC80 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcB = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSecond = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot31 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot7 = New RenlevoControls.CheckBoxNC()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.checkConnectFill = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesBottom = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.CheckedListBoxNc1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxNc2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxNc3 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxNc4 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxNc5 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxNc6 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxNc7 = New System.Windows.Forms.CheckedListBox()
        Me.checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me.checkExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.checkExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.checkFillStripsX = New RenlevoControls.CheckBoxNC()
        Me.checkFillStripsY = New RenlevoControls.CheckBoxNC()
        Me.checkFillStripsZ = New RenlevoControls.CheckBoxNC()
        Me.checkFrameLabels = New RenlevoControls.CheckBoxNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.checkLine45 = New RenlevoControls.CheckBoxNC()
        Me.checkLine45Fill = New RenlevoControls.CheckBoxNC()
        Me.checkLinRegXY = New RenlevoControls.CheckBoxNC()
        Me.checkLoessFill = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMedSmoothFill = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkOrthReg = New RenlevoControls.CheckBoxNC()
        Me.checkPolyFill = New RenlevoControls.CheckBoxNC()
        Me.checkRemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.checkRobRegM = New RenlevoControls.CheckBoxNC()
        Me.checkRobRegQ = New RenlevoControls.CheckBoxNC()
        Me.checkShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.checkSplineFill = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.CheckTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.CheckTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.CheckTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.CheckTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkUseCustomLightColor = New RenlevoControls.CheckBoxNC()
        Me.checkWallBack = New RenlevoControls.CheckBoxNC()
        Me.checkWallFront = New RenlevoControls.CheckBoxNC()
        Me.checkWallLeft = New RenlevoControls.CheckBoxNC()
        Me.checkWallRight = New RenlevoControls.CheckBoxNC()
        Me.checkXBackLabel = New RenlevoControls.CheckBoxNC()
        Me.checkXBackLine = New RenlevoControls.CheckBoxNC()
        Me.checkXBackMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkXBackMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkXBackTickLabels = New RenlevoControls.CheckBoxNC()
        Me.checkXFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.checkXFrontLine = New RenlevoControls.CheckBoxNC()
        Me.checkXFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkXFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkXFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.checkXMeanLine = New RenlevoControls.CheckBoxNC()
        Me.checkYBackLabel = New RenlevoControls.CheckBoxNC()
        Me.checkYBackLine = New RenlevoControls.CheckBoxNC()
        Me.checkYBackMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkYBackMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkYBackTickLabels = New RenlevoControls.CheckBoxNC()
        Me.checkYFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.checkYFrontLine = New RenlevoControls.CheckBoxNC()
        Me.checkYFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkYFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkYFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.checkYMeanLine = New RenlevoControls.CheckBoxNC()
        Me.checkZMeanLine = New RenlevoControls.CheckBoxNC()
        Me.CLIndAlphaSpin = New RenlevoControls.SpinBoxNC()
        Me.CLIndCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CLIndFillButton = New RenlevoControls.ButtonNC()
        Me.CLIndFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CLIndLineButton = New RenlevoControls.ButtonNC()
        Me.CLMeanAlphaSpin = New RenlevoControls.SpinBoxNC()
        Me.CLMeanCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CLMeanFillButton = New RenlevoControls.ButtonNC()
        Me.CLMeanFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CLMeanLineButton = New RenlevoControls.ButtonNC()
        Me.Combo_ExXMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExXMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExZMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExZMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TrendLineLabel = New RenlevoControls.ComboBoxNC()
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
        Me.ComboA = New RenlevoControls.ComboBoxNC()
        Me.ComboB = New RenlevoControls.ComboBoxNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox012 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox013 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox022 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox032 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.comboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox53 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox62 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox72 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxEighth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxEleventh = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxFifth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxFirst = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxFourth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC108 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC72 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNinth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSecond = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSeventh = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSixth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot40 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot49 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot53 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxTenth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxThird = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxThirteenth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxTwelfth = New RenlevoControls.ComboBoxNC()
        Me.ComboC = New RenlevoControls.ComboBoxNC()
        Me.ComboD = New RenlevoControls.ComboBoxNC()
        Me.ComboE = New RenlevoControls.ComboBoxNC()
        Me.comboExXMax = New RenlevoControls.ComboBoxNC()
        Me.comboExXMin = New RenlevoControls.ComboBoxNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.ComboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboXBackCrossesY = New RenlevoControls.ComboBoxNC()
        Me.ComboXBackCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.comboXFrontCrossesY = New RenlevoControls.ComboBoxNC()
        Me.ComboXFrontCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.comboXFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboYBackCrossesX = New RenlevoControls.ComboBoxNC()
        Me.ComboYBackCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.comboYBackLabel = New RenlevoControls.ComboBoxNC()
        Me.comboYFrontCrossesX = New RenlevoControls.ComboBoxNC()
        Me.ComboYFrontCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.comboYFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.ComboZFrontCrossesY = New RenlevoControls.ComboBoxNC()
        Me.ConBandAlphaSpin = New RenlevoControls.SpinBoxNC()
        Me.ConBandCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ConBandFillButton = New RenlevoControls.ButtonNC()
        Me.ConBandFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ConBandLineButton = New RenlevoControls.ButtonNC()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.DropDown_ConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToConnect = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToLoess = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToPoly = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToSpline = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LightingScheme = New RenlevoControls.ComboBoxNC()
        Me.DropDown_Line45Fill = New RenlevoControls.ComboBoxNC()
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
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToConnect = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToLoess = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToPoly = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToSpline = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.dropDownLightingScheme = New RenlevoControls.ComboBoxNC()
        Me.dropDownLine45Fill = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogBaseX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.dropDownScaleX = New RenlevoControls.ComboBoxNC()
        Me.dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.DropDownSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.DropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.EighthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EleventhMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.FifthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FifthPanel = New RenlevoControls.PanelNC()
        Me.FirstMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.FourthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FourthPanel = New RenlevoControls.PanelNC()
        Me.Heading1 = New RenlevoControls.HeadingUnderline()
        Me.Heading2 = New RenlevoControls.HeadingUnderline()
        Me.Heading3 = New RenlevoControls.HeadingUnderline()
        Me.Heading4 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.headingLine4 = New RenlevoControls.HeadingLine()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline25 = New RenlevoControls.HeadingUnderline()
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
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline49 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline53 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline55 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline66 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline68 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline69 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline70 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline71 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline72 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline73 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.InnerSplitter = New System.Windows.Forms.SplitContainer()
        Me.Label = New RenlevoControls.LabelNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.Label102 = New RenlevoControls.LabelNC()
        Me.Label104 = New RenlevoControls.LabelNC()
        Me.label108 = New RenlevoControls.LabelNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.label111 = New RenlevoControls.LabelNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Label141 = New RenlevoControls.LabelNC()
        Me.Label144 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label15 = New RenlevoControls.LabelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label153 = New RenlevoControls.LabelNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Label16 = New RenlevoControls.LabelNC()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.label167 = New RenlevoControls.LabelNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Label17 = New RenlevoControls.LabelNC()
        Me.Label170 = New RenlevoControls.LabelNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.Label178 = New RenlevoControls.LabelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label18 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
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
        Me.Label215 = New RenlevoControls.LabelNC()
        Me.label218 = New RenlevoControls.LabelNC()
        Me.label219 = New RenlevoControls.LabelNC()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.label220 = New RenlevoControls.LabelNC()
        Me.Label221 = New RenlevoControls.LabelNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.Label223 = New RenlevoControls.LabelNC()
        Me.Label225 = New RenlevoControls.LabelNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.label231 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label37 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.label47 = New RenlevoControls.LabelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Label50 = New RenlevoControls.LabelNC()
        Me.label51 = New RenlevoControls.LabelNC()
        Me.Label56 = New RenlevoControls.LabelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.Label72 = New RenlevoControls.LabelNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Label82 = New RenlevoControls.LabelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.LabelNC100 = New RenlevoControls.LabelNC()
        Me.LabelNC101 = New RenlevoControls.LabelNC()
        Me.LabelNC102 = New RenlevoControls.LabelNC()
        Me.LabelNC103 = New RenlevoControls.LabelNC()
        Me.LabelNC104 = New RenlevoControls.LabelNC()
        Me.LabelNC105 = New RenlevoControls.LabelNC()
        Me.LabelNC106 = New RenlevoControls.LabelNC()
        Me.LabelNC107 = New RenlevoControls.LabelNC()
        Me.LabelNC108 = New RenlevoControls.LabelNC()
        Me.LabelNC109 = New RenlevoControls.LabelNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC110 = New RenlevoControls.LabelNC()
        Me.LabelNC111 = New RenlevoControls.LabelNC()
        Me.LabelNC112 = New RenlevoControls.LabelNC()
        Me.LabelNC113 = New RenlevoControls.LabelNC()
        Me.LabelNC114 = New RenlevoControls.LabelNC()
        Me.LabelNC115 = New RenlevoControls.LabelNC()
        Me.LabelNC116 = New RenlevoControls.LabelNC()
        Me.LabelNC117 = New RenlevoControls.LabelNC()
        Me.LabelNC118 = New RenlevoControls.LabelNC()
        Me.LabelNC119 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC120 = New RenlevoControls.LabelNC()
        Me.LabelNC121 = New RenlevoControls.LabelNC()
        Me.LabelNC122 = New RenlevoControls.LabelNC()
        Me.LabelNC123 = New RenlevoControls.LabelNC()
        Me.LabelNC124 = New RenlevoControls.LabelNC()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC14 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.labelNc17 = New RenlevoControls.LabelNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.labelNc19 = New RenlevoControls.LabelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.labelNc21 = New RenlevoControls.LabelNC()
        Me.labelNc22 = New RenlevoControls.LabelNC()
        Me.labelNc23 = New RenlevoControls.LabelNC()
        Me.labelNc24 = New RenlevoControls.LabelNC()
        Me.labelNc25 = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.labelNc27 = New RenlevoControls.LabelNC()
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.labelNc32 = New RenlevoControls.LabelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.labelNc35 = New RenlevoControls.LabelNC()
        Me.labelNc36 = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.LabelNC38 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC43 = New RenlevoControls.LabelNC()
        Me.LabelNC44 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC46 = New RenlevoControls.LabelNC()
        Me.LabelNC47 = New RenlevoControls.LabelNC()
        Me.LabelNC48 = New RenlevoControls.LabelNC()
        Me.LabelNC49 = New RenlevoControls.LabelNC()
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
        Me.labelNc69 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.labelNc70 = New RenlevoControls.LabelNC()
        Me.LabelNC71 = New RenlevoControls.LabelNC()
        Me.LabelNC72 = New RenlevoControls.LabelNC()
        Me.LabelNC73 = New RenlevoControls.LabelNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.LabelNC75 = New RenlevoControls.LabelNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.LabelNC77 = New RenlevoControls.LabelNC()
        Me.LabelNC78 = New RenlevoControls.LabelNC()
        Me.LabelNC79 = New RenlevoControls.LabelNC()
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
        Me.LegendComboBox = New RenlevoControls.ComboBoxNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBoxFirst = New RenlevoControls.ListBoxNC()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBoxSecond = New RenlevoControls.ListBoxNC()
        Me.listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me.LTabPage1 = New System.Windows.Forms.TabPage()
        Me.LTabPage2 = New System.Windows.Forms.TabPage()
        Me.LTabPage3 = New System.Windows.Forms.TabPage()
        Me.MainHeadingLine = New RenlevoControls.HeadingLine()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile15 = New System.Windows.Forms.ToolStripSeparator()
        Me.NcCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxAlt = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxFifth = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxFourth = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxThird = New RenlevoControls.CheckBoxNC()
        Me.nChartControl1 = New Nevron.Chart.WinForm.NChartControl()
        Me.NinthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonEighth = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonFourth = New RenlevoControls.ButtonOrange()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel023 = New RenlevoControls.PanelNC()
        Me.Panel042 = New RenlevoControls.PanelNC()
        Me.Panel043 = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel062 = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel072 = New RenlevoControls.PanelNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel082 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.panel17 = New RenlevoControls.PanelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.Panel35 = New RenlevoControls.PanelNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Panel_RefLineSingle = New RenlevoControls.PanelNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.PanelD = New RenlevoControls.PanelNC()
        Me.PanelFirst = New RenlevoControls.PanelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelG = New RenlevoControls.PanelNC()
        Me.PanelH = New RenlevoControls.PanelNC()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.PanelI = New RenlevoControls.PanelNC()
        Me.PanelJ = New RenlevoControls.PanelNC()
        Me.PanelK = New RenlevoControls.PanelNC()
        Me.PanelL = New RenlevoControls.PanelNC()
        Me.PanelNc01 = New RenlevoControls.PanelNC()
        Me.PanelNc02 = New RenlevoControls.PanelNC()
        Me.PanelNc03 = New RenlevoControls.PanelNC()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.PanelNC100 = New RenlevoControls.PanelNC()
        Me.PanelNC101 = New RenlevoControls.PanelNC()
        Me.PanelNC102 = New RenlevoControls.PanelNC()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.PanelNC113 = New RenlevoControls.PanelNC()
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.panelNc116 = New RenlevoControls.PanelNC()
        Me.PanelNC117 = New RenlevoControls.PanelNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.PanelNC119 = New RenlevoControls.PanelNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.PanelNC120 = New RenlevoControls.PanelNC()
        Me.PanelNC121 = New RenlevoControls.PanelNC()
        Me.panelNc124 = New RenlevoControls.PanelNC()
        Me.panelNc125 = New RenlevoControls.PanelNC()
        Me.PanelNC127 = New RenlevoControls.PanelNC()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.PanelNC129 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.PanelNC131 = New RenlevoControls.PanelNC()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC139 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.PanelNC142 = New RenlevoControls.PanelNC()
        Me.PanelNC143 = New RenlevoControls.PanelNC()
        Me.PanelNC144 = New RenlevoControls.PanelNC()
        Me.PanelNc14B = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.PanelNC162 = New RenlevoControls.PanelNC()
        Me.PanelNC163 = New RenlevoControls.PanelNC()
        Me.PanelNC164 = New RenlevoControls.PanelNC()
        Me.PanelNC165 = New RenlevoControls.PanelNC()
        Me.panelNc168 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.PanelNC170 = New RenlevoControls.PanelNC()
        Me.PanelNC171 = New RenlevoControls.PanelNC()
        Me.PanelNC172 = New RenlevoControls.PanelNC()
        Me.PanelNC173 = New RenlevoControls.PanelNC()
        Me.PanelNC174 = New RenlevoControls.PanelNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.panelNc180 = New RenlevoControls.PanelNC()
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
        Me.panelNc29 = New RenlevoControls.PanelNC()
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
        Me.PanelNc422 = New RenlevoControls.PanelNC()
        Me.panelNc43 = New RenlevoControls.PanelNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.PanelNC49 = New RenlevoControls.PanelNC()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.PanelNC55 = New RenlevoControls.PanelNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.PanelNC59 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC60 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.panelNc66 = New RenlevoControls.PanelNC()
        Me.PanelNC67 = New RenlevoControls.PanelNC()
        Me.PanelNC68 = New RenlevoControls.PanelNC()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.PanelNC73 = New RenlevoControls.PanelNC()
        Me.PanelNC75 = New RenlevoControls.PanelNC()
        Me.PanelNC76 = New RenlevoControls.PanelNC()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.PanelNC83 = New RenlevoControls.PanelNC()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
        Me.PanelNC87 = New RenlevoControls.PanelNC()
        Me.PanelNC88 = New RenlevoControls.PanelNC()
        Me.PanelNC89 = New RenlevoControls.PanelNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.PanelNC90 = New RenlevoControls.PanelNC()
        Me.PanelNC91 = New RenlevoControls.PanelNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.PanelNC95 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.PanelNC97 = New RenlevoControls.PanelNC()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNc98B = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.PanelNcI = New RenlevoControls.PanelNC()
        Me.PanelP = New RenlevoControls.PanelNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.PanelQ = New RenlevoControls.PanelNC()
        Me.PanelR = New RenlevoControls.PanelNC()
        Me.panelRefLineSingle = New RenlevoControls.PanelNC()
        Me.PanelS = New RenlevoControls.PanelNC()
        Me.PanelSlot27 = New RenlevoControls.PanelNC()
        Me.PanelSlot37 = New RenlevoControls.PanelNC()
        Me.PanelSlot43 = New RenlevoControls.PanelNC()
        Me.PanelSlot50 = New RenlevoControls.PanelNC()
        Me.panelSymbols = New RenlevoControls.PanelNC()
        Me.PopulationSigmaTextBox = New RenlevoControls.TextBoxNC()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.ProbEllipseAlphaSpin = New RenlevoControls.SpinBoxNC()
        Me.ProbEllipseCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ProbEllipseFillButton = New RenlevoControls.ButtonNC()
        Me.ProbEllipseFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ProbEllipseLineButton = New RenlevoControls.ButtonNC()
        Me.Radio2D = New RenlevoControls.RadioButtonNC()
        Me.Radio3D = New RenlevoControls.RadioButtonNC()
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
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionEight = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionEighteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionEleven = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionFifteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionFive = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionFour = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionFourteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionNine = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionNineteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionOne = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionSeven = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionSeventeen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionSix = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionSixteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionTen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionThirteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionThree = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionTwelve = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionTwenty = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionTwentyOne = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionTwo = New RenlevoControls.RadioButtonNC()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RegFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.RegFillComboBox = New RenlevoControls.ComboBoxNC()
        Me.RegFillDirectionCombo = New RenlevoControls.ComboBoxNC()
        Me.RegLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.RegOption1CheckBoxA = New RenlevoControls.CheckBoxNC()
        Me.RegOption1CheckBoxB = New RenlevoControls.CheckBoxNC()
        Me.RegOption2CheckBoxA = New RenlevoControls.CheckBoxNC()
        Me.RegOption2CheckBoxB = New RenlevoControls.CheckBoxNC()
        Me.RegOption3CheckBoxA = New RenlevoControls.CheckBoxNC()
        Me.RegOption3CheckBoxB = New RenlevoControls.CheckBoxNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.ResidLineButton = New RenlevoControls.ButtonNC()
        Me.ResidLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.ScatterButton1 = New RenlevoControls.ButtonNC()
        Me.ScatterButton10 = New RenlevoControls.ButtonNC()
        Me.ScatterButton11 = New RenlevoControls.ButtonNC()
        Me.ScatterButton12 = New RenlevoControls.ButtonNC()
        Me.ScatterButton13 = New RenlevoControls.ButtonNC()
        Me.ScatterButton14 = New RenlevoControls.ButtonNC()
        Me.ScatterButton15 = New RenlevoControls.ButtonNC()
        Me.ScatterButton2 = New RenlevoControls.ButtonNC()
        Me.ScatterButton3 = New RenlevoControls.ButtonNC()
        Me.ScatterButton4 = New RenlevoControls.ButtonNC()
        Me.ScatterButton5 = New RenlevoControls.ButtonNC()
        Me.ScatterButton6 = New RenlevoControls.ButtonNC()
        Me.ScatterButton7 = New RenlevoControls.ButtonNC()
        Me.ScatterButton8 = New RenlevoControls.ButtonNC()
        Me.ScatterButton9 = New RenlevoControls.ButtonNC()
        Me.ScatterCheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.ScatterCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ScatterComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ScatterComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ScatterComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ScatterPanel5 = New RenlevoControls.PanelNC()
        Me.SecondMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondPanel = New RenlevoControls.PanelNC()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.SecondTitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.SeventhMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShowLegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.SixthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spin3DElevation = New RenlevoControls.SpinBoxNC()
        Me.Spin3DPerspectiveAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin3DRotation = New RenlevoControls.SpinBoxNC()
        Me.Spin3DViewerRotation = New RenlevoControls.SpinBoxNC()
        Me.Spin3DZoom = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DElevation = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DPerspectiveAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DRotation = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DViewerRotation = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DZoom = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaCL = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaConBand = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaPL = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaProbEllip = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_CalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DimDepth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DimHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DimWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_ExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.Spin_ExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.Spin_FillStripsTransparencyX = New RenlevoControls.SpinBoxNC()
        Me.Spin_FillStripsTransparencyY = New RenlevoControls.SpinBoxNC()
        Me.Spin_FillStripsTransparencyZ = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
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
        Me.Spin_Line45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_LoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.Spin_LoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalc = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.Spin_PolyOrder = New RenlevoControls.SpinBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_RowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_SplineDerivatives = New RenlevoControls.SpinBoxNC()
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
        Me.SpinA = New RenlevoControls.SpinBoxNC()
        Me.SpinB = New RenlevoControls.SpinBoxNC()
        Me.SpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox012 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox013 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox022 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox023 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox032 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox033 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox042 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox052 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox062 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox07 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox122 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxConfidenceBandAlpha = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxEllipseAlpha = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFirst = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxMeanAlpha = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc102 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC104 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC56 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC58 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC60 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc62B = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc62Fill = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc86 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC88 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC96 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxRegressionAlpha = New RenlevoControls.SpinBoxNC()
        Me.SpinC = New RenlevoControls.SpinBoxNC()
        Me.spinCalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.SpinD = New RenlevoControls.SpinBoxNC()
        Me.SpinDimDepth = New RenlevoControls.SpinBoxNC()
        Me.SpinDimHeight = New RenlevoControls.SpinBoxNC()
        Me.SpinDimWidth = New RenlevoControls.SpinBoxNC()
        Me.SpinE = New RenlevoControls.SpinBoxNC()
        Me.spinExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.SpinF = New RenlevoControls.SpinBoxNC()
        Me.spinFillStripsTransparencyX = New RenlevoControls.SpinBoxNC()
        Me.spinFillStripsTransparencyY = New RenlevoControls.SpinBoxNC()
        Me.spinFillStripsTransparencyZ = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.spinLine45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.spinLoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.spinLoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.spinNumCalc = New RenlevoControls.SpinBoxNC()
        Me.spinNumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.spinPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinRowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.spinSplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.SpinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me.SpinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.SpinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.SpinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.SpinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.SpinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinWallTransparencyBack = New RenlevoControls.SpinBoxNC()
        Me.spinWallTransparencyFront = New RenlevoControls.SpinBoxNC()
        Me.spinWallWidthBack = New RenlevoControls.SpinBoxNC()
        Me.spinWallWidthCeiling = New RenlevoControls.SpinBoxNC()
        Me.spinWallWidthFloor = New RenlevoControls.SpinBoxNC()
        Me.spinWallWidthFront = New RenlevoControls.SpinBoxNC()
        Me.spinWallWidthLeft = New RenlevoControls.SpinBoxNC()
        Me.spinWallWidthRight = New RenlevoControls.SpinBoxNC()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton022 = New RenlevoControls.SplitButton()
        Me.SplitButton023 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton032 = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton100 = New RenlevoControls.SplitButton()
        Me.SplitButton106 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton222 = New RenlevoControls.SplitButton()
        Me.SplitButton23 = New RenlevoControls.SplitButton()
        Me.SplitButton24 = New RenlevoControls.SplitButton()
        Me.SplitButton26 = New RenlevoControls.SplitButton()
        Me.SplitButton38 = New RenlevoControls.SplitButton()
        Me.SplitButton42 = New RenlevoControls.SplitButton()
        Me.SplitButton50 = New RenlevoControls.SplitButton()
        Me.SplitButton54 = New RenlevoControls.SplitButton()
        Me.SplitButton66 = New RenlevoControls.SplitButton()
        Me.SplitButton662 = New RenlevoControls.SplitButton()
        Me.SplitButton70 = New RenlevoControls.SplitButton()
        Me.SplitButton78 = New RenlevoControls.SplitButton()
        Me.SplitButton90 = New RenlevoControls.SplitButton()
        Me.SplitButton92 = New RenlevoControls.SplitButton()
        Me.SplitButton94 = New RenlevoControls.SplitButton()
        Me.SplitButtonB = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot39 = New RenlevoControls.SplitButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.TabControl = New RenlevoControls.TabControlNC()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.TabControlNC3 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.tabPage12 = New System.Windows.Forms.TabPage()
        Me.tabPage14 = New System.Windows.Forms.TabPage()
        Me.tabPage16 = New System.Windows.Forms.TabPage()
        Me.tabPage1Item = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tabPage2Item = New System.Windows.Forms.TabPage()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.tabPage7Item = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPage_16 = New System.Windows.Forms.TabPage()
        Me.TabPage_17 = New System.Windows.Forms.TabPage()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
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
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TenthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox10 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox8 = New RenlevoControls.TextBoxNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendSeparator = New RenlevoControls.TextBoxNC()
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
        Me.textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.TextBoxNc1 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNc2 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNc3 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNc4 = New RenlevoControls.TextBoxNC()
        Me.ThirdMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThirdPanel = New RenlevoControls.PanelNC()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.titleBottom1ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleTop2ShiftButton = New RenlevoControls.ButtonNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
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
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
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
        Me.ViewComboBox = New RenlevoControls.ComboBoxNC()
        Me.SuspendLayout()
        Me._btnBackgroundFill.Name = "_btnBackgroundFill"
        Me._btnBackgroundFrame.Name = "_btnBackgroundFrame"
        Me._btnCancel.Name = "_btnCancel"
        Me._btnDataBarsBack.Name = "_btnDataBarsBack"
        Me._btnDataBarsFront.Name = "_btnDataBarsFront"
        Me._btnDataRefLinesBack.Name = "_btnDataRefLinesBack"
        Me._btnDataRefLinesFront.Name = "_btnDataRefLinesFront"
        Me._btnExtendZAxis.Name = "_btnExtendZAxis"
        Me._btnGLabelFont.Name = "_btnGLabelFont"
        Me._btnGridMajorZ.Name = "_btnGridMajorZ"
        Me._btnGridMinorZ.Name = "_btnGridMinorZ"
        Me._btnInteriorFill.Name = "_btnInteriorFill"
        Me._btnLegendFill.Name = "_btnLegendFill"
        Me._btnLegendFrame.Name = "_btnLegendFrame"
        Me._btnNumberMajorTicksZ.Name = "_btnNumberMajorTicksZ"
        Me._btnNumberMinorTicksZ.Name = "_btnNumberMinorTicksZ"
        Me._btnOk.Name = "_btnOk"
        Me._btnSLabelFontI.Name = "_btnSLabelFontI"
        Me._btnSLabelShiftI.Name = "_btnSLabelShiftI"
        Me._btnVLabelFontI.Name = "_btnVLabelFontI"
        Me._btnVLabelShiftI.Name = "_btnVLabelShiftI"
        Me._btnWallBorderCeiling.Name = "_btnWallBorderCeiling"
        Me._btnWallBorderFloor.Name = "_btnWallBorderFloor"
        Me._btnWallBorderRight.Name = "_btnWallBorderRight"
        Me._btnWallFillCeiling.Name = "_btnWallFillCeiling"
        Me._btnWallFillFloor.Name = "_btnWallFillFloor"
        Me._btnWallFillLeft.Name = "_btnWallFillLeft"
        Me._btnWallFillRight.Name = "_btnWallFillRight"
        Me._btnXMeanFill.Name = "_btnXMeanFill"
        Me._btnYMeanFill.Name = "_btnYMeanFill"
        Me._btnZFrontAxisLabelFont.Name = "_btnZFrontAxisLabelFont"
        Me._btnZFrontAxisLine.Name = "_btnZFrontAxisLine"
        Me._btnZFrontLabelShift.Name = "_btnZFrontLabelShift"
        Me._btnZFrontMajorTick.Name = "_btnZFrontMajorTick"
        Me._btnZFrontMinorTick.Name = "_btnZFrontMinorTick"
        Me._btnZFrontRefLabel.Name = "_btnZFrontRefLabel"
        Me._btnZFrontRefLabFont.Name = "_btnZFrontRefLabFont"
        Me._btnZFrontRefLabFormat.Name = "_btnZFrontRefLabFormat"
        Me._btnZMeanFill.Name = "_btnZMeanFill"
        Me._checkBackgroundFill.Name = "_checkBackgroundFill"
        Me._checkBackgroundFrame.Name = "_checkBackgroundFrame"
        Me._checkConnect.Name = "_checkConnect"
        Me._checkDataBarsBack.Name = "_checkDataBarsBack"
        Me._checkDataBarsFront.Name = "_checkDataBarsFront"
        Me._checkDataLinesBack.Name = "_checkDataLinesBack"
        Me._checkDataLinesFront.Name = "_checkDataLinesFront"
        Me._checkExZIntsOnly.Name = "_checkExZIntsOnly"
        Me._checkInteriorFill.Name = "_checkInteriorFill"
        Me._checkLegendFill.Name = "_checkLegendFill"
        Me._checkLegendFrame.Name = "_checkLegendFrame"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendSymbolDisplay.Name = "_checkLegendSymbolDisplay"
        Me._checkLoess.Name = "_checkLoess"
        Me._checkMajorGridZ.Name = "_checkMajorGridZ"
        Me._checkMedSmooth.Name = "_checkMedSmooth"
        Me._checkMinorGridZ.Name = "_checkMinorGridZ"
        Me._checkPoly.Name = "_checkPoly"
        Me._checkShowByGroups.Name = "_checkShowByGroups"
        Me._checkSLabCustomFont.Name = "_checkSLabCustomFont"
        Me._checkSLabCustomLayout.Name = "_checkSLabCustomLayout"
        Me._checkSLabelCustomSize.Name = "_checkSLabelCustomSize"
        Me._checkSpline.Name = "_checkSpline"
        Me._checkVLabCustomFont.Name = "_checkVLabCustomFont"
        Me._checkVLabCustomLayout.Name = "_checkVLabCustomLayout"
        Me._checkVLabCustomLength.Name = "_checkVLabCustomLength"
        Me._checkVLabCustomWidth.Name = "_checkVLabCustomWidth"
        Me._checkWallCeiling.Name = "_checkWallCeiling"
        Me._checkWallFloor.Name = "_checkWallFloor"
        Me._checkXMeanFill.Name = "_checkXMeanFill"
        Me._checkYMeanFill.Name = "_checkYMeanFill"
        Me._checkZFrontLabel.Name = "_checkZFrontLabel"
        Me._checkZFrontLine.Name = "_checkZFrontLine"
        Me._checkZFrontMajorTicks.Name = "_checkZFrontMajorTicks"
        Me._checkZFrontMinorTicks.Name = "_checkZFrontMinorTicks"
        Me._checkZFrontTickLabels.Name = "_checkZFrontTickLabels"
        Me._checkZMeanFill.Name = "_checkZMeanFill"
        Me._comboExZMax.Name = "_comboExZMax"
        Me._comboExZMin.Name = "_comboExZMin"
        Me._comboZAxisMax.Name = "_comboZAxisMax"
        Me._comboZAxisMin.Name = "_comboZAxisMin"
        Me._comboZFrontCrossesX.Name = "_comboZFrontCrossesX"
        Me._comboZFrontLabel.Name = "_comboZFrontLabel"
        Me._dropDownGLabelColorSource.Name = "_dropDownGLabelColorSource"
        Me._dropDownLegendDispSymGrp.Name = "_dropDownLegendDispSymGrp"
        Me._dropDownLegendDispSymRefSym.Name = "_dropDownLegendDispSymRefSym"
        Me._dropDownLegendUseSizeGrp.Name = "_dropDownLegendUseSizeGrp"
        Me._dropDownLegendUseSizeRefSym.Name = "_dropDownLegendUseSizeRefSym"
        Me._dropDownLogBaseZ.Name = "_dropDownLogBaseZ"
        Me._dropDownLogFormatZ.Name = "_dropDownLogFormatZ"
        Me._dropDownScaleZ.Name = "_dropDownScaleZ"
        Me._dropDownVLabelWidthSource.Name = "_dropDownVLabelWidthSource"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me._panelButtons.Name = "_panelButtons"
        Me._spinBGTransparency.Name = "_spinBGTransparency"
        Me._spinBorderBottom.Name = "_spinBorderBottom"
        Me._spinBorderLeft.Name = "_spinBorderLeft"
        Me._spinBorderRight.Name = "_spinBorderRight"
        Me._spinBorderTop.Name = "_spinBorderTop"
        Me._spinDataHeight.Name = "_spinDataHeight"
        Me._spinDataWidth.Name = "_spinDataWidth"
        Me._spinIntTransparency.Name = "_spinIntTransparency"
        Me._spinLegendMargSymText.Name = "_spinLegendMargSymText"
        Me._spinLegendTransparency.Name = "_spinLegendTransparency"
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinSLabelSize.Name = "_spinSLabelSize"
        Me._spinVLabelLength.Name = "_spinVLabelLength"
        Me._spinVLabelWidth.Name = "_spinVLabelWidth"
        Me._spinWallTransparencyCeiling.Name = "_spinWallTransparencyCeiling"
        Me._spinWallTransparencyFloor.Name = "_spinWallTransparencyFloor"
        Me._spinWallTransparencyLeft.Name = "_spinWallTransparencyLeft"
        Me._spinWallTransparencyRight.Name = "_spinWallTransparencyRight"
        Me._tabButton1.Name = "_tabButton1"
        Me._tabButton10.Name = "_tabButton10"
        Me._tabButton12.Name = "_tabButton12"
        Me._tabButton2.Name = "_tabButton2"
        Me._tabButton3.Name = "_tabButton3"
        Me._tabButton4.Name = "_tabButton4"
        Me._tabButton6.Name = "_tabButton6"
        Me._tabButton7.Name = "_tabButton7"
        Me._tabButton8.Name = "_tabButton8"
        Me._tabPage10.Name = "_tabPage10"
        Me._tabPage13.Name = "_tabPage13"
        Me._tabPage15.Name = "_tabPage15"
        Me._tabPage17.Name = "_tabPage17"
        Me._tabPage3.Name = "_tabPage3"
        Me._tabPage5.Name = "_tabPage5"
        Me._tabPage6Item.Name = "_tabPage6Item"
        Me._tabPage8Item.Name = "_tabPage8Item"
        Me._tabPage9Item.Name = "_tabPage9Item"
        Me._tabPanel1.Name = "_tabPanel1"
        Me._tabPanel10.Name = "_tabPanel10"
        Me._tabPanel12.Name = "_tabPanel12"
        Me._tabPanel13.Name = "_tabPanel13"
        Me._tabPanel15.Name = "_tabPanel15"
        Me._tabPanel16.Name = "_tabPanel16"
        Me._tabPanel17.Name = "_tabPanel17"
        Me._tabPanel2.Name = "_tabPanel2"
        Me._tabPanel3.Name = "_tabPanel3"
        Me._tabPanel5.Name = "_tabPanel5"
        Me._tabPanel6.Name = "_tabPanel6"
        Me._tabPanel7.Name = "_tabPanel7"
        Me._tabPanel9.Name = "_tabPanel9"
        Me._textBoxRefSymbolLabel.Name = "_textBoxRefSymbolLabel"
        Me._textBoxValueLineLabel.Name = "_textBoxValueLineLabel"
        Me._tmsMenu6Item1.Name = "_tmsMenu6Item1"
        Me._tmsMenu6Item10.Name = "_tmsMenu6Item10"
        Me._tmsMenu6Item11.Name = "_tmsMenu6Item11"
        Me._tmsMenu6Item2.Name = "_tmsMenu6Item2"
        Me._tmsMenu6Item3.Name = "_tmsMenu6Item3"
        Me._tmsMenu6Item4.Name = "_tmsMenu6Item4"
        Me._tmsMenu6Item5.Name = "_tmsMenu6Item5"
        Me._tmsMenu6Item6.Name = "_tmsMenu6Item6"
        Me._tmsMenu6Item7.Name = "_tmsMenu6Item7"
        Me._tmsMenu6Item8.Name = "_tmsMenu6Item8"
        Me._tmsMenu6Item9.Name = "_tmsMenu6Item9"
        Me._tsmMenu2Item1.Name = "_tsmMenu2Item1"
        Me.AlphaLabel.Name = "AlphaLabel"
        Me.AlphaTextBox.Name = "AlphaTextBox"
        Me.AlphaUpDown.Name = "AlphaUpDown"
        Me.ApplyButton.Name = "ApplyButton"
        Me.AxisComboBox.Name = "AxisComboBox"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.Btn_AddWallsAxesToSides.Name = "Btn_AddWallsAxesToSides"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_CLFillFmt.Name = "Btn_CLFillFmt"
        Me.Btn_CLLineFmt.Name = "Btn_CLLineFmt"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.Btn_ConBandFillFmt.Name = "Btn_ConBandFillFmt"
        Me.Btn_ConBandLineFmt.Name = "Btn_ConBandLineFmt"
        Me.Btn_Connect.Name = "Btn_Connect"
        Me.Btn_ConnectFill.Name = "Btn_ConnectFill"
        Me.Btn_CustomLightColor.Name = "Btn_CustomLightColor"
        Me.Btn_DataBarsBack.Name = "Btn_DataBarsBack"
        Me.Btn_DataBarsBottom.Name = "Btn_DataBarsBottom"
        Me.Btn_DataBarsFront.Name = "Btn_DataBarsFront"
        Me.Btn_DataBarsLeft.Name = "Btn_DataBarsLeft"
        Me.Btn_DataBarsRight.Name = "Btn_DataBarsRight"
        Me.Btn_DataBarsTop.Name = "Btn_DataBarsTop"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Btn_DataRefLinesBack.Name = "Btn_DataRefLinesBack"
        Me.Btn_DataRefLinesBottom.Name = "Btn_DataRefLinesBottom"
        Me.Btn_DataRefLinesFront.Name = "Btn_DataRefLinesFront"
        Me.Btn_DataRefLinesLeft.Name = "Btn_DataRefLinesLeft"
        Me.Btn_DataRefLinesRight.Name = "Btn_DataRefLinesRight"
        Me.Btn_DataRefLinesTop.Name = "Btn_DataRefLinesTop"
        Me.Btn_DataTicksBottom.Name = "Btn_DataTicksBottom"
        Me.Btn_DataTicksLeft.Name = "Btn_DataTicksLeft"
        Me.Btn_DataTicksRight.Name = "Btn_DataTicksRight"
        Me.Btn_DataTicksTop.Name = "Btn_DataTicksTop"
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
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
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
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Btn_LegendFont.Name = "Btn_LegendFont"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.Btn_LegendTitleFontTrend.Name = "Btn_LegendTitleFontTrend"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleLayoutTrend.Name = "Btn_LegendTitleLayoutTrend"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_Line45.Name = "Btn_Line45"
        Me.Btn_Line45Fill.Name = "Btn_Line45Fill"
        Me.Btn_LinRegXY.Name = "Btn_LinRegXY"
        Me.Btn_LoadInteractiveWindow.Name = "Btn_LoadInteractiveWindow"
        Me.Btn_LOESS.Name = "Btn_LOESS"
        Me.Btn_LoessFill.Name = "Btn_LoessFill"
        Me.Btn_MedSmooth.Name = "Btn_MedSmooth"
        Me.Btn_MedSmoothFill.Name = "Btn_MedSmoothFill"
        Me.Btn_MultRegFillFmt.Name = "Btn_MultRegFillFmt"
        Me.Btn_MultRegLineFmt.Name = "Btn_MultRegLineFmt"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_NumberMajorTicksZ.Name = "Btn_NumberMajorTicksZ"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_NumberMinorTicksZ.Name = "Btn_NumberMinorTicksZ"
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OrthReg.Name = "Btn_OrthReg"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.Btn_PLFillFmt.Name = "Btn_PLFillFmt"
        Me.Btn_PLLineFmt.Name = "Btn_PLLineFmt"
        Me.Btn_PolyFill.Name = "Btn_PolyFill"
        Me.Btn_PolyLine.Name = "Btn_PolyLine"
        Me.Btn_ProbEllipFillFmt.Name = "Btn_ProbEllipFillFmt"
        Me.Btn_ProbEllipLineFmt.Name = "Btn_ProbEllipLineFmt"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.Btn_RemoveWallsCenterAxes.Name = "Btn_RemoveWallsCenterAxes"
        Me.Btn_Reset3DOrientation.Name = "Btn_Reset3DOrientation"
        Me.Btn_ResidsFmt.Name = "Btn_ResidsFmt"
        Me.Btn_RobRegM.Name = "Btn_RobRegM"
        Me.Btn_RobRegQ.Name = "Btn_RobRegQ"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_Spline.Name = "Btn_Spline"
        Me.Btn_SplineFill.Name = "Btn_SplineFill"
        Me.Btn_Symbols.Name = "Btn_Symbols"
        Me.Btn_TitleBottom1Font.Name = "Btn_TitleBottom1Font"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleBottom2Font.Name = "Btn_TitleBottom2Font"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Font.Name = "Btn_TitleTop1Font"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleTop2Font.Name = "Btn_TitleTop2Font"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_TLabelFont.Name = "Btn_TLabelFont"
        Me.Btn_TLabelFontI.Name = "Btn_TLabelFontI"
        Me.Btn_TLabelShift.Name = "Btn_TLabelShift"
        Me.Btn_TLabelShiftI.Name = "Btn_TLabelShiftI"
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
        Me.Btn_XMeanFill.Name = "Btn_XMeanFill"
        Me.Btn_XMeanLine.Name = "Btn_XMeanLine"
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
        Me.Btn_YMeanFill.Name = "Btn_YMeanFill"
        Me.Btn_YMeanLine.Name = "Btn_YMeanLine"
        Me.Btn_ZFrontAxisLabelFont.Name = "Btn_ZFrontAxisLabelFont"
        Me.Btn_ZFrontAxisLine.Name = "Btn_ZFrontAxisLine"
        Me.Btn_ZFrontLabelShift.Name = "Btn_ZFrontLabelShift"
        Me.Btn_ZFrontMajorTick.Name = "Btn_ZFrontMajorTick"
        Me.Btn_ZFrontMinorTick.Name = "Btn_ZFrontMinorTick"
        Me.Btn_ZFrontRefLabFont.Name = "Btn_ZFrontRefLabFont"
        Me.Btn_ZFrontRefLabFormat.Name = "Btn_ZFrontRefLabFormat"
        Me.Btn_ZFrontRefLabShift.Name = "Btn_ZFrontRefLabShift"
        Me.Btn_ZMeanFill.Name = "Btn_ZMeanFill"
        Me.Btn_ZMeanLine.Name = "Btn_ZMeanLine"
        Me.BtnAddWallsAxesToSides.Name = "BtnAddWallsAxesToSides"
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnectFill.Name = "btnConnectFill"
        Me.btnCustomLightColor.Name = "btnCustomLightColor"
        Me.btnDataBarsBottom.Name = "btnDataBarsBottom"
        Me.btnDataBarsLeft.Name = "btnDataBarsLeft"
        Me.btnDataBarsRight.Name = "btnDataBarsRight"
        Me.btnDataBarsTop.Name = "btnDataBarsTop"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.btnDataRefLinesBottom.Name = "btnDataRefLinesBottom"
        Me.btnDataRefLinesLeft.Name = "btnDataRefLinesLeft"
        Me.btnDataRefLinesRight.Name = "btnDataRefLinesRight"
        Me.btnDataRefLinesTop.Name = "btnDataRefLinesTop"
        Me.btnDataTicksBottom.Name = "btnDataTicksBottom"
        Me.btnDataTicksLeft.Name = "btnDataTicksLeft"
        Me.btnDataTicksRight.Name = "btnDataTicksRight"
        Me.btnDataTicksTop.Name = "btnDataTicksTop"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDetach.Name = "btnDetach"
        Me.btnExHide.Name = "btnExHide"
        Me.btnExNewData.Name = "btnExNewData"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnFillStripsX.Name = "btnFillStripsX"
        Me.btnFillStripsY.Name = "btnFillStripsY"
        Me.btnFillStripsZ.Name = "btnFillStripsZ"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnGridMinorH.Name = "btnGridMinorH"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnHelp.Name = "btnHelp"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.btnLegendTitleFontTrend.Name = "btnLegendTitleFontTrend"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleLayoutTrend.Name = "btnLegendTitleLayoutTrend"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLine45.Name = "btnLine45"
        Me.btnLine45Fill.Name = "btnLine45Fill"
        Me.btnLinRegXY.Name = "btnLinRegXY"
        Me.BtnLoadInteractiveWindow.Name = "BtnLoadInteractiveWindow"
        Me.btnLoess.Name = "btnLoess"
        Me.btnLoessFill.Name = "btnLoessFill"
        Me.btnMedSmooth.Name = "btnMedSmooth"
        Me.btnMedSmoothFill.Name = "btnMedSmoothFill"
        Me.BtnMultRegFillFmt.Name = "BtnMultRegFillFmt"
        Me.BtnMultRegLineFmt.Name = "BtnMultRegLineFmt"
        Me.btnNc15.Name = "btnNc15"
        Me.btnNumberMajorTicksX.Name = "btnNumberMajorTicksX"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.btnOrthReg.Name = "btnOrthReg"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.btnPolyFill.Name = "btnPolyFill"
        Me.btnPolyLine.Name = "btnPolyLine"
        Me.BtnRemoveWallsCenterAxes.Name = "BtnRemoveWallsCenterAxes"
        Me.BtnReset3DOrientation.Name = "BtnReset3DOrientation"
        Me.btnRobRegM.Name = "btnRobRegM"
        Me.btnRobRegQ.Name = "btnRobRegQ"
        Me.BtnSLabelFont.Name = "BtnSLabelFont"
        Me.BtnSLabelShift.Name = "BtnSLabelShift"
        Me.btnSpline.Name = "btnSpline"
        Me.btnSplineFill.Name = "btnSplineFill"
        Me.btnSymbols.Name = "btnSymbols"
        Me.btnTitleBottom1Font.Name = "btnTitleBottom1Font"
        Me.btnTitleBottom2Font.Name = "btnTitleBottom2Font"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleTop1Font.Name = "btnTitleTop1Font"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleTop2Font.Name = "btnTitleTop2Font"
        Me.BtnTLabelFont.Name = "BtnTLabelFont"
        Me.BtnTLabelFontI.Name = "BtnTLabelFontI"
        Me.BtnTLabelShift.Name = "BtnTLabelShift"
        Me.BtnTLabelShiftI.Name = "BtnTLabelShiftI"
        Me.BtnVLabelFont.Name = "BtnVLabelFont"
        Me.BtnVLabelShift.Name = "BtnVLabelShift"
        Me.btnWallBorderBack.Name = "btnWallBorderBack"
        Me.btnWallBorderFront.Name = "btnWallBorderFront"
        Me.btnWallBorderLeft.Name = "btnWallBorderLeft"
        Me.btnWallFillBack.Name = "btnWallFillBack"
        Me.btnWallFillFront.Name = "btnWallFillFront"
        Me.btnXBackAxisLabelFont.Name = "btnXBackAxisLabelFont"
        Me.btnXBackAxisLine.Name = "btnXBackAxisLine"
        Me.btnXBackLabelShift.Name = "btnXBackLabelShift"
        Me.btnXBackMajorTick.Name = "btnXBackMajorTick"
        Me.btnXBackMinorTick.Name = "btnXBackMinorTick"
        Me.btnXBackRefLabFont.Name = "btnXBackRefLabFont"
        Me.btnXBackRefLabFormat.Name = "btnXBackRefLabFormat"
        Me.btnXBackRefLabShift.Name = "btnXBackRefLabShift"
        Me.btnXFrontAxisLabelFont.Name = "btnXFrontAxisLabelFont"
        Me.btnXFrontAxisLine.Name = "btnXFrontAxisLine"
        Me.btnXFrontLabelShift.Name = "btnXFrontLabelShift"
        Me.btnXFrontMajorTick.Name = "btnXFrontMajorTick"
        Me.btnXFrontMinorTick.Name = "btnXFrontMinorTick"
        Me.btnXFrontRefLabFont.Name = "btnXFrontRefLabFont"
        Me.btnXFrontRefLabFormat.Name = "btnXFrontRefLabFormat"
        Me.btnXFrontRefLabShift.Name = "btnXFrontRefLabShift"
        Me.btnXMeanLine.Name = "btnXMeanLine"
        Me.btnYBackAxisLabelFont.Name = "btnYBackAxisLabelFont"
        Me.btnYBackAxisLine.Name = "btnYBackAxisLine"
        Me.btnYBackLabelShift.Name = "btnYBackLabelShift"
        Me.btnYBackMajorTick.Name = "btnYBackMajorTick"
        Me.btnYBackMinorTick.Name = "btnYBackMinorTick"
        Me.btnYBackRefLabFont.Name = "btnYBackRefLabFont"
        Me.btnYBackRefLabFormat.Name = "btnYBackRefLabFormat"
        Me.btnYBackRefLabShift.Name = "btnYBackRefLabShift"
        Me.btnYFrontAxisLabelFont.Name = "btnYFrontAxisLabelFont"
        Me.btnYFrontAxisLine.Name = "btnYFrontAxisLine"
        Me.btnYFrontLabelShift.Name = "btnYFrontLabelShift"
        Me.btnYFrontMajorTick.Name = "btnYFrontMajorTick"
        Me.btnYFrontMinorTick.Name = "btnYFrontMinorTick"
        Me.btnYFrontRefLabFont.Name = "btnYFrontRefLabFont"
        Me.btnYFrontRefLabFormat.Name = "btnYFrontRefLabFormat"
        Me.btnYFrontRefLabShift.Name = "btnYFrontRefLabShift"
        Me.btnYMeanLine.Name = "btnYMeanLine"
        Me.btnZMeanLine.Name = "btnZMeanLine"
        Me.Button.Name = "Button"
        Me.Button01.Name = "Button01"
        Me.Button012.Name = "Button012"
        Me.Button013.Name = "Button013"
        Me.Button02.Name = "Button02"
        Me.Button022.Name = "Button022"
        Me.Button03.Name = "Button03"
        Me.Button032.Name = "Button032"
        Me.Button04.Name = "Button04"
        Me.Button042.Name = "Button042"
        Me.Button05.Name = "Button05"
        Me.Button06.Name = "Button06"
        Me.Button07.Name = "Button07"
        Me.Button08.Name = "Button08"
        Me.Button09.Name = "Button09"
        Me.Button1.Name = "Button1"
        Me.Button10.Name = "Button10"
        Me.Button102.Name = "Button102"
        Me.Button11.Name = "Button11"
        Me.Button12.Name = "Button12"
        Me.Button13.Name = "Button13"
        Me.Button2.Name = "Button2"
        Me.Button22.Name = "Button22"
        Me.Button23.Name = "Button23"
        Me.Button3.Name = "Button3"
        Me.Button32.Name = "Button32"
        Me.Button33.Name = "Button33"
        Me.Button4.Name = "Button4"
        Me.Button42.Name = "Button42"
        Me.Button43.Name = "Button43"
        Me.Button5.Name = "Button5"
        Me.Button52.Name = "Button52"
        Me.Button6.Name = "Button6"
        Me.Button62.Name = "Button62"
        Me.Button7.Name = "Button7"
        Me.Button8.Name = "Button8"
        Me.Button9.Name = "Button9"
        Me.ButtonA.Name = "ButtonA"
        Me.ButtonB.Name = "ButtonB"
        Me.ButtonC.Name = "ButtonC"
        Me.ButtonD.Name = "ButtonD"
        Me.ButtonE.Name = "ButtonE"
        Me.ButtonEighth.Name = "ButtonEighth"
        Me.ButtonEleventh.Name = "ButtonEleventh"
        Me.ButtonF.Name = "ButtonF"
        Me.ButtonFifth.Name = "ButtonFifth"
        Me.ButtonFirst.Name = "ButtonFirst"
        Me.ButtonFourth.Name = "ButtonFourth"
        Me.ButtonG.Name = "ButtonG"
        Me.ButtonH.Name = "ButtonH"
        Me.ButtonNc01.Name = "ButtonNc01"
        Me.ButtonNc02.Name = "ButtonNc02"
        Me.ButtonNc03.Name = "ButtonNc03"
        Me.ButtonNc04.Name = "ButtonNc04"
        Me.ButtonNc05.Name = "ButtonNc05"
        Me.ButtonNc06.Name = "ButtonNc06"
        Me.ButtonNc08.Name = "ButtonNc08"
        Me.ButtonNc09.Name = "ButtonNc09"
        Me.buttonNc1.Name = "buttonNc1"
        Me.ButtonNc10.Name = "ButtonNc10"
        Me.ButtonNc102.Name = "ButtonNc102"
        Me.ButtonNc11.Name = "ButtonNc11"
        Me.ButtonNc112.Name = "ButtonNc112"
        Me.ButtonNc12.Name = "ButtonNc12"
        Me.ButtonNc122.Name = "ButtonNc122"
        Me.ButtonNc123.Name = "ButtonNc123"
        Me.ButtonNc13.Name = "ButtonNc13"
        Me.ButtonNc132.Name = "ButtonNc132"
        Me.ButtonNc14.Name = "ButtonNc14"
        Me.ButtonNc142.Name = "ButtonNc142"
        Me.ButtonNc15.Name = "ButtonNc15"
        Me.ButtonNc152.Name = "ButtonNc152"
        Me.ButtonNc16.Name = "ButtonNc16"
        Me.ButtonNc162.Name = "ButtonNc162"
        Me.ButtonNc17.Name = "ButtonNc17"
        Me.ButtonNc18.Name = "ButtonNc18"
        Me.ButtonNc19.Name = "ButtonNc19"
        Me.ButtonNc2.Name = "ButtonNc2"
        Me.ButtonNc20.Name = "ButtonNc20"
        Me.ButtonNc21.Name = "ButtonNc21"
        Me.ButtonNc22.Name = "ButtonNc22"
        Me.ButtonNc3.Name = "ButtonNc3"
        Me.ButtonNc32.Name = "ButtonNc32"
        Me.ButtonNc4.Name = "ButtonNc4"
        Me.ButtonNc42.Name = "ButtonNc42"
        Me.ButtonNc5.Name = "ButtonNc5"
        Me.ButtonNc52.Name = "ButtonNc52"
        Me.ButtonNc6.Name = "ButtonNc6"
        Me.ButtonNc62.Name = "ButtonNc62"
        Me.ButtonNc7.Name = "ButtonNc7"
        Me.ButtonNc72.Name = "ButtonNc72"
        Me.ButtonNc8.Name = "ButtonNc8"
        Me.ButtonNc82.Name = "ButtonNc82"
        Me.ButtonNc9.Name = "ButtonNc9"
        Me.ButtonNinth.Name = "ButtonNinth"
        Me.ButtonSecond.Name = "ButtonSecond"
        Me.ButtonSeventh.Name = "ButtonSeventh"
        Me.ButtonSixth.Name = "ButtonSixth"
        Me.ButtonSlot13.Name = "ButtonSlot13"
        Me.ButtonSlot14.Name = "ButtonSlot14"
        Me.ButtonSlot15.Name = "ButtonSlot15"
        Me.ButtonSlot20.Name = "ButtonSlot20"
        Me.ButtonSlot21.Name = "ButtonSlot21"
        Me.ButtonSlot25.Name = "ButtonSlot25"
        Me.ButtonSlot26.Name = "ButtonSlot26"
        Me.ButtonSlot28.Name = "ButtonSlot28"
        Me.ButtonSlot29.Name = "ButtonSlot29"
        Me.ButtonSlot3.Name = "ButtonSlot3"
        Me.ButtonSlot30.Name = "ButtonSlot30"
        Me.ButtonSlot4.Name = "ButtonSlot4"
        Me.ButtonSlot44.Name = "ButtonSlot44"
        Me.ButtonSlot46.Name = "ButtonSlot46"
        Me.ButtonSlot8.Name = "ButtonSlot8"
        Me.ButtonSlot9.Name = "ButtonSlot9"
        Me.ButtonTenth.Name = "ButtonTenth"
        Me.ButtonThird.Name = "ButtonThird"
        Me.ButtonTwelfth.Name = "ButtonTwelfth"
        Me.Chart1.Name = "Chart1"
        Me.Check_Autofit.Name = "Check_Autofit"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Check_CLFill.Name = "Check_CLFill"
        Me.Check_CLLine.Name = "Check_CLLine"
        Me.Check_ConBandFill.Name = "Check_ConBandFill"
        Me.Check_ConBandLine.Name = "Check_ConBandLine"
        Me.Check_Connect.Name = "Check_Connect"
        Me.Check_ConnectFill.Name = "Check_ConnectFill"
        Me.Check_DataBarsBack.Name = "Check_DataBarsBack"
        Me.Check_DataBarsBottom.Name = "Check_DataBarsBottom"
        Me.Check_DataBarsFront.Name = "Check_DataBarsFront"
        Me.Check_DataBarsLeft.Name = "Check_DataBarsLeft"
        Me.Check_DataBarsRight.Name = "Check_DataBarsRight"
        Me.Check_DataBarsTop.Name = "Check_DataBarsTop"
        Me.Check_DataLabelColorOverride.Name = "Check_DataLabelColorOverride"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.Check_DataLinesBack.Name = "Check_DataLinesBack"
        Me.Check_DataLinesBottom.Name = "Check_DataLinesBottom"
        Me.Check_DataLinesFront.Name = "Check_DataLinesFront"
        Me.Check_DataLinesLeft.Name = "Check_DataLinesLeft"
        Me.Check_DataLinesRight.Name = "Check_DataLinesRight"
        Me.Check_DataLinesTop.Name = "Check_DataLinesTop"
        Me.Check_DataTicksBottom.Name = "Check_DataTicksBottom"
        Me.Check_DataTicksLeft.Name = "Check_DataTicksLeft"
        Me.Check_DataTicksRight.Name = "Check_DataTicksRight"
        Me.Check_DataTicksTop.Name = "Check_DataTicksTop"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.Check_ExXIntsOnly.Name = "Check_ExXIntsOnly"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.Check_ExZIntsOnly.Name = "Check_ExZIntsOnly"
        Me.Check_FillStripsX.Name = "Check_FillStripsX"
        Me.Check_FillStripsY.Name = "Check_FillStripsY"
        Me.Check_FillStripsZ.Name = "Check_FillStripsZ"
        Me.Check_FrameLabels.Name = "Check_FrameLabels"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.Check_Legend.Name = "Check_Legend"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.Check_LegendTitleTrend.Name = "Check_LegendTitleTrend"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Check_Line45.Name = "Check_Line45"
        Me.Check_Line45Fill.Name = "Check_Line45Fill"
        Me.Check_LinRegXY.Name = "Check_LinRegXY"
        Me.Check_LOESS.Name = "Check_LOESS"
        Me.Check_LoessFill.Name = "Check_LoessFill"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_MajorGridZ.Name = "Check_MajorGridZ"
        Me.Check_MedSmooth.Name = "Check_MedSmooth"
        Me.Check_MedSmoothFill.Name = "Check_MedSmoothFill"
        Me.Check_MinorGridX.Name = "Check_MinorGridX"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_MinorGridZ.Name = "Check_MinorGridZ"
        Me.Check_MultRegFill.Name = "Check_MultRegFill"
        Me.Check_MultRegLine.Name = "Check_MultRegLine"
        Me.Check_OrthReg.Name = "Check_OrthReg"
        Me.Check_PLFill.Name = "Check_PLFill"
        Me.Check_PLLine.Name = "Check_PLLine"
        Me.Check_Poly.Name = "Check_Poly"
        Me.Check_PolyFill.Name = "Check_PolyFill"
        Me.Check_ProbEllipFill.Name = "Check_ProbEllipFill"
        Me.Check_ProbEllipLine.Name = "Check_ProbEllipLine"
        Me.Check_RemoveIntercept.Name = "Check_RemoveIntercept"
        Me.Check_Resids.Name = "Check_Resids"
        Me.Check_RobRegM.Name = "Check_RobRegM"
        Me.Check_RobRegQ.Name = "Check_RobRegQ"
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.Check_ShowSymbols.Name = "Check_ShowSymbols"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.Check_Spline.Name = "Check_Spline"
        Me.Check_SplineFill.Name = "Check_SplineFill"
        Me.Check_TitleBottom1.Name = "Check_TitleBottom1"
        Me.Check_TitleBottom2.Name = "Check_TitleBottom2"
        Me.Check_TitleTop1.Name = "Check_TitleTop1"
        Me.Check_TitleTop2.Name = "Check_TitleTop2"
        Me.Check_TLabelCustomFont.Name = "Check_TLabelCustomFont"
        Me.Check_TLabelCustomLayout.Name = "Check_TLabelCustomLayout"
        Me.Check_TLabelCustomLength.Name = "Check_TLabelCustomLength"
        Me.Check_TLabelCustomWidth.Name = "Check_TLabelCustomWidth"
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
        Me.Check_XMeanFill.Name = "Check_XMeanFill"
        Me.Check_XMeanLine.Name = "Check_XMeanLine"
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
        Me.Check_YMeanFill.Name = "Check_YMeanFill"
        Me.Check_YMeanLine.Name = "Check_YMeanLine"
        Me.Check_ZFrontLabel.Name = "Check_ZFrontLabel"
        Me.Check_ZFrontLine.Name = "Check_ZFrontLine"
        Me.Check_ZFrontMajorTicks.Name = "Check_ZFrontMajorTicks"
        Me.Check_ZFrontMinorTicks.Name = "Check_ZFrontMinorTicks"
        Me.Check_ZFrontTickLabels.Name = "Check_ZFrontTickLabels"
        Me.Check_ZMeanFill.Name = "Check_ZMeanFill"
        Me.Check_ZMeanLine.Name = "Check_ZMeanLine"
        Me.CheckAutofit.Name = "CheckAutofit"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox012.Name = "CheckBox012"
        Me.CheckBox013.Name = "CheckBox013"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox023.Name = "CheckBox023"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox032.Name = "CheckBox032"
        Me.CheckBox033.Name = "CheckBox033"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox042.Name = "CheckBox042"
        Me.CheckBox043.Name = "CheckBox043"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox052.Name = "CheckBox052"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox062.Name = "CheckBox062"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox072.Name = "CheckBox072"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox092.Name = "CheckBox092"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox222.Name = "CheckBox222"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox_RegInt.Name = "CheckBox_RegInt"
        Me.CheckBox_RegX.Name = "CheckBox_RegX"
        Me.CheckBox_RegXSquared.Name = "CheckBox_RegXSquared"
        Me.CheckBox_RegXZ.Name = "CheckBox_RegXZ"
        Me.CheckBox_RegZ.Name = "CheckBox_RegZ"
        Me.CheckBox_RegZSquared.Name = "CheckBox_RegZSquared"
        Me.CheckBoxA.Name = "CheckBoxA"
        Me.CheckBoxB.Name = "CheckBoxB"
        Me.CheckBoxC.Name = "CheckBoxC"
        Me.CheckBoxD.Name = "CheckBoxD"
        Me.CheckBoxFirst.Name = "CheckBoxFirst"
        Me.CheckBoxNc.Name = "CheckBoxNc"
        Me.CheckBoxNc01.Name = "CheckBoxNc01"
        Me.CheckBoxNc02.Name = "CheckBoxNc02"
        Me.CheckBoxNc03.Name = "CheckBoxNc03"
        Me.CheckBoxNc04.Name = "CheckBoxNc04"
        Me.CheckBoxNc05.Name = "CheckBoxNc05"
        Me.CheckBoxNc06.Name = "CheckBoxNc06"
        Me.CheckBoxNc07.Name = "CheckBoxNc07"
        Me.CheckBoxNc08.Name = "CheckBoxNc08"
        Me.CheckBoxNC08Alt.Name = "CheckBoxNC08Alt"
        Me.CheckBoxNc08B.Name = "CheckBoxNc08B"
        Me.CheckBoxNc09.Name = "CheckBoxNc09"
        Me.CheckBoxNc1.Name = "CheckBoxNc1"
        Me.CheckBoxNC10.Name = "CheckBoxNC10"
        Me.CheckBoxNc10B.Name = "CheckBoxNc10B"
        Me.CheckBoxNc11.Name = "CheckBoxNc11"
        Me.CheckBoxNc12.Name = "CheckBoxNc12"
        Me.CheckBoxNc13.Name = "CheckBoxNc13"
        Me.CheckBoxNc14.Name = "CheckBoxNc14"
        Me.CheckBoxNc15.Name = "CheckBoxNc15"
        Me.CheckBoxNc16.Name = "CheckBoxNc16"
        Me.CheckBoxNc17.Name = "CheckBoxNc17"
        Me.CheckBoxNc18.Name = "CheckBoxNc18"
        Me.CheckBoxNc2.Name = "CheckBoxNc2"
        Me.CheckBoxNc28.Name = "CheckBoxNc28"
        Me.CheckBoxNc3.Name = "CheckBoxNc3"
        Me.CheckBoxNc30.Name = "CheckBoxNc30"
        Me.CheckBoxNc4.Name = "CheckBoxNc4"
        Me.CheckBoxNC46.Name = "CheckBoxNC46"
        Me.CheckBoxNC48.Name = "CheckBoxNC48"
        Me.CheckBoxNc5.Name = "CheckBoxNc5"
        Me.CheckBoxNc6.Name = "CheckBoxNc6"
        Me.CheckBoxNc7.Name = "CheckBoxNc7"
        Me.CheckBoxNC74.Name = "CheckBoxNC74"
        Me.CheckBoxNc76.Name = "CheckBoxNc76"
        Me.CheckBoxNc76B.Name = "CheckBoxNc76B"
        Me.CheckBoxNc78.Name = "CheckBoxNc78"
        Me.CheckBoxNc8.Name = "CheckBoxNc8"
        Me.CheckBoxNC80.Name = "CheckBoxNC80"
        Me.CheckBoxNC82.Name = "CheckBoxNC82"
        Me.CheckBoxNcB.Name = "CheckBoxNcB"
        Me.CheckBoxSecond.Name = "CheckBoxSecond"
        Me.CheckBoxSlot11.Name = "CheckBoxSlot11"
        Me.CheckBoxSlot12.Name = "CheckBoxSlot12"
        Me.CheckBoxSlot16.Name = "CheckBoxSlot16"
        Me.CheckBoxSlot17.Name = "CheckBoxSlot17"
        Me.CheckBoxSlot18.Name = "CheckBoxSlot18"
        Me.CheckBoxSlot23.Name = "CheckBoxSlot23"
        Me.CheckBoxSlot31.Name = "CheckBoxSlot31"
        Me.CheckBoxSlot33.Name = "CheckBoxSlot33"
        Me.CheckBoxSlot36.Name = "CheckBoxSlot36"
        Me.CheckBoxSlot47.Name = "CheckBoxSlot47"
        Me.CheckBoxSlot6.Name = "CheckBoxSlot6"
        Me.CheckBoxSlot7.Name = "CheckBoxSlot7"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me.checkConnectFill.Name = "checkConnectFill"
        Me.checkDataBarsBottom.Name = "checkDataBarsBottom"
        Me.checkDataBarsLeft.Name = "checkDataBarsLeft"
        Me.checkDataBarsRight.Name = "checkDataBarsRight"
        Me.checkDataBarsTop.Name = "checkDataBarsTop"
        Me.checkDataLabelColorOverride.Name = "checkDataLabelColorOverride"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.checkDataLinesBottom.Name = "checkDataLinesBottom"
        Me.checkDataLinesLeft.Name = "checkDataLinesLeft"
        Me.checkDataLinesRight.Name = "checkDataLinesRight"
        Me.checkDataLinesTop.Name = "checkDataLinesTop"
        Me.checkDataTicksBottom.Name = "checkDataTicksBottom"
        Me.checkDataTicksLeft.Name = "checkDataTicksLeft"
        Me.checkDataTicksRight.Name = "checkDataTicksRight"
        Me.checkDataTicksTop.Name = "checkDataTicksTop"
        Me.CheckedListBoxNc1.Name = "CheckedListBoxNc1"
        Me.CheckedListBoxNc2.Name = "CheckedListBoxNc2"
        Me.CheckedListBoxNc3.Name = "CheckedListBoxNc3"
        Me.CheckedListBoxNc4.Name = "CheckedListBoxNc4"
        Me.CheckedListBoxNc5.Name = "CheckedListBoxNc5"
        Me.CheckedListBoxNc6.Name = "CheckedListBoxNc6"
        Me.CheckedListBoxNc7.Name = "CheckedListBoxNc7"
        Me.checkExActualSize.Name = "checkExActualSize"
        Me.checkExXIntsOnly.Name = "checkExXIntsOnly"
        Me.checkExYIntsOnly.Name = "checkExYIntsOnly"
        Me.checkFillStripsX.Name = "checkFillStripsX"
        Me.checkFillStripsY.Name = "checkFillStripsY"
        Me.checkFillStripsZ.Name = "checkFillStripsZ"
        Me.checkFrameLabels.Name = "checkFrameLabels"
        Me.checkLegend.Name = "checkLegend"
        Me.checkLegendNewColTrend.Name = "checkLegendNewColTrend"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.checkLegendTitleTrend.Name = "checkLegendTitleTrend"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.checkLegendVSpaceTrend.Name = "checkLegendVSpaceTrend"
        Me.checkLegendVSpaceValue.Name = "checkLegendVSpaceValue"
        Me.checkLine45.Name = "checkLine45"
        Me.checkLine45Fill.Name = "checkLine45Fill"
        Me.checkLinRegXY.Name = "checkLinRegXY"
        Me.checkLoessFill.Name = "checkLoessFill"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkMedSmoothFill.Name = "checkMedSmoothFill"
        Me.checkMinorGridX.Name = "checkMinorGridX"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkOrthReg.Name = "checkOrthReg"
        Me.checkPolyFill.Name = "checkPolyFill"
        Me.checkRemoveIntercept.Name = "checkRemoveIntercept"
        Me.checkRobRegM.Name = "checkRobRegM"
        Me.checkRobRegQ.Name = "checkRobRegQ"
        Me.checkShowSymbols.Name = "checkShowSymbols"
        Me.checkSplineFill.Name = "checkSplineFill"
        Me.checkTitleBottom1.Name = "checkTitleBottom1"
        Me.checkTitleBottom2.Name = "checkTitleBottom2"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.CheckTLabelCustomFont.Name = "CheckTLabelCustomFont"
        Me.CheckTLabelCustomLayout.Name = "CheckTLabelCustomLayout"
        Me.CheckTLabelCustomLength.Name = "CheckTLabelCustomLength"
        Me.CheckTLabelCustomWidth.Name = "CheckTLabelCustomWidth"
        Me.checkUseCustomLightColor.Name = "checkUseCustomLightColor"
        Me.checkWallBack.Name = "checkWallBack"
        Me.checkWallFront.Name = "checkWallFront"
        Me.checkWallLeft.Name = "checkWallLeft"
        Me.checkWallRight.Name = "checkWallRight"
        Me.checkXBackLabel.Name = "checkXBackLabel"
        Me.checkXBackLine.Name = "checkXBackLine"
        Me.checkXBackMajorTicks.Name = "checkXBackMajorTicks"
        Me.checkXBackMinorTicks.Name = "checkXBackMinorTicks"
        Me.checkXBackTickLabels.Name = "checkXBackTickLabels"
        Me.checkXFrontLabel.Name = "checkXFrontLabel"
        Me.checkXFrontLine.Name = "checkXFrontLine"
        Me.checkXFrontMajorTicks.Name = "checkXFrontMajorTicks"
        Me.checkXFrontMinorTicks.Name = "checkXFrontMinorTicks"
        Me.checkXFrontTickLabels.Name = "checkXFrontTickLabels"
        Me.checkXMeanLine.Name = "checkXMeanLine"
        Me.checkYBackLabel.Name = "checkYBackLabel"
        Me.checkYBackLine.Name = "checkYBackLine"
        Me.checkYBackMajorTicks.Name = "checkYBackMajorTicks"
        Me.checkYBackMinorTicks.Name = "checkYBackMinorTicks"
        Me.checkYBackTickLabels.Name = "checkYBackTickLabels"
        Me.checkYFrontLabel.Name = "checkYFrontLabel"
        Me.checkYFrontLine.Name = "checkYFrontLine"
        Me.checkYFrontMajorTicks.Name = "checkYFrontMajorTicks"
        Me.checkYFrontMinorTicks.Name = "checkYFrontMinorTicks"
        Me.checkYFrontTickLabels.Name = "checkYFrontTickLabels"
        Me.checkYMeanLine.Name = "checkYMeanLine"
        Me.checkZMeanLine.Name = "checkZMeanLine"
        Me.CLIndAlphaSpin.Name = "CLIndAlphaSpin"
        Me.CLIndCheckBox.Name = "CLIndCheckBox"
        Me.CLIndFillButton.Name = "CLIndFillButton"
        Me.CLIndFillCheckBox.Name = "CLIndFillCheckBox"
        Me.CLIndLineButton.Name = "CLIndLineButton"
        Me.CLMeanAlphaSpin.Name = "CLMeanAlphaSpin"
        Me.CLMeanCheckBox.Name = "CLMeanCheckBox"
        Me.CLMeanFillButton.Name = "CLMeanFillButton"
        Me.CLMeanFillCheckBox.Name = "CLMeanFillCheckBox"
        Me.CLMeanLineButton.Name = "CLMeanLineButton"
        Me.Combo_ExXMax.Name = "Combo_ExXMax"
        Me.Combo_ExXMin.Name = "Combo_ExXMin"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.Combo_ExZMax.Name = "Combo_ExZMax"
        Me.Combo_ExZMin.Name = "Combo_ExZMin"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Combo_TitleBottom1.Name = "Combo_TitleBottom1"
        Me.Combo_TitleBottom2.Name = "Combo_TitleBottom2"
        Me.Combo_TitleTop1.Name = "Combo_TitleTop1"
        Me.Combo_TitleTop2.Name = "Combo_TitleTop2"
        Me.Combo_TrendLineLabel.Name = "Combo_TrendLineLabel"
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
        Me.ComboA.Name = "ComboA"
        Me.ComboB.Name = "ComboB"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox012.Name = "ComboBox012"
        Me.ComboBox013.Name = "ComboBox013"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox022.Name = "ComboBox022"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox032.Name = "ComboBox032"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox05.Name = "ComboBox05"
        Me.comboBox10.Name = "comboBox10"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox53.Name = "ComboBox53"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox62.Name = "ComboBox62"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox72.Name = "ComboBox72"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBoxEighth.Name = "ComboBoxEighth"
        Me.ComboBoxEleventh.Name = "ComboBoxEleventh"
        Me.ComboBoxFifth.Name = "ComboBoxFifth"
        Me.ComboBoxFirst.Name = "ComboBoxFirst"
        Me.ComboBoxFourth.Name = "ComboBoxFourth"
        Me.ComboBoxNc1.Name = "ComboBoxNc1"
        Me.ComboBoxNC108.Name = "ComboBoxNC108"
        Me.ComboBoxNc12.Name = "ComboBoxNc12"
        Me.ComboBoxNc2.Name = "ComboBoxNc2"
        Me.ComboBoxNc22.Name = "ComboBoxNc22"
        Me.ComboBoxNc3.Name = "ComboBoxNc3"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.ComboBoxNC6.Name = "ComboBoxNC6"
        Me.ComboBoxNC7.Name = "ComboBoxNC7"
        Me.ComboBoxNC72.Name = "ComboBoxNC72"
        Me.ComboBoxNc8.Name = "ComboBoxNc8"
        Me.ComboBoxNinth.Name = "ComboBoxNinth"
        Me.ComboBoxSecond.Name = "ComboBoxSecond"
        Me.ComboBoxSeventh.Name = "ComboBoxSeventh"
        Me.ComboBoxSixth.Name = "ComboBoxSixth"
        Me.ComboBoxSlot40.Name = "ComboBoxSlot40"
        Me.ComboBoxSlot45.Name = "ComboBoxSlot45"
        Me.ComboBoxSlot49.Name = "ComboBoxSlot49"
        Me.ComboBoxSlot52.Name = "ComboBoxSlot52"
        Me.ComboBoxSlot53.Name = "ComboBoxSlot53"
        Me.ComboBoxTenth.Name = "ComboBoxTenth"
        Me.ComboBoxThird.Name = "ComboBoxThird"
        Me.ComboBoxThirteenth.Name = "ComboBoxThirteenth"
        Me.ComboBoxTwelfth.Name = "ComboBoxTwelfth"
        Me.ComboC.Name = "ComboC"
        Me.ComboD.Name = "ComboD"
        Me.ComboE.Name = "ComboE"
        Me.comboExXMax.Name = "comboExXMax"
        Me.comboExXMin.Name = "comboExXMin"
        Me.comboExYMax.Name = "comboExYMax"
        Me.comboExYMin.Name = "comboExYMin"
        Me.comboLegend.Name = "comboLegend"
        Me.comboLegend2.Name = "comboLegend2"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.comboTitleTop1.Name = "comboTitleTop1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.ComboTrendLineLabel.Name = "ComboTrendLineLabel"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.comboXAxisMin.Name = "comboXAxisMin"
        Me.comboXBackCrossesY.Name = "comboXBackCrossesY"
        Me.ComboXBackCrossesZ.Name = "ComboXBackCrossesZ"
        Me.comboXFrontCrossesY.Name = "comboXFrontCrossesY"
        Me.ComboXFrontCrossesZ.Name = "ComboXFrontCrossesZ"
        Me.comboXFrontLabel.Name = "comboXFrontLabel"
        Me.comboYAxisMax.Name = "comboYAxisMax"
        Me.comboYAxisMin.Name = "comboYAxisMin"
        Me.comboYBackCrossesX.Name = "comboYBackCrossesX"
        Me.ComboYBackCrossesZ.Name = "ComboYBackCrossesZ"
        Me.comboYBackLabel.Name = "comboYBackLabel"
        Me.comboYFrontCrossesX.Name = "comboYFrontCrossesX"
        Me.ComboYFrontCrossesZ.Name = "ComboYFrontCrossesZ"
        Me.comboYFrontLabel.Name = "comboYFrontLabel"
        Me.ComboZFrontCrossesY.Name = "ComboZFrontCrossesY"
        Me.ConBandAlphaSpin.Name = "ConBandAlphaSpin"
        Me.ConBandCheckBox.Name = "ConBandCheckBox"
        Me.ConBandFillButton.Name = "ConBandFillButton"
        Me.ConBandFillCheckBox.Name = "ConBandFillCheckBox"
        Me.ConBandLineButton.Name = "ConBandLineButton"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.DropDown_ConnectionOrder.Name = "DropDown_ConnectionOrder"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.DropDown_FillToConnect.Name = "DropDown_FillToConnect"
        Me.DropDown_FillToLinReg.Name = "DropDown_FillToLinReg"
        Me.DropDown_FillToLoess.Name = "DropDown_FillToLoess"
        Me.DropDown_FillToMedSmooth.Name = "DropDown_FillToMedSmooth"
        Me.DropDown_FillToPoly.Name = "DropDown_FillToPoly"
        Me.DropDown_FillToSpline.Name = "DropDown_FillToSpline"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.DropDown_LegendLabelOrder.Name = "DropDown_LegendLabelOrder"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.DropDown_LightingScheme.Name = "DropDown_LightingScheme"
        Me.DropDown_Line45Fill.Name = "DropDown_Line45Fill"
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
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.DropDown_TLabelShowSymbols.Name = "DropDown_TLabelShowSymbols"
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.dropDownConnectionOrder.Name = "dropDownConnectionOrder"
        Me.dropDownDataLabelPosition.Name = "dropDownDataLabelPosition"
        Me.dropDownFillToConnect.Name = "dropDownFillToConnect"
        Me.dropDownFillToLoess.Name = "dropDownFillToLoess"
        Me.dropDownFillToMedSmooth.Name = "dropDownFillToMedSmooth"
        Me.dropDownFillToPoly.Name = "dropDownFillToPoly"
        Me.dropDownFillToSpline.Name = "dropDownFillToSpline"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.dropDownLegendLabelOrder.Name = "dropDownLegendLabelOrder"
        Me.dropDownLightingScheme.Name = "dropDownLightingScheme"
        Me.dropDownLine45Fill.Name = "dropDownLine45Fill"
        Me.dropDownLogBaseX.Name = "dropDownLogBaseX"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatX.Name = "dropDownLogFormatX"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.dropDownNumLegendColumns.Name = "dropDownNumLegendColumns"
        Me.dropDownScaleX.Name = "dropDownScaleX"
        Me.dropDownScaleY.Name = "dropDownScaleY"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.DropDownSLabelColorSource.Name = "DropDownSLabelColorSource"
        Me.DropDownTLabelColorSource.Name = "DropDownTLabelColorSource"
        Me.dropDownTLabelShowSymbols.Name = "dropDownTLabelShowSymbols"
        Me.DropDownTLabelWidthSource.Name = "DropDownTLabelWidthSource"
        Me.DropDownVLabelColorSource.Name = "DropDownVLabelColorSource"
        Me.EighthMenuItem.Name = "EighthMenuItem"
        Me.EleventhMenuItem.Name = "EleventhMenuItem"
        Me.ExportButton.Name = "ExportButton"
        Me.FifthMenuItem.Name = "FifthMenuItem"
        Me.FifthPanel.Name = "FifthPanel"
        Me.FirstMenuItem.Name = "FirstMenuItem"
        Me.FirstTabPage.Name = "FirstTabPage"
        Me.FourthMenuItem.Name = "FourthMenuItem"
        Me.FourthPanel.Name = "FourthPanel"
        Me.Heading1.Name = "Heading1"
        Me.Heading2.Name = "Heading2"
        Me.Heading3.Name = "Heading3"
        Me.Heading4.Name = "Heading4"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.headingLine4.Name = "headingLine4"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.HeadingUnderline13.Name = "HeadingUnderline13"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.headingUnderline16.Name = "headingUnderline16"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.headingUnderline18.Name = "headingUnderline18"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.HeadingUnderline23.Name = "HeadingUnderline23"
        Me.headingUnderline24.Name = "headingUnderline24"
        Me.HeadingUnderline25.Name = "HeadingUnderline25"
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
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.headingUnderline41.Name = "headingUnderline41"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.headingUnderline47.Name = "headingUnderline47"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.HeadingUnderline49.Name = "HeadingUnderline49"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.HeadingUnderline52.Name = "HeadingUnderline52"
        Me.HeadingUnderline53.Name = "HeadingUnderline53"
        Me.HeadingUnderline54.Name = "HeadingUnderline54"
        Me.HeadingUnderline55.Name = "HeadingUnderline55"
        Me.HeadingUnderline56.Name = "HeadingUnderline56"
        Me.HeadingUnderline57.Name = "HeadingUnderline57"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.headingUnderline6.Name = "headingUnderline6"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.HeadingUnderline63.Name = "HeadingUnderline63"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.HeadingUnderline66.Name = "HeadingUnderline66"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.HeadingUnderline68.Name = "HeadingUnderline68"
        Me.HeadingUnderline69.Name = "HeadingUnderline69"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.HeadingUnderline70.Name = "HeadingUnderline70"
        Me.HeadingUnderline71.Name = "HeadingUnderline71"
        Me.HeadingUnderline72.Name = "HeadingUnderline72"
        Me.HeadingUnderline73.Name = "HeadingUnderline73"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.InnerSplitter.Name = "InnerSplitter"
        Me.Label.Name = "Label"
        Me.Label1.Name = "Label1"
        Me.Label10.Name = "Label10"
        Me.Label102.Name = "Label102"
        Me.Label104.Name = "Label104"
        Me.label108.Name = "label108"
        Me.Label11.Name = "Label11"
        Me.label111.Name = "label111"
        Me.Label12.Name = "Label12"
        Me.Label13.Name = "Label13"
        Me.Label14.Name = "Label14"
        Me.Label141.Name = "Label141"
        Me.Label144.Name = "Label144"
        Me.Label149.Name = "Label149"
        Me.Label15.Name = "Label15"
        Me.Label150.Name = "Label150"
        Me.Label153.Name = "Label153"
        Me.Label157.Name = "Label157"
        Me.Label16.Name = "Label16"
        Me.Label162.Name = "Label162"
        Me.label167.Name = "label167"
        Me.Label169.Name = "Label169"
        Me.Label17.Name = "Label17"
        Me.Label170.Name = "Label170"
        Me.Label172.Name = "Label172"
        Me.Label173.Name = "Label173"
        Me.Label177.Name = "Label177"
        Me.Label178.Name = "Label178"
        Me.Label179.Name = "Label179"
        Me.Label18.Name = "Label18"
        Me.Label180.Name = "Label180"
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
        Me.Label215.Name = "Label215"
        Me.label218.Name = "label218"
        Me.label219.Name = "label219"
        Me.Label22.Name = "Label22"
        Me.label220.Name = "label220"
        Me.Label221.Name = "Label221"
        Me.Label222.Name = "Label222"
        Me.Label223.Name = "Label223"
        Me.Label225.Name = "Label225"
        Me.Label229.Name = "Label229"
        Me.Label23.Name = "Label23"
        Me.Label230.Name = "Label230"
        Me.label231.Name = "label231"
        Me.Label24.Name = "Label24"
        Me.Label3.Name = "Label3"
        Me.Label37.Name = "Label37"
        Me.Label4.Name = "Label4"
        Me.Label42.Name = "Label42"
        Me.Label43.Name = "Label43"
        Me.label47.Name = "label47"
        Me.Label5.Name = "Label5"
        Me.Label50.Name = "Label50"
        Me.label51.Name = "label51"
        Me.Label56.Name = "Label56"
        Me.Label6.Name = "Label6"
        Me.Label7.Name = "Label7"
        Me.Label72.Name = "Label72"
        Me.Label8.Name = "Label8"
        Me.Label82.Name = "Label82"
        Me.Label9.Name = "Label9"
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC10.Name = "LabelNC10"
        Me.LabelNC100.Name = "LabelNC100"
        Me.LabelNC101.Name = "LabelNC101"
        Me.LabelNC102.Name = "LabelNC102"
        Me.LabelNC103.Name = "LabelNC103"
        Me.LabelNC104.Name = "LabelNC104"
        Me.LabelNC105.Name = "LabelNC105"
        Me.LabelNC106.Name = "LabelNC106"
        Me.LabelNC107.Name = "LabelNC107"
        Me.LabelNC108.Name = "LabelNC108"
        Me.LabelNC109.Name = "LabelNC109"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC110.Name = "LabelNC110"
        Me.LabelNC111.Name = "LabelNC111"
        Me.LabelNC112.Name = "LabelNC112"
        Me.LabelNC113.Name = "LabelNC113"
        Me.LabelNC114.Name = "LabelNC114"
        Me.LabelNC115.Name = "LabelNC115"
        Me.LabelNC116.Name = "LabelNC116"
        Me.LabelNC117.Name = "LabelNC117"
        Me.LabelNC118.Name = "LabelNC118"
        Me.LabelNC119.Name = "LabelNC119"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC120.Name = "LabelNC120"
        Me.LabelNC121.Name = "LabelNC121"
        Me.LabelNC122.Name = "LabelNC122"
        Me.LabelNC123.Name = "LabelNC123"
        Me.LabelNC124.Name = "LabelNC124"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC14.Name = "LabelNC14"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC16.Name = "LabelNC16"
        Me.labelNc17.Name = "labelNc17"
        Me.LabelNC18.Name = "LabelNC18"
        Me.labelNc19.Name = "labelNc19"
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC20.Name = "LabelNC20"
        Me.labelNc21.Name = "labelNc21"
        Me.labelNc22.Name = "labelNc22"
        Me.labelNc23.Name = "labelNc23"
        Me.labelNc24.Name = "labelNc24"
        Me.labelNc25.Name = "labelNc25"
        Me.LabelNC26.Name = "LabelNC26"
        Me.labelNc27.Name = "labelNc27"
        Me.LabelNC28.Name = "LabelNC28"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.labelNc32.Name = "labelNc32"
        Me.LabelNC33.Name = "LabelNC33"
        Me.LabelNC34.Name = "LabelNC34"
        Me.labelNc35.Name = "labelNc35"
        Me.labelNc36.Name = "labelNc36"
        Me.LabelNC37.Name = "LabelNC37"
        Me.LabelNC38.Name = "LabelNC38"
        Me.LabelNC39.Name = "LabelNC39"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC40.Name = "LabelNC40"
        Me.LabelNC41.Name = "LabelNC41"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC43.Name = "LabelNC43"
        Me.LabelNC44.Name = "LabelNC44"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC46.Name = "LabelNC46"
        Me.LabelNC47.Name = "LabelNC47"
        Me.LabelNC48.Name = "LabelNC48"
        Me.LabelNC49.Name = "LabelNC49"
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
        Me.labelNc69.Name = "labelNc69"
        Me.LabelNC7.Name = "LabelNC7"
        Me.labelNc70.Name = "labelNc70"
        Me.LabelNC71.Name = "LabelNC71"
        Me.LabelNC72.Name = "LabelNC72"
        Me.LabelNC73.Name = "LabelNC73"
        Me.LabelNC74.Name = "LabelNC74"
        Me.LabelNC75.Name = "LabelNC75"
        Me.LabelNC76.Name = "LabelNC76"
        Me.LabelNC77.Name = "LabelNC77"
        Me.LabelNC78.Name = "LabelNC78"
        Me.LabelNC79.Name = "LabelNC79"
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
        Me.LegendComboBox.Name = "LegendComboBox"
        Me.LegendPanel.Name = "LegendPanel"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.listBoxComment.Name = "listBoxComment"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.ListBoxFirst.Name = "ListBoxFirst"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.ListBoxSecond.Name = "ListBoxSecond"
        Me.listBoxTrendLines.Name = "listBoxTrendLines"
        Me.LTabPage1.Name = "LTabPage1"
        Me.LTabPage2.Name = "LTabPage2"
        Me.LTabPage3.Name = "LTabPage3"
        Me.MainHeadingLine.Name = "MainHeadingLine"
        Me.MainPanel.Name = "MainPanel"
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitter.Name = "MainSplitter"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.menuFile.Name = "menuFile"
        Me.menuFileCancel.Name = "menuFileCancel"
        Me.menuFileLoad.Name = "menuFileLoad"
        Me.menuFileNew.Name = "menuFileNew"
        Me.menuFileOk.Name = "menuFileOk"
        Me.menuFileSave.Name = "menuFileSave"
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelpCommonComponents.Name = "menuHelpCommonComponents"
        Me.menuHelpPlot.Name = "menuHelpPlot"
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.mnuFile15.Name = "mnuFile15"
        Me.NcCheckBox.Name = "NcCheckBox"
        Me.NcCheckBoxAlt.Name = "NcCheckBoxAlt"
        Me.NcCheckBoxFifth.Name = "NcCheckBoxFifth"
        Me.NcCheckBoxFourth.Name = "NcCheckBoxFourth"
        Me.NcCheckBoxThird.Name = "NcCheckBoxThird"
        Me.nChartControl1.Name = "nChartControl1"
        Me.NinthMenuItem.Name = "NinthMenuItem"
        Me.OrangeButton.Name = "OrangeButton"
        Me.OrangeButtonEighth.Name = "OrangeButtonEighth"
        Me.OrangeButtonFourth.Name = "OrangeButtonFourth"
        Me.Panel02.Name = "Panel02"
        Me.Panel023.Name = "Panel023"
        Me.Panel042.Name = "Panel042"
        Me.Panel043.Name = "Panel043"
        Me.Panel05.Name = "Panel05"
        Me.Panel06.Name = "Panel06"
        Me.Panel062.Name = "Panel062"
        Me.Panel07.Name = "Panel07"
        Me.Panel072.Name = "Panel072"
        Me.Panel08.Name = "Panel08"
        Me.Panel082.Name = "Panel082"
        Me.Panel09.Name = "Panel09"
        Me.Panel1.Name = "Panel1"
        Me.Panel10.Name = "Panel10"
        Me.Panel102.Name = "Panel102"
        Me.Panel11.Name = "Panel11"
        Me.Panel12.Name = "Panel12"
        Me.Panel13.Name = "Panel13"
        Me.Panel132.Name = "Panel132"
        Me.Panel14.Name = "Panel14"
        Me.Panel15.Name = "Panel15"
        Me.Panel16.Name = "Panel16"
        Me.panel17.Name = "panel17"
        Me.Panel2.Name = "Panel2"
        Me.Panel3.Name = "Panel3"
        Me.Panel33.Name = "Panel33"
        Me.Panel35.Name = "Panel35"
        Me.Panel4.Name = "Panel4"
        Me.Panel42.Name = "Panel42"
        Me.Panel5.Name = "Panel5"
        Me.Panel50.Name = "Panel50"
        Me.Panel6.Name = "Panel6"
        Me.Panel7.Name = "Panel7"
        Me.Panel8.Name = "Panel8"
        Me.Panel9.Name = "Panel9"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Panel_RefLineSingle.Name = "Panel_RefLineSingle"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.PanelD.Name = "PanelD"
        Me.PanelFirst.Name = "PanelFirst"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelG.Name = "PanelG"
        Me.PanelH.Name = "PanelH"
        Me.panelHelp.Name = "panelHelp"
        Me.PanelI.Name = "PanelI"
        Me.PanelJ.Name = "PanelJ"
        Me.PanelK.Name = "PanelK"
        Me.PanelL.Name = "PanelL"
        Me.PanelNc01.Name = "PanelNc01"
        Me.PanelNc02.Name = "PanelNc02"
        Me.PanelNc03.Name = "PanelNc03"
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC10.Name = "PanelNC10"
        Me.PanelNC100.Name = "PanelNC100"
        Me.PanelNC101.Name = "PanelNC101"
        Me.PanelNC102.Name = "PanelNC102"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PanelNC105.Name = "PanelNC105"
        Me.PanelNC106.Name = "PanelNC106"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelNC109.Name = "PanelNC109"
        Me.PanelNC11.Name = "PanelNC11"
        Me.PanelNC110.Name = "PanelNC110"
        Me.PanelNC111.Name = "PanelNC111"
        Me.PanelNC112.Name = "PanelNC112"
        Me.PanelNC113.Name = "PanelNC113"
        Me.PanelNC114.Name = "PanelNC114"
        Me.PanelNC115.Name = "PanelNC115"
        Me.panelNc116.Name = "panelNc116"
        Me.PanelNC117.Name = "PanelNC117"
        Me.PanelNC118.Name = "PanelNC118"
        Me.PanelNC119.Name = "PanelNC119"
        Me.PanelNC12.Name = "PanelNC12"
        Me.PanelNC120.Name = "PanelNC120"
        Me.PanelNC121.Name = "PanelNC121"
        Me.panelNc124.Name = "panelNc124"
        Me.panelNc125.Name = "panelNc125"
        Me.PanelNC127.Name = "PanelNC127"
        Me.PanelNC128.Name = "PanelNC128"
        Me.PanelNC129.Name = "PanelNC129"
        Me.PanelNC13.Name = "PanelNC13"
        Me.PanelNC130.Name = "PanelNC130"
        Me.PanelNC131.Name = "PanelNC131"
        Me.PanelNC133.Name = "PanelNC133"
        Me.PanelNC134.Name = "PanelNC134"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC139.Name = "PanelNC139"
        Me.PanelNC14.Name = "PanelNC14"
        Me.PanelNC140.Name = "PanelNC140"
        Me.PanelNC142.Name = "PanelNC142"
        Me.PanelNC143.Name = "PanelNC143"
        Me.PanelNC144.Name = "PanelNC144"
        Me.PanelNc14B.Name = "PanelNc14B"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC159.Name = "PanelNC159"
        Me.PanelNC16.Name = "PanelNC16"
        Me.PanelNC162.Name = "PanelNC162"
        Me.PanelNC163.Name = "PanelNC163"
        Me.PanelNC164.Name = "PanelNC164"
        Me.PanelNC165.Name = "PanelNC165"
        Me.panelNc168.Name = "panelNc168"
        Me.PanelNC17.Name = "PanelNC17"
        Me.PanelNC170.Name = "PanelNC170"
        Me.PanelNC171.Name = "PanelNC171"
        Me.PanelNC172.Name = "PanelNC172"
        Me.PanelNC173.Name = "PanelNC173"
        Me.PanelNC174.Name = "PanelNC174"
        Me.PanelNC18.Name = "PanelNC18"
        Me.panelNc180.Name = "panelNc180"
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
        Me.panelNc29.Name = "panelNc29"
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
        Me.PanelNc422.Name = "PanelNc422"
        Me.panelNc43.Name = "panelNc43"
        Me.PanelNC44.Name = "PanelNC44"
        Me.PanelNC45.Name = "PanelNC45"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC48.Name = "PanelNC48"
        Me.PanelNC49.Name = "PanelNC49"
        Me.PanelNC5.Name = "PanelNC5"
        Me.PanelNC50.Name = "PanelNC50"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC52.Name = "PanelNC52"
        Me.PanelNC53.Name = "PanelNC53"
        Me.PanelNC54.Name = "PanelNC54"
        Me.PanelNC55.Name = "PanelNC55"
        Me.PanelNC56.Name = "PanelNC56"
        Me.PanelNC57.Name = "PanelNC57"
        Me.PanelNC58.Name = "PanelNC58"
        Me.PanelNC59.Name = "PanelNC59"
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC60.Name = "PanelNC60"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC63.Name = "PanelNC63"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC65.Name = "PanelNC65"
        Me.panelNc66.Name = "panelNc66"
        Me.PanelNC67.Name = "PanelNC67"
        Me.PanelNC68.Name = "PanelNC68"
        Me.PanelNC69.Name = "PanelNC69"
        Me.PanelNC7.Name = "PanelNC7"
        Me.PanelNC70.Name = "PanelNC70"
        Me.PanelNC71.Name = "PanelNC71"
        Me.PanelNC73.Name = "PanelNC73"
        Me.PanelNC75.Name = "PanelNC75"
        Me.PanelNC76.Name = "PanelNC76"
        Me.PanelNC77.Name = "PanelNC77"
        Me.PanelNC78.Name = "PanelNC78"
        Me.PanelNC79.Name = "PanelNC79"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC80.Name = "PanelNC80"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC83.Name = "PanelNC83"
        Me.PanelNC84.Name = "PanelNC84"
        Me.PanelNC87.Name = "PanelNC87"
        Me.PanelNC88.Name = "PanelNC88"
        Me.PanelNC89.Name = "PanelNC89"
        Me.PanelNC9.Name = "PanelNC9"
        Me.PanelNC90.Name = "PanelNC90"
        Me.PanelNC91.Name = "PanelNC91"
        Me.PanelNC92.Name = "PanelNC92"
        Me.PanelNC93.Name = "PanelNC93"
        Me.PanelNC94.Name = "PanelNC94"
        Me.PanelNC95.Name = "PanelNC95"
        Me.PanelNC96.Name = "PanelNC96"
        Me.PanelNC97.Name = "PanelNC97"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNc98B.Name = "PanelNc98B"
        Me.PanelNC99.Name = "PanelNC99"
        Me.PanelNcI.Name = "PanelNcI"
        Me.PanelP.Name = "PanelP"
        Me.panelPicBox.Name = "panelPicBox"
        Me.PanelQ.Name = "PanelQ"
        Me.PanelR.Name = "PanelR"
        Me.panelRefLineSingle.Name = "panelRefLineSingle"
        Me.PanelS.Name = "PanelS"
        Me.PanelSlot27.Name = "PanelSlot27"
        Me.PanelSlot37.Name = "PanelSlot37"
        Me.PanelSlot43.Name = "PanelSlot43"
        Me.PanelSlot50.Name = "PanelSlot50"
        Me.panelSymbols.Name = "panelSymbols"
        Me.PopulationSigmaTextBox.Name = "PopulationSigmaTextBox"
        Me.PrimaryButton.Name = "PrimaryButton"
        Me.ProbEllipseAlphaSpin.Name = "ProbEllipseAlphaSpin"
        Me.ProbEllipseCheckBox.Name = "ProbEllipseCheckBox"
        Me.ProbEllipseFillButton.Name = "ProbEllipseFillButton"
        Me.ProbEllipseFillCheckBox.Name = "ProbEllipseFillCheckBox"
        Me.ProbEllipseLineButton.Name = "ProbEllipseLineButton"
        Me.Radio2D.Name = "Radio2D"
        Me.Radio3D.Name = "Radio3D"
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
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioOptionEight.Name = "RadioOptionEight"
        Me.RadioOptionEighteen.Name = "RadioOptionEighteen"
        Me.RadioOptionEleven.Name = "RadioOptionEleven"
        Me.RadioOptionFifteen.Name = "RadioOptionFifteen"
        Me.RadioOptionFive.Name = "RadioOptionFive"
        Me.RadioOptionFour.Name = "RadioOptionFour"
        Me.RadioOptionFourteen.Name = "RadioOptionFourteen"
        Me.RadioOptionNine.Name = "RadioOptionNine"
        Me.RadioOptionNineteen.Name = "RadioOptionNineteen"
        Me.RadioOptionOne.Name = "RadioOptionOne"
        Me.RadioOptionSeven.Name = "RadioOptionSeven"
        Me.RadioOptionSeventeen.Name = "RadioOptionSeventeen"
        Me.RadioOptionSix.Name = "RadioOptionSix"
        Me.RadioOptionSixteen.Name = "RadioOptionSixteen"
        Me.RadioOptionTen.Name = "RadioOptionTen"
        Me.RadioOptionThirteen.Name = "RadioOptionThirteen"
        Me.RadioOptionThree.Name = "RadioOptionThree"
        Me.RadioOptionTwelve.Name = "RadioOptionTwelve"
        Me.RadioOptionTwenty.Name = "RadioOptionTwenty"
        Me.RadioOptionTwentyOne.Name = "RadioOptionTwentyOne"
        Me.RadioOptionTwo.Name = "RadioOptionTwo"
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RegFillCheckBox.Name = "RegFillCheckBox"
        Me.RegFillComboBox.Name = "RegFillComboBox"
        Me.RegFillDirectionCombo.Name = "RegFillDirectionCombo"
        Me.RegLineCheckBox.Name = "RegLineCheckBox"
        Me.RegOption1CheckBoxA.Name = "RegOption1CheckBoxA"
        Me.RegOption1CheckBoxB.Name = "RegOption1CheckBoxB"
        Me.RegOption2CheckBoxA.Name = "RegOption2CheckBoxA"
        Me.RegOption2CheckBoxB.Name = "RegOption2CheckBoxB"
        Me.RegOption3CheckBoxA.Name = "RegOption3CheckBoxA"
        Me.RegOption3CheckBoxB.Name = "RegOption3CheckBoxB"
        Me.ResetButton.Name = "ResetButton"
        Me.ResidLineButton.Name = "ResidLineButton"
        Me.ResidLineCheckBox.Name = "ResidLineCheckBox"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.ScatterButton1.Name = "ScatterButton1"
        Me.ScatterButton10.Name = "ScatterButton10"
        Me.ScatterButton11.Name = "ScatterButton11"
        Me.ScatterButton12.Name = "ScatterButton12"
        Me.ScatterButton13.Name = "ScatterButton13"
        Me.ScatterButton14.Name = "ScatterButton14"
        Me.ScatterButton15.Name = "ScatterButton15"
        Me.ScatterButton2.Name = "ScatterButton2"
        Me.ScatterButton3.Name = "ScatterButton3"
        Me.ScatterButton4.Name = "ScatterButton4"
        Me.ScatterButton5.Name = "ScatterButton5"
        Me.ScatterButton6.Name = "ScatterButton6"
        Me.ScatterButton7.Name = "ScatterButton7"
        Me.ScatterButton8.Name = "ScatterButton8"
        Me.ScatterButton9.Name = "ScatterButton9"
        Me.ScatterCheckBox1.Name = "ScatterCheckBox1"
        Me.ScatterCheckBox2.Name = "ScatterCheckBox2"
        Me.ScatterComboBox1.Name = "ScatterComboBox1"
        Me.ScatterComboBox2.Name = "ScatterComboBox2"
        Me.ScatterComboBox3.Name = "ScatterComboBox3"
        Me.ScatterPanel5.Name = "ScatterPanel5"
        Me.SecondMenuItem.Name = "SecondMenuItem"
        Me.SecondPanel.Name = "SecondPanel"
        Me.SecondTabPage.Name = "SecondTabPage"
        Me.SecondTitleUnderline.Name = "SecondTitleUnderline"
        Me.SeventhMenuItem.Name = "SeventhMenuItem"
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShowLegendCheckBox.Name = "ShowLegendCheckBox"
        Me.SidePanel.Name = "SidePanel"
        Me.SixthMenuItem.Name = "SixthMenuItem"
        Me.Spin3DElevation.Name = "Spin3DElevation"
        Me.Spin3DPerspectiveAngle.Name = "Spin3DPerspectiveAngle"
        Me.Spin3DRotation.Name = "Spin3DRotation"
        Me.Spin3DViewerRotation.Name = "Spin3DViewerRotation"
        Me.Spin3DZoom.Name = "Spin3DZoom"
        Me.Spin_3DElevation.Name = "Spin_3DElevation"
        Me.Spin_3DPerspectiveAngle.Name = "Spin_3DPerspectiveAngle"
        Me.Spin_3DRotation.Name = "Spin_3DRotation"
        Me.Spin_3DViewerRotation.Name = "Spin_3DViewerRotation"
        Me.Spin_3DZoom.Name = "Spin_3DZoom"
        Me.Spin_AlphaCL.Name = "Spin_AlphaCL"
        Me.Spin_AlphaConBand.Name = "Spin_AlphaConBand"
        Me.Spin_AlphaPL.Name = "Spin_AlphaPL"
        Me.Spin_AlphaProbEllip.Name = "Spin_AlphaProbEllip"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_CalcFracLoess.Name = "Spin_CalcFracLoess"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DimDepth.Name = "Spin_DimDepth"
        Me.Spin_DimHeight.Name = "Spin_DimHeight"
        Me.Spin_DimWidth.Name = "Spin_DimWidth"
        Me.Spin_ExNumGroups.Name = "Spin_ExNumGroups"
        Me.Spin_ExNumPoints.Name = "Spin_ExNumPoints"
        Me.Spin_FillStripsTransparencyX.Name = "Spin_FillStripsTransparencyX"
        Me.Spin_FillStripsTransparencyY.Name = "Spin_FillStripsTransparencyY"
        Me.Spin_FillStripsTransparencyZ.Name = "Spin_FillStripsTransparencyZ"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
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
        Me.Spin_Line45FillTransparency.Name = "Spin_Line45FillTransparency"
        Me.Spin_LoessPolyOrder.Name = "Spin_LoessPolyOrder"
        Me.Spin_LoessRobIter.Name = "Spin_LoessRobIter"
        Me.Spin_NumCalc.Name = "Spin_NumCalc"
        Me.Spin_NumCalcLoess.Name = "Spin_NumCalcLoess"
        Me.Spin_PolyOrder.Name = "Spin_PolyOrder"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_RowsInSmooth.Name = "Spin_RowsInSmooth"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_SplineDerivatives.Name = "Spin_SplineDerivatives"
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
        Me.SpinA.Name = "SpinA"
        Me.SpinB.Name = "SpinB"
        Me.SpinBox.Name = "SpinBox"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox012.Name = "SpinBox012"
        Me.SpinBox013.Name = "SpinBox013"
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox022.Name = "SpinBox022"
        Me.SpinBox023.Name = "SpinBox023"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox032.Name = "SpinBox032"
        Me.SpinBox033.Name = "SpinBox033"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox042.Name = "SpinBox042"
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox052.Name = "SpinBox052"
        Me.SpinBox06.Name = "SpinBox06"
        Me.SpinBox062.Name = "SpinBox062"
        Me.SpinBox07.Name = "SpinBox07"
        Me.SpinBox08.Name = "SpinBox08"
        Me.SpinBox09.Name = "SpinBox09"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox122.Name = "SpinBox122"
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox62.Name = "SpinBox62"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox72.Name = "SpinBox72"
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBoxConfidenceBandAlpha.Name = "SpinBoxConfidenceBandAlpha"
        Me.SpinBoxEllipseAlpha.Name = "SpinBoxEllipseAlpha"
        Me.SpinBoxFirst.Name = "SpinBoxFirst"
        Me.SpinBoxMeanAlpha.Name = "SpinBoxMeanAlpha"
        Me.SpinBoxNc.Name = "SpinBoxNc"
        Me.SpinBoxNc1.Name = "SpinBoxNc1"
        Me.SpinBoxNc102.Name = "SpinBoxNc102"
        Me.SpinBoxNC104.Name = "SpinBoxNC104"
        Me.SpinBoxNC18.Name = "SpinBoxNC18"
        Me.SpinBoxNc2.Name = "SpinBoxNc2"
        Me.SpinBoxNc3.Name = "SpinBoxNc3"
        Me.SpinBoxNC34.Name = "SpinBoxNC34"
        Me.SpinBoxNc4.Name = "SpinBoxNc4"
        Me.SpinBoxNc46.Name = "SpinBoxNc46"
        Me.SpinBoxNC52.Name = "SpinBoxNC52"
        Me.SpinBoxNC54.Name = "SpinBoxNC54"
        Me.SpinBoxNC56.Name = "SpinBoxNC56"
        Me.SpinBoxNC58.Name = "SpinBoxNC58"
        Me.SpinBoxNC60.Name = "SpinBoxNC60"
        Me.SpinBoxNC62.Name = "SpinBoxNC62"
        Me.SpinBoxNc62B.Name = "SpinBoxNc62B"
        Me.SpinBoxNc62Fill.Name = "SpinBoxNc62Fill"
        Me.SpinBoxNc86.Name = "SpinBoxNc86"
        Me.SpinBoxNC88.Name = "SpinBoxNC88"
        Me.SpinBoxNC96.Name = "SpinBoxNC96"
        Me.SpinBoxRegressionAlpha.Name = "SpinBoxRegressionAlpha"
        Me.SpinC.Name = "SpinC"
        Me.spinCalcFracLoess.Name = "spinCalcFracLoess"
        Me.SpinD.Name = "SpinD"
        Me.SpinDimDepth.Name = "SpinDimDepth"
        Me.SpinDimHeight.Name = "SpinDimHeight"
        Me.SpinDimWidth.Name = "SpinDimWidth"
        Me.SpinE.Name = "SpinE"
        Me.spinExNumPoints.Name = "spinExNumPoints"
        Me.SpinF.Name = "SpinF"
        Me.spinFillStripsTransparencyX.Name = "spinFillStripsTransparencyX"
        Me.spinFillStripsTransparencyY.Name = "spinFillStripsTransparencyY"
        Me.spinFillStripsTransparencyZ.Name = "spinFillStripsTransparencyZ"
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLine45FillTransparency.Name = "spinLine45FillTransparency"
        Me.spinLoessPolyOrder.Name = "spinLoessPolyOrder"
        Me.spinLoessRobIter.Name = "spinLoessRobIter"
        Me.spinNumCalc.Name = "spinNumCalc"
        Me.spinNumCalcLoess.Name = "spinNumCalcLoess"
        Me.spinPolyOrder.Name = "spinPolyOrder"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.spinRowsInSmooth.Name = "spinRowsInSmooth"
        Me.spinSLabelSymbolSize.Name = "spinSLabelSymbolSize"
        Me.spinSplineDerivatives.Name = "spinSplineDerivatives"
        Me.SpinTLabelLength.Name = "SpinTLabelLength"
        Me.SpinTLabelLengthI.Name = "SpinTLabelLengthI"
        Me.SpinTLabelWidth.Name = "SpinTLabelWidth"
        Me.SpinTLabelWidthI.Name = "SpinTLabelWidthI"
        Me.spinTLabVSpace.Name = "spinTLabVSpace"
        Me.SpinVLabelLengthI.Name = "SpinVLabelLengthI"
        Me.SpinVLabelWidthI.Name = "SpinVLabelWidthI"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.spinWallTransparencyBack.Name = "spinWallTransparencyBack"
        Me.spinWallTransparencyFront.Name = "spinWallTransparencyFront"
        Me.spinWallWidthBack.Name = "spinWallWidthBack"
        Me.spinWallWidthCeiling.Name = "spinWallWidthCeiling"
        Me.spinWallWidthFloor.Name = "spinWallWidthFloor"
        Me.spinWallWidthFront.Name = "spinWallWidthFront"
        Me.spinWallWidthLeft.Name = "spinWallWidthLeft"
        Me.spinWallWidthRight.Name = "spinWallWidthRight"
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton012.Name = "SplitButton012"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton022.Name = "SplitButton022"
        Me.SplitButton023.Name = "SplitButton023"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton032.Name = "SplitButton032"
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton100.Name = "SplitButton100"
        Me.SplitButton106.Name = "SplitButton106"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton222.Name = "SplitButton222"
        Me.SplitButton23.Name = "SplitButton23"
        Me.SplitButton24.Name = "SplitButton24"
        Me.SplitButton26.Name = "SplitButton26"
        Me.SplitButton38.Name = "SplitButton38"
        Me.SplitButton42.Name = "SplitButton42"
        Me.SplitButton50.Name = "SplitButton50"
        Me.SplitButton54.Name = "SplitButton54"
        Me.SplitButton66.Name = "SplitButton66"
        Me.SplitButton662.Name = "SplitButton662"
        Me.SplitButton70.Name = "SplitButton70"
        Me.SplitButton78.Name = "SplitButton78"
        Me.SplitButton90.Name = "SplitButton90"
        Me.SplitButton92.Name = "SplitButton92"
        Me.SplitButton94.Name = "SplitButton94"
        Me.SplitButtonB.Name = "SplitButtonB"
        Me.SplitButtonSlot39.Name = "SplitButtonSlot39"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.TabButton11.Name = "TabButton11"
        Me.tabButton5.Name = "tabButton5"
        Me.tabButton9.Name = "tabButton9"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.TabControl.Name = "TabControl"
        Me.TabControl1.Name = "TabControl1"
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.TabControlNC2.Name = "TabControlNC2"
        Me.TabControlNC3.Name = "TabControlNC3"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage11.Name = "TabPage11"
        Me.tabPage12.Name = "tabPage12"
        Me.tabPage14.Name = "tabPage14"
        Me.tabPage16.Name = "tabPage16"
        Me.tabPage1Item.Name = "tabPage1Item"
        Me.TabPage2.Name = "TabPage2"
        Me.tabPage2Item.Name = "tabPage2Item"
        Me.tabPage4.Name = "tabPage4"
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage7.Name = "TabPage7"
        Me.tabPage7Item.Name = "tabPage7Item"
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPage_17.Name = "TabPage_17"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPanel11.Name = "TabPanel11"
        Me.tabPanel14.Name = "tabPanel14"
        Me.tabPanel4.Name = "tabPanel4"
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
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TenthMenuItem.Name = "TenthMenuItem"
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox02.Name = "TextBox02"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.TextBox_LegendSeparator.Name = "TextBox_LegendSeparator"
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
        Me.textBoxLegendSeparator.Name = "textBoxLegendSeparator"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.textBoxLegendTitleTrend.Name = "textBoxLegendTitleTrend"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.TextBoxNc1.Name = "TextBoxNc1"
        Me.TextBoxNc2.Name = "TextBoxNc2"
        Me.TextBoxNc3.Name = "TextBoxNc3"
        Me.TextBoxNc4.Name = "TextBoxNc4"
        Me.ThirdMenuItem.Name = "ThirdMenuItem"
        Me.ThirdPanel.Name = "ThirdPanel"
        Me.titleBottom1ShiftButton.Name = "titleBottom1ShiftButton"
        Me.titleTop2ShiftButton.Name = "titleTop2ShiftButton"
        Me.TitleUnderline.Name = "TitleUnderline"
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
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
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
        Me.ViewComboBox.Name = "ViewComboBox"
        Me.PanelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.PanelFormBack1)
        Me.TabControl.TabPages.Add(Me._tabPage10)
        Me.TabControl.TabPages.Add(Me._tabPage13)
        Me.TabControl.TabPages.Add(Me._tabPage15)
        Me.TabControl.TabPages.Add(Me._tabPage17)
        Me.TabControl.TabPages.Add(Me._tabPage3)
        Me.TabControl.TabPages.Add(Me._tabPage5)
        Me.TabControl.TabPages.Add(Me._tabPage6Item)
        Me.TabControl.TabPages.Add(Me._tabPage8Item)
        Me.TabControl.TabPages.Add(Me._tabPage9Item)
        Me.TabControl.TabPages.Add(Me.FirstTabPage)
        Me.TabControl.TabPages.Add(Me.LTabPage1)
        Me.TabControl.TabPages.Add(Me.LTabPage2)
        Me.TabControl.TabPages.Add(Me.LTabPage3)
        Me.TabControl.TabPages.Add(Me.SecondTabPage)
        Me.TabControl.TabPages.Add(Me.TabPage1)
        Me.TabControl.TabPages.Add(Me.TabPage11)
        Me.TabControl.TabPages.Add(Me.tabPage12)
        Me.TabControl.TabPages.Add(Me.tabPage14)
        Me.TabControl.TabPages.Add(Me.tabPage16)
        Me.TabControl.TabPages.Add(Me.tabPage1Item)
        Me.TabControl.TabPages.Add(Me.TabPage2)
        Me.TabControl.TabPages.Add(Me.tabPage2Item)
        Me.TabControl.TabPages.Add(Me.tabPage4)
        Me.TabControl.TabPages.Add(Me.TabPage6)
        Me.TabControl.TabPages.Add(Me.TabPage7)
        Me.TabControl.TabPages.Add(Me.tabPage7Item)
        Me.TabControl.TabPages.Add(Me.TabPage8)
        Me.TabControl.TabPages.Add(Me.TabPage9)
        Me.TabControl.TabPages.Add(Me.TabPage_1)
        Me.TabControl.TabPages.Add(Me.TabPage_10)
        Me.TabControl.TabPages.Add(Me.TabPage_11)
        Me.TabControl.TabPages.Add(Me.TabPage_12)
        Me.TabControl.TabPages.Add(Me.TabPage_13)
        Me.TabControl.TabPages.Add(Me.TabPage_14)
        Me.TabControl.TabPages.Add(Me.TabPage_15)
        Me.TabControl.TabPages.Add(Me.TabPage_16)
        Me.TabControl.TabPages.Add(Me.TabPage_17)
        Me.TabControl.TabPages.Add(Me.TabPage_2)
        Me.TabControl.TabPages.Add(Me.TabPage_3)
        Me.TabControl.TabPages.Add(Me.TabPage_4)
        Me.TabControl.TabPages.Add(Me.TabPage_5)
        Me.TabControl.TabPages.Add(Me.TabPage_6)
        Me.TabControl.TabPages.Add(Me.TabPage_7)
        Me.TabControl.TabPages.Add(Me.TabPage_8)
        Me.TabControl.TabPages.Add(Me.TabPage_9)
        Me.PanelFormBack1.Controls.Add(Me.TabControl)
        Me.TabPage1.Controls.Add(Me._tabPanel1)
        Me._tabPage10.Controls.Add(Me._tabPanel10)
        Me.tabPage12.Controls.Add(Me._tabPanel12)
        Me._tabPage13.Controls.Add(Me._tabPanel13)
        Me._tabPage15.Controls.Add(Me._tabPanel15)
        Me.tabPage16.Controls.Add(Me._tabPanel16)
        Me._tabPage17.Controls.Add(Me._tabPanel17)
        Me.TabPage2.Controls.Add(Me._tabPanel2)
        Me._tabPage3.Controls.Add(Me._tabPanel3)
        Me._tabPage5.Controls.Add(Me._tabPanel5)
        Me.TabPage6.Controls.Add(Me._tabPanel6)
        Me.TabPage7.Controls.Add(Me._tabPanel7)
        Me.TabPage9.Controls.Add(Me._tabPanel9)
        Me.TabPage11.Controls.Add(Me.TabPanel11)
        Me.tabPage14.Controls.Add(Me.tabPanel14)
        Me.tabPage4.Controls.Add(Me.tabPanel4)
        Me.TabPage8.Controls.Add(Me.tabPanel8)
        Me.ShapeContainer2.Shapes.Add(Me.RectangleShape1)
        Me.Name = "ScatterPlot3DFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.MenuItem1})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.MenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetButton012() As RenlevoControls.ButtonNC
        Return Button012
    End Function

    Friend Function GetButton022() As RenlevoControls.ButtonNC
        Return Button022
    End Function

    Friend Function GetButton03() As RenlevoControls.ButtonNC
        Return Button03
    End Function

    Friend Function GetButton04() As RenlevoControls.ButtonNC
        Return Button04
    End Function

    Friend Function GetButtonSlot28() As RenlevoControls.ButtonNC
        Return ButtonSlot28
    End Function

    Friend Function GetChart1() As Nevron.Chart.WinForm.NChartControl
        Return Chart1
    End Function

    Friend Function GetCheckBox6() As RenlevoControls.CheckBoxNC
        Return CheckBox6
    End Function

    Friend Function GetCheckedListBoxNc1() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxNc1
    End Function

    Friend Function GetCheckedListBoxNc2() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxNc2
    End Function

    Friend Function GetCheckedListBoxNc3() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxNc3
    End Function

    Friend Function GetCheckedListBoxNc4() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxNc4
    End Function

    Friend Function GetCheckedListBoxNc5() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxNc5
    End Function

    Friend Function GetCheckedListBoxNc6() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxNc6
    End Function

    Friend Function GetCheckedListBoxNc7() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxNc7
    End Function

    Friend Function GetComboBox3() As RenlevoControls.ComboBoxNC
        Return ComboBox3
    End Function

    Friend Function GetComboBox4() As RenlevoControls.ComboBoxNC
        Return ComboBox4
    End Function

    Friend Function GetComboBox8() As RenlevoControls.ComboBoxNC
        Return ComboBox8
    End Function

    Friend Function GetComboBoxEighth() As RenlevoControls.ComboBoxNC
        Return ComboBoxEighth
    End Function

    Friend Function GetComboBoxEleventh() As RenlevoControls.ComboBoxNC
        Return ComboBoxEleventh
    End Function

    Friend Function GetComboBoxFirst() As RenlevoControls.ComboBoxNC
        Return ComboBoxFirst
    End Function

    Friend Function GetComboBoxNC108() As RenlevoControls.ComboBoxNC
        Return ComboBoxNC108
    End Function

    Friend Function GetComboBoxNc12() As RenlevoControls.ComboBoxNC
        Return ComboBoxNc12
    End Function

    Friend Function GetComboBoxNc2() As RenlevoControls.ComboBoxNC
        Return ComboBoxNc2
    End Function

    Friend Function GetComboBoxSlot40() As RenlevoControls.ComboBoxNC
        Return ComboBoxSlot40
    End Function

    Friend Function GetComboC() As RenlevoControls.ComboBoxNC
        Return ComboC
    End Function

    Friend Function GetMainSplitContainer() As System.Windows.Forms.SplitContainer
        Return MainSplitContainer
    End Function

    Friend Function GetMainSplitter() As System.Windows.Forms.SplitContainer
        Return MainSplitter
    End Function

    Friend Function GetOrangeButtonEighth() As RenlevoControls.ButtonOrange
        Return OrangeButtonEighth
    End Function

    Friend Function GetPanel043() As RenlevoControls.PanelNC
        Return Panel043
    End Function

    Friend Function GetPanel062() As RenlevoControls.PanelNC
        Return Panel062
    End Function

    Friend Function GetPanelD() As RenlevoControls.PanelNC
        Return PanelD
    End Function

    Friend Function GetPanelK() As RenlevoControls.PanelNC
        Return PanelK
    End Function

    Friend Function GetPanelNc7() As RenlevoControls.PanelNC
        Return PanelNC7
    End Function

    Friend Function GetPanelP() As RenlevoControls.PanelNC
        Return PanelP
    End Function

    Friend Function GetRadioButton2() As RenlevoControls.RadioButtonNC
        Return RadioButton2
    End Function

    Friend Function GetResetButton() As RenlevoControls.ButtonNC
        Return ResetButton
    End Function

    Friend Function GetScatterComboBox1() As RenlevoControls.ComboBoxNC
        Return ScatterComboBox1
    End Function

    Friend Function GetShowLegendCheckBox() As RenlevoControls.CheckBoxNC
        Return ShowLegendCheckBox
    End Function

    Friend Function GetSpinA() As RenlevoControls.SpinBoxNC
        Return SpinA
    End Function

    Friend Function GetSpinB() As RenlevoControls.SpinBoxNC
        Return SpinB
    End Function

    Friend Function GetSpinBox01() As RenlevoControls.SpinBoxNC
        Return SpinBox01
    End Function

    Friend Function GetSpinBox03() As RenlevoControls.SpinBoxNC
        Return SpinBox03
    End Function

    Friend Function GetSpinBox12() As RenlevoControls.SpinBoxNC
        Return SpinBox12
    End Function

    Friend Function GetSpinBox22() As RenlevoControls.SpinBoxNC
        Return SpinBox22
    End Function

    Friend Function GetSpinBox3() As RenlevoControls.SpinBoxNC
        Return SpinBox3
    End Function

    Friend Function GetSpinBox4() As RenlevoControls.SpinBoxNC
        Return SpinBox4
    End Function

    Friend Function GetSpinBox52() As RenlevoControls.SpinBoxNC
        Return SpinBox52
    End Function

    Friend Function GetSpinBox6() As RenlevoControls.SpinBoxNC
        Return SpinBox6
    End Function

    Friend Function GetSpinBox7() As RenlevoControls.SpinBoxNC
        Return SpinBox7
    End Function

    Friend Function GetSpinBox8() As RenlevoControls.SpinBoxNC
        Return SpinBox8
    End Function

    Friend Function GetSpinBoxNc2() As RenlevoControls.SpinBoxNC
        Return SpinBoxNc2
    End Function

    Friend Function GetSpinBoxNc3() As RenlevoControls.SpinBoxNC
        Return SpinBoxNc3
    End Function

    Friend Function GetSpinBoxNc4() As RenlevoControls.SpinBoxNC
        Return SpinBoxNc4
    End Function

    Friend Function GetSpinE() As RenlevoControls.SpinBoxNC
        Return SpinE
    End Function

    Friend Function GetSpinF() As RenlevoControls.SpinBoxNC
        Return SpinF
    End Function

    Friend Function GetSplitButton() As RenlevoControls.SplitButton
        Return SplitButton
    End Function

    Friend Function GetSplitButton01() As RenlevoControls.SplitButton
        Return SplitButton01
    End Function

    Friend Function GetSplitButton02() As RenlevoControls.SplitButton
        Return SplitButton02
    End Function

    Friend Function GetSplitButton022() As RenlevoControls.SplitButton
        Return SplitButton022
    End Function

    Friend Function GetSplitButton023() As RenlevoControls.SplitButton
        Return SplitButton023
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

    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function

    Friend Function GetSplitButton12() As RenlevoControls.SplitButton
        Return SplitButton12
    End Function

    Friend Function GetSplitButton22() As RenlevoControls.SplitButton
        Return SplitButton22
    End Function

    Friend Function GetSplitButton23() As RenlevoControls.SplitButton
        Return SplitButton23
    End Function

    Friend Function GetSplitButton24() As RenlevoControls.SplitButton
        Return SplitButton24
    End Function

    Friend Function GetSplitButton26() As RenlevoControls.SplitButton
        Return SplitButton26
    End Function

    Friend Function GetSplitButton42() As RenlevoControls.SplitButton
        Return SplitButton42
    End Function

    Friend Function GetSplitButton54() As RenlevoControls.SplitButton
        Return SplitButton54
    End Function

    Friend Function GetSplitButton70() As RenlevoControls.SplitButton
        Return SplitButton70
    End Function

    Friend Function GetSplitButton94() As RenlevoControls.SplitButton
        Return SplitButton94
    End Function

    Friend Function GetSplitButtonSlot39() As RenlevoControls.SplitButton
        Return SplitButtonSlot39
    End Function

    Friend Function GetTextBox01() As RenlevoControls.TextBoxNC
        Return TextBox01
    End Function

    Friend Function GetTextBox02() As RenlevoControls.TextBoxNC
        Return TextBox02
    End Function

    Friend Function GetTextBoxNc1() As RenlevoControls.TextBoxNC
        Return TextBoxNc1
    End Function

    Friend Function GetTextBoxNc2() As RenlevoControls.TextBoxNC
        Return TextBoxNc2
    End Function

    Friend Function GetTextBoxNc3() As RenlevoControls.TextBoxNC
        Return TextBoxNc3
    End Function

    Friend Function GetTextBoxNc4() As RenlevoControls.TextBoxNC
        Return TextBoxNc4
    End Function
End Class
End Namespace
