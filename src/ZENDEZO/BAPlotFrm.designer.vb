Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _formTypeIndex As Integer = 73
    Private _labelCount As Integer = 23
    Private _plotCounterC As Integer = 100
    Private _plotCounterD As Integer = 1
    Private _plotCounterE As Integer = 0
    Private _plotCounterF As Integer = 0

    'NOTE: Whenever adding a new plot, the following arrays will need to be extended by one element in each array
    Private _plotLabels() As String = {"1-Sample", "2-Sample (Paired)", "2-Sample (Independent)", "Multiple Groups"}

    Private _plotEnabled As Boolean = False
    Private _plotStyleIndex As Integer = 0
    Private _initialized As Boolean = False
    Private _plotNames(_labelCount) As String
    Private _intArrayA(_labelCount) As Integer
    Private _isLoading As Boolean = False
    Private _isDirty As Boolean = False
    Private _loadingFlag As Integer = 1
    Private _settingD As Integer = 0
    Private _settingE As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents ApplyButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents AxisY1LineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents AxisY1RtLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents AxisY2LineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents BackgroundWorker94 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BgFillBtn As RenlevoControls.SplitButton
    Friend WithEvents BgLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents BoxXLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents bPlotSplit As RenlevoControls.SplitButton
    Friend WithEvents BrowseButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents Button10Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button10Extra As RenlevoControls.ButtonNC
    Friend WithEvents Button110 As RenlevoControls.ButtonNC
    Friend WithEvents Button111 As RenlevoControls.ButtonNC
    Friend WithEvents Button11Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button12Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button13Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button14Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button15Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button162 As RenlevoControls.ButtonNC
    Friend WithEvents Button16Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button17Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button182 As RenlevoControls.ButtonNC
    Friend WithEvents Button18Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button19Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button1Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents Button20Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button21Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button22Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents Button27 As RenlevoControls.ButtonNC
    Friend WithEvents Button28 As RenlevoControls.ButtonNC
    Friend WithEvents Button29 As RenlevoControls.ButtonNC
    Friend WithEvents Button2Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button30 As RenlevoControls.ButtonNC
    Friend WithEvents Button31 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button322 As RenlevoControls.ButtonNC
    Friend WithEvents Button32Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button35 As RenlevoControls.ButtonNC
    Friend WithEvents Button3Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button42Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents Button44 As RenlevoControls.ButtonNC
    Friend WithEvents Button46 As RenlevoControls.ButtonNC
    Friend WithEvents Button4Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button52Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents Button55 As RenlevoControls.ButtonNC
    Friend WithEvents Button56 As RenlevoControls.ButtonNC
    Friend WithEvents Button5Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button63 As RenlevoControls.ButtonNC
    Friend WithEvents Button64 As RenlevoControls.ButtonNC
    Friend WithEvents Button66 As RenlevoControls.ButtonNC
    Friend WithEvents Button6Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button73 As RenlevoControls.ButtonNC
    Friend WithEvents Button74 As RenlevoControls.ButtonNC
    Friend WithEvents Button7Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button82 As RenlevoControls.ButtonNC
    Friend WithEvents Button822 As RenlevoControls.ButtonNC
    Friend WithEvents Button83 As RenlevoControls.ButtonNC
    Friend WithEvents Button84 As RenlevoControls.ButtonNC
    Friend WithEvents Button85 As RenlevoControls.ButtonNC
    Friend WithEvents Button86 As RenlevoControls.ButtonNC
    Friend WithEvents Button862 As RenlevoControls.ButtonNC
    Friend WithEvents Button87 As RenlevoControls.ButtonNC
    Friend WithEvents Button88 As RenlevoControls.ButtonNC
    Friend WithEvents Button8Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button90 As RenlevoControls.ButtonNC
    Friend WithEvents Button92 As RenlevoControls.ButtonNC
    Friend WithEvents Button93 As RenlevoControls.ButtonNC
    Friend WithEvents Button94 As RenlevoControls.ButtonNC
    Friend WithEvents Button96 As RenlevoControls.ButtonNC
    Friend WithEvents Button98 As RenlevoControls.ButtonNC
    Friend WithEvents Button9Alt As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC16 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc1Extra As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc2Extra As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3Alt As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc3Extra As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC4Alt As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc4Extra As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5Alt As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc5Extra As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6Alt As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc6Extra As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC7Alt As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc7Extra As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot24 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot25 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot27 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot30 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot34 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot35 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot39 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot40 As RenlevoControls.ButtonNC
    Friend WithEvents CancelButton2 As RenlevoControls.ButtonNC
    Friend WithEvents CancelButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents cFLSplit As RenlevoControls.SplitButton
    Friend WithEvents CheckBox01Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox100 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox142 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox202 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox222 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox222Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox26Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox2Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox332 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox34 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox38 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox410 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox44 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox442 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox452 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox46 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox48 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox49 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox4Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox50 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox51 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox522 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox532 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox55 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox58 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox622 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox63 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox64 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox68 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox74 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxFirst As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc1Extra As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSecond As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox5 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox6 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox7 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CloseButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents CombineGroupsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox19 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox24 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox28 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox36 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox362 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox40 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox62 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox82 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc1Extra As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc2Extra As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc3Extra As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC5Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot44 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot46 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot47 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot48 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot49 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot50 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot51 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot53 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot54 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot55 As RenlevoControls.ComboBoxNC
    Friend WithEvents DiffCIFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents DiffCILineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents DiffLineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents EnableCheckBoxAlt As RenlevoControls.CheckBoxNC
    Friend WithEvents ExportButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ExtraSymbolYTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents FifthHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents FooterBorderPanel As RenlevoControls.PanelNC
    Friend WithEvents GridXMajorLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents GridXMinorLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents GridY1MajorLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents GridY1MinorLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents GridY2MajorLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents GridY2MinorLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents GridY3MajorLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents GridY3MinorLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents ImportButton As RenlevoControls.ButtonNC
    Friend WithEvents ImportButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents lBMdSplit As RenlevoControls.SplitButton
    Friend WithEvents lBMSplit As RenlevoControls.SplitButton
    Friend WithEvents lDsplitma As RenlevoControls.SplitButton
    Friend WithEvents lDSplitMi As RenlevoControls.SplitButton
    Friend WithEvents LeftPanelAlt As RenlevoControls.PanelNC
    Friend WithEvents LegendFillBtn As RenlevoControls.SplitButton
    Friend WithEvents LegendLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents lEMdSplit As RenlevoControls.SplitButton
    Friend WithEvents lEMSplit As RenlevoControls.SplitButton
    Friend WithEvents LimitsFillButton As RenlevoControls.ButtonNC
    Friend WithEvents LimitsFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Line45CheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Line45ColorBtn As RenlevoControls.SplitButton
    Friend WithEvents Line45FillBtn As RenlevoControls.SplitButton
    Friend WithEvents LineAnylvl As RenlevoControls.ComboBoxNC
    Friend WithEvents LineComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LineFillBtn As RenlevoControls.SplitButton
    Friend WithEvents LineLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxNc1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxSlot29 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxSlot36 As RenlevoControls.ListBoxNC
    Friend WithEvents LoadButton As RenlevoControls.ButtonNC
    Friend WithEvents LoadButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents LogScaleCheckBoxAlt As RenlevoControls.CheckBoxNC
    Friend WithEvents LowerCIFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LowerCILineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LowerLineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents lSplit As RenlevoControls.SplitButton
    Friend WithEvents lSplitA As RenlevoControls.SplitButton
    Friend WithEvents lSplitD As RenlevoControls.SplitButton
    Friend WithEvents lSplitT As RenlevoControls.SplitButton
    Friend WithEvents lSplitX As RenlevoControls.SplitButton
    Friend WithEvents lSplitY As RenlevoControls.SplitButton
    Friend WithEvents lymajorSplitX As RenlevoControls.SplitButton
    Friend WithEvents lyMinorSplit As RenlevoControls.SplitButton
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents MenuItem68 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ModeComboBoxAlt As RenlevoControls.ComboBoxNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents Panel103 As RenlevoControls.PanelNC
    Friend WithEvents Panel10Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel10Extra As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel113 As RenlevoControls.PanelNC
    Friend WithEvents Panel114 As RenlevoControls.PanelNC
    Friend WithEvents Panel11Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel11Extra As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel122Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel123 As RenlevoControls.PanelNC
    Friend WithEvents Panel124 As RenlevoControls.PanelNC
    Friend WithEvents Panel125 As RenlevoControls.PanelNC
    Friend WithEvents Panel12Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel13Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel142 As RenlevoControls.PanelNC
    Friend WithEvents Panel14Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel152 As RenlevoControls.PanelNC
    Friend WithEvents Panel153 As RenlevoControls.PanelNC
    Friend WithEvents Panel16Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel17Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents Panel192 As RenlevoControls.PanelNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents Panel202 As RenlevoControls.PanelNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents Panel25 As RenlevoControls.PanelNC
    Friend WithEvents Panel27 As RenlevoControls.PanelNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents Panel34 As RenlevoControls.PanelNC
    Friend WithEvents Panel36 As RenlevoControls.PanelNC
    Friend WithEvents Panel3Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel43 As RenlevoControls.PanelNC
    Friend WithEvents Panel44 As RenlevoControls.PanelNC
    Friend WithEvents Panel45 As RenlevoControls.PanelNC
    Friend WithEvents Panel52 As RenlevoControls.PanelNC
    Friend WithEvents Panel54 As RenlevoControls.PanelNC
    Friend WithEvents Panel55 As RenlevoControls.PanelNC
    Friend WithEvents Panel56 As RenlevoControls.PanelNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents Panel63 As RenlevoControls.PanelNC
    Friend WithEvents Panel64 As RenlevoControls.PanelNC
    Friend WithEvents Panel642 As RenlevoControls.PanelNC
    Friend WithEvents Panel65 As RenlevoControls.PanelNC
    Friend WithEvents Panel6Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel70 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel73 As RenlevoControls.PanelNC
    Friend WithEvents Panel74 As RenlevoControls.PanelNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents Panel82Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel83 As RenlevoControls.PanelNC
    Friend WithEvents Panel88 As RenlevoControls.PanelNC
    Friend WithEvents Panel89 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents Panel93 As RenlevoControls.PanelNC
    Friend WithEvents Panel9Alt As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved84 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelCurved85 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelSecond As RenlevoControls.PanelNC
    Friend WithEvents PanelThird As RenlevoControls.PanelNC
    Friend WithEvents PictureBox78 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox79 As System.Windows.Forms.PictureBox
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RectangleShape76 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RefYTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonOrange
    Friend WithEvents ResetButton2 As RenlevoControls.ButtonNC
    Friend WithEvents RunButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents ShowAxesCheckBoxAlt As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowGridCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowGridCheckBoxAlt As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLegendCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLegendCheckBoxAlt As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowTrendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowValuesCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SideSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10Extra As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox242 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox422 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox53 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxFifth As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxFirst As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxFourth As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc1Extra As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc2Extra As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc3Extra As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc4Extra As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSecond As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSeventh As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSixth As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxThird As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12Alt As RenlevoControls.SplitButton
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1Alt As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22Alt As RenlevoControls.SplitButton
    Friend WithEvents SplitButton28 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2Alt As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton40 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton56 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton9 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonFirst As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSecond As RenlevoControls.SplitButton
    Friend WithEvents SplitContainer72 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer73 As System.Windows.Forms.SplitContainer
    Friend WithEvents StopButtonAlt As RenlevoControls.ButtonNC
    Friend WithEvents SunLineColorBtn As RenlevoControls.SplitButton
    Friend WithEvents sunsplt As RenlevoControls.SplitButton
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox10 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox12 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox13 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox14 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox15 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox22 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox23 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox32 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox6 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox9 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxLocationY As RenlevoControls.TextBoxNC
    Friend WithEvents ThirdHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents TitlePanel As RenlevoControls.PanelNC
    Friend WithEvents ToolbarPanel2 As RenlevoControls.PanelNC
    Friend WithEvents UpperCILineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents UpperLineCheckBox As RenlevoControls.CheckBoxNC

    Friend Function GetButton86() As RenlevoControls.ButtonNC
        Return Button86
    End Function
    Friend Function GetCheckedListBox1() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox1
    End Function
    Friend Function GetCheckedListBox2() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox2
    End Function
    Friend Function GetCheckedListBox3() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox3
    End Function
    Friend Function GetCheckedListBox4() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox4
    End Function
    Friend Function GetCheckedListBox5() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox5
    End Function
    Friend Function GetCheckedListBox6() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox6
    End Function
    Friend Function GetCheckedListBox7() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox7
    End Function
    Friend Function GetMainSplitContainer() As System.Windows.Forms.SplitContainer
        Return MainSplitContainer
    End Function
    Friend Function GetPanel114() As RenlevoControls.PanelNC
        Return Panel114
    End Function
    Friend Function GetPanel32() As RenlevoControls.PanelNC
        Return Panel32
    End Function
    Friend Function GetPanel33() As RenlevoControls.PanelNC
        Return panel33
    End Function
    Friend Function GetPanel52() As RenlevoControls.PanelNC
        Return Panel52
    End Function
    Friend Function GetPanel62() As RenlevoControls.PanelNC
        Return Panel62
    End Function
    Friend Function GetPanel72() As RenlevoControls.PanelNC
        Return Panel72
    End Function
    Friend Function GetSpinBox11() As RenlevoControls.SpinBoxNC
        Return SpinBox11
    End Function
    Friend Function GetSplitContainer72() As System.Windows.Forms.SplitContainer
        Return SplitContainer72
    End Function
    Friend Function GetTextBox5() As RenlevoControls.TextBoxNC
        Return TextBox5
    End Function
    Friend Function GetTitlePanel() As RenlevoControls.PanelNC
        Return TitlePanel
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.thread1 = New System.ComponentModel.BackgroundWorker()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.labelNc61 = New RenlevoControls.LabelNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.panelNc110 = New RenlevoControls.PanelNC()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.panelNc112 = New RenlevoControls.PanelNC()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile15 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.btnSymbols = New RenlevoControls.ButtonNC()
        Me.panelSymbols = New RenlevoControls.PanelNC()
        Me.headingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.headingLine9 = New RenlevoControls.HeadingLine()
        Me.headingLine8 = New RenlevoControls.HeadingLine()
        Me.headingLine7 = New RenlevoControls.HeadingLine()
        Me.headingLine6 = New RenlevoControls.HeadingLine()
        Me.headingLine5 = New RenlevoControls.HeadingLine()
        Me.headingLine10 = New RenlevoControls.HeadingLine()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.labelNc62 = New RenlevoControls.LabelNC()
        Me.panelNc113 = New RenlevoControls.PanelNC()
        Me.panelNc117 = New RenlevoControls.PanelNC()
        Me.headingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.panelNc121 = New RenlevoControls.PanelNC()
        Me.headingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.btnConBandLineFmt = New RenlevoControls.ButtonNC()
        Me.checkConBandLine = New RenlevoControls.CheckBoxNC()
        Me.btnOrthReg = New RenlevoControls.ButtonNC()
        Me.checkOrthReg = New RenlevoControls.CheckBoxNC()
        Me.btnLinRegXy = New RenlevoControls.ButtonNC()
        Me.checkLinRegXy = New RenlevoControls.CheckBoxNC()
        Me.btnProbEllipLineFmt = New RenlevoControls.ButtonNC()
        Me.checkProbEllipLine = New RenlevoControls.CheckBoxNC()
        Me.btnProbEllipFillFmt = New RenlevoControls.ButtonNC()
        Me.checkProbEllipFill = New RenlevoControls.CheckBoxNC()
        Me.btnConBandFillFmt = New RenlevoControls.ButtonNC()
        Me.checkConnectFill = New RenlevoControls.CheckBoxNC()
        Me.dropDownFillToLoess = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToConnect = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToPoly = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToSpline = New RenlevoControls.ComboBoxNC()
        Me.spinLoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.label18 = New System.Windows.Forms.Label()
        Me.spinSplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.panelNc168 = New RenlevoControls.PanelNC()
        Me.panelNc180 = New RenlevoControls.PanelNC()
        Me.headingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.panelRefLineSingle = New RenlevoControls.PanelNC()
        Me.btnLine45 = New RenlevoControls.SplitButton()
        Me.headingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.checkLine45 = New RenlevoControls.CheckBoxNC()
        Me.panelNc116 = New RenlevoControls.PanelNC()
        Me.dropDownLine45Fill = New RenlevoControls.ComboBoxNC()
        Me.checkLine45Fill = New RenlevoControls.CheckBoxNC()
        Me.btnLine45Fill = New RenlevoControls.SplitButton()
        Me.spinLine45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.labelNc69 = New RenlevoControls.LabelNC()
        Me.panelNc124 = New RenlevoControls.PanelNC()
        Me.panelNc125 = New RenlevoControls.PanelNC()
        Me.labelNc70 = New RenlevoControls.LabelNC()
        Me.dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.checkDataLabelSizeOverride = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.buttonNc1 = New RenlevoControls.ButtonNC()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.panelNc122 = New RenlevoControls.PanelNC()
        Me.btnUpperCiLineFmt = New RenlevoControls.ButtonNC()
        Me.btnDiffLineFmt = New RenlevoControls.ButtonNC()
        Me.btnUpperLineFmt = New RenlevoControls.ButtonNC()
        Me.btnLowerCiLineFmt = New RenlevoControls.ButtonNC()
        Me.btnLowerLineFmt = New RenlevoControls.ButtonNC()
        Me.btnDiffCiLineFmt = New RenlevoControls.ButtonNC()
        Me.btnLowerCiFillFmt = New RenlevoControls.ButtonNC()
        Me.btnDiffCiFillFmt = New RenlevoControls.ButtonNC()
        Me.btnUpperCiFillFmt = New RenlevoControls.ButtonNC()
        Me.checkUpperCiFill = New RenlevoControls.CheckBoxNC()
        Me.panelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.splitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.panelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.tabButtonsPanel = New RenlevoControls.PanelNC()
        Me.panelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.panelButtons = New RenlevoControls.PanelNC()
        Me.btnCancel = New RenlevoControls.ButtonNC()
        Me.btnOk = New RenlevoControls.ButtonNC()
        Me.tabButton7 = New RenlevoControls.ButtonOrange()
        Me.tabButton10 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabButton4 = New RenlevoControls.ButtonOrange()
        Me.tabButton6 = New RenlevoControls.ButtonOrange()
        Me.tabButton8 = New RenlevoControls.ButtonOrange()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.tabButton3 = New RenlevoControls.ButtonOrange()
        Me.tabButton1 = New RenlevoControls.ButtonOrange()
        Me.tabButton2 = New RenlevoControls.ButtonOrange()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.tabPanel1 = New RenlevoControls.PanelLabelTop()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPage6 = New System.Windows.Forms.TabPage()
        Me.tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.tabPage7 = New System.Windows.Forms.TabPage()
        Me.tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.tabPage8 = New System.Windows.Forms.TabPage()
        Me.tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.tabPage9 = New System.Windows.Forms.TabPage()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.tabPage10 = New System.Windows.Forms.TabPage()
        Me.tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.panel4 = New RenlevoControls.PanelNC()
        Me.panel15 = New RenlevoControls.PanelNC()
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.panelSunflowers = New RenlevoControls.PanelNC()
        Me.label190 = New RenlevoControls.LabelNC()
        Me.label196 = New RenlevoControls.LabelNC()
        Me.label197 = New RenlevoControls.LabelNC()
        Me.label199 = New RenlevoControls.LabelNC()
        Me.checkSunflowers = New RenlevoControls.CheckBoxNC()
        Me.checkLinRegYxLine = New RenlevoControls.CheckBoxNC()
        Me.checkConnect = New RenlevoControls.CheckBoxNC()
        Me.checkSpline = New RenlevoControls.CheckBoxNC()
        Me.checkMedSmooth = New RenlevoControls.CheckBoxNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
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
        Me.btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.checkLoess = New RenlevoControls.CheckBoxNC()
        Me.checkPoly = New RenlevoControls.CheckBoxNC()
        Me.checkClLine = New RenlevoControls.CheckBoxNC()
        Me.checkPlLine = New RenlevoControls.CheckBoxNC()
        Me.checkResids = New RenlevoControls.CheckBoxNC()
        Me.panelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.label1 = New RenlevoControls.LabelNC()
        Me.label2 = New RenlevoControls.LabelNC()
        Me.headingLine3 = New RenlevoControls.HeadingLine()
        Me.headingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.label3 = New RenlevoControls.LabelNC()
        Me.label4 = New RenlevoControls.LabelNC()
        Me.comboBoxNc4 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc5 = New RenlevoControls.ComboBoxNC()
        Me.label5 = New RenlevoControls.LabelNC()
        Me.panel33 = New RenlevoControls.PanelNC()
        Me.checkBox2 = New RenlevoControls.CheckBoxNC()
        Me.checkBox3 = New RenlevoControls.CheckBoxNC()
        Me.comboBoxNc6 = New RenlevoControls.ComboBoxNC()
        Me.button1 = New RenlevoControls.ButtonNC()
        Me.panel35 = New RenlevoControls.PanelNC()
        Me.checkBox4 = New RenlevoControls.CheckBoxNC()
        Me.checkBox5 = New RenlevoControls.CheckBoxNC()
        Me.comboBoxNc7 = New RenlevoControls.ComboBoxNC()
        Me.button10 = New RenlevoControls.ButtonNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.btnInteriorFill = New RenlevoControls.SplitButton()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.checkBoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me.checkBoxPlotVert = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.btnOrderDownHort = New RenlevoControls.ButtonNC()
        Me.btnOrderUpHort = New RenlevoControls.ButtonNC()
        Me.listBoxBorderOrderHort = New RenlevoControls.ListBoxNC()
        Me.btnPetalLine = New RenlevoControls.SplitButton()
        Me.spinSunXBins = New RenlevoControls.SpinBoxNC()
        Me.spinSunYBins = New RenlevoControls.SpinBoxNC()
        Me.spinSunMaxPetals = New RenlevoControls.SpinBoxNC()
        Me.spinSunZBins = New RenlevoControls.SpinBoxNC()
        Me.checkShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.tabPage1Ctl = New System.Windows.Forms.TabPage()
        Me.tabPage2Ctl = New System.Windows.Forms.TabPage()
        Me.tabPage7Ctl = New System.Windows.Forms.TabPage()
        Me.btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.buttonNc7 = New RenlevoControls.ButtonNC()
        Me.dropDownScaleX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogBaseX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatX = New RenlevoControls.ComboBoxNC()
        Me.comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.panelNc11 = New RenlevoControls.PanelNC()
        Me.btnRightLabelShift = New RenlevoControls.ButtonNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.panel3 = New RenlevoControls.PanelNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.panelNc34 = New RenlevoControls.PanelNC()
        Me.btnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.panelNc35 = New RenlevoControls.PanelNC()
        Me.btnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomMinorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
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
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.tabButton12 = New RenlevoControls.ButtonOrange()
        Me.tabPage12 = New System.Windows.Forms.TabPage()
        Me.tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.panelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.panelNc40 = New RenlevoControls.PanelNC()
        Me.headingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.labelNc29 = New RenlevoControls.LabelNC()
        Me.labelNc30 = New RenlevoControls.LabelNC()
        Me.labelNc31 = New RenlevoControls.LabelNC()
        Me.labelNc34 = New RenlevoControls.LabelNC()
        Me._dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me._dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me._dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me._btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me._btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me._btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me._btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me._btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me._listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me._btnDeleteLine = New RenlevoControls.ButtonNC()
        Me._btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me._btnDeleteComment = New RenlevoControls.ButtonNC()
        Me._btnPaintDown = New RenlevoControls.ButtonNC()
        Me._btnPaintUp = New RenlevoControls.ButtonNC()
        Me._listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me._btnPaintLast = New RenlevoControls.ButtonNC()
        Me._btnPaintFirst = New RenlevoControls.ButtonNC()
        Me._comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me._comboXAxisMin = New RenlevoControls.ComboBoxNC()
        Me._comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me._comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me._comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me._comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me._comboYLineMax = New RenlevoControls.ComboBoxNC()
        Me._comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me._comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me._comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me._comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me._comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me._comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.LabelSlot55 = New RenlevoControls.LabelNC()
        Me.PanelSlot01 = New RenlevoControls.PanelNC()
        Me.HeadingSlot02 = New RenlevoControls.HeadingUnderline()
        Me.LabelSlot03 = New RenlevoControls.LabelNC()
        Me.PanelSlot04 = New RenlevoControls.PanelNC()
        Me.PanelSlot05 = New RenlevoControls.PanelNC()
        Me.PanelSlot06 = New RenlevoControls.PanelNC()
        Me.PanelSlot07 = New RenlevoControls.PanelNC()
        Me.PanelSlot08 = New RenlevoControls.PanelNC()
        Me.PanelSlot09 = New RenlevoControls.PanelNC()
        Me.PanelSlot10 = New RenlevoControls.PanelNC()
        Me.PanelSlot11 = New RenlevoControls.PanelNC()
        Me.PanelSlot12 = New RenlevoControls.PanelNC()
        Me.PanelSlot13 = New RenlevoControls.PanelNC()
        Me.PanelSlot14 = New RenlevoControls.PanelNC()
        Me.PanelSlot15 = New RenlevoControls.PanelNC()
        Me.PanelSlot16 = New RenlevoControls.PanelNC()
        Me.PanelSlot17 = New RenlevoControls.PanelNC()
        Me.PanelSlot18 = New RenlevoControls.PanelNC()
        Me.PanelSlot19 = New RenlevoControls.PanelNC()
        Me.PanelSlot20 = New RenlevoControls.PanelNC()
        Me.PanelSlot21 = New RenlevoControls.PanelNC()
        Me.PanelSlot22 = New RenlevoControls.PanelNC()
        Me.PanelSlot23 = New RenlevoControls.PanelNC()
        Me.PanelSlot24 = New RenlevoControls.PanelNC()
        Me.PanelSlot25 = New RenlevoControls.PanelNC()
        Me.PanelSlot26 = New RenlevoControls.PanelNC()
        Me.PanelSlot27 = New RenlevoControls.PanelNC()
        Me.PanelSlot28 = New RenlevoControls.PanelNC()
        Me.PanelSlot29 = New RenlevoControls.PanelNC()
        Me.PanelSlot30 = New RenlevoControls.PanelNC()
        Me.ButtonSlot31 = New RenlevoControls.ButtonOrange()
        Me.ButtonSlot32 = New RenlevoControls.ButtonOrange()
        Me.ButtonSlot33 = New RenlevoControls.ButtonOrange()
        Me.TabSlot34 = New System.Windows.Forms.TabPage()
        Me.TabSlot35 = New System.Windows.Forms.TabPage()
        Me.TabSlot36 = New System.Windows.Forms.TabPage()
        Me.TopLabelSlot37 = New RenlevoControls.PanelLabelTop()
        Me.TopLabelSlot38 = New RenlevoControls.PanelLabelTop()
        Me.TopLabelSlot39 = New RenlevoControls.PanelLabelTop()
        Me.PanelSlot40 = New RenlevoControls.PanelNC()
        Me.HeadingSlot41 = New RenlevoControls.HeadingUnderline()
        Me.PanelSlot42 = New RenlevoControls.PanelNC()
        Me.HeadingSlot43 = New RenlevoControls.HeadingUnderline()
        Me.PanelSlot44 = New RenlevoControls.PanelNC()
        Me.HeadingSlot45 = New RenlevoControls.HeadingUnderline()
        Me.PanelSlot46 = New RenlevoControls.PanelNC()
        Me.HeadingSlot47 = New RenlevoControls.HeadingUnderline()
        Me.PanelSlot48 = New RenlevoControls.PanelNC()
        Me.HeadingSlot49 = New RenlevoControls.HeadingUnderline()
        Me.PanelSlot50 = New RenlevoControls.PanelNC()
        Me.HeadingSlot51 = New RenlevoControls.HeadingUnderline()
        Me.PanelSlot52 = New RenlevoControls.PanelNC()
        Me.HeadingSlot53 = New RenlevoControls.HeadingUnderline()
        Me.PanelSlot54 = New RenlevoControls.PanelNC()
        Me.checkLowerCiLine = New RenlevoControls.CheckBoxNC()
        Me.checkDiffCiFill = New RenlevoControls.CheckBoxNC()
        Me.checkLowerCiFill = New RenlevoControls.CheckBoxNC()
        Me.checkUpperLine = New RenlevoControls.CheckBoxNC()
        Me.checkUpperCiLine = New RenlevoControls.CheckBoxNC()
        Me.checkLowerLine = New RenlevoControls.CheckBoxNC()
        Me.checkDiffLine = New RenlevoControls.CheckBoxNC()
        Me.checkDiffCiLine = New RenlevoControls.CheckBoxNC()
        Me.btnLimitsFillFmt = New RenlevoControls.ButtonNC()
        Me.checkLimitsFill = New RenlevoControls.CheckBoxNC()
        Me.checkCombineGroups = New RenlevoControls.CheckBoxNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.panelNc120 = New RenlevoControls.PanelNC()
        Me.panelNc127 = New RenlevoControls.PanelNC()
        Me.headingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.panelNc128 = New RenlevoControls.PanelNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.labelNc38 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.labelNc43 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.labelNc44 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.btnAddLine = New RenlevoControls.ButtonNC()
        Me.labelNc2 = New RenlevoControls.LabelNC()
        Me.labelNc3 = New RenlevoControls.LabelNC()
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
        Me.tabPage16Ctl = New System.Windows.Forms.TabPage()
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
        Me.panelNc75 = New RenlevoControls.PanelNC()
        Me.panelNc13 = New RenlevoControls.PanelNC()
        Me.checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.panel9 = New RenlevoControls.PanelNC()
        Me.label187 = New RenlevoControls.LabelNC()
        Me.headingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me.panel10 = New RenlevoControls.PanelNC()
        Me.labelNc40 = New RenlevoControls.LabelNC()
        Me.dropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.label191 = New RenlevoControls.LabelNC()
        Me.dropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnTLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTLabelFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me.spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me.spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me.label178 = New RenlevoControls.LabelNC()
        Me.spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.panelNc76 = New RenlevoControls.PanelNC()
        Me.comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.label185 = New RenlevoControls.LabelNC()
        Me.tabPage17 = New System.Windows.Forms.TabPage()
        Me.panelNc78 = New RenlevoControls.PanelNC()
        Me.tabPage18 = New System.Windows.Forms.TabPage()
        Me.panelNc82 = New RenlevoControls.PanelNC()
        Me.panelNc86 = New RenlevoControls.PanelNC()
        Me.panelNc85 = New RenlevoControls.PanelNC()
        Me.panelNc84 = New RenlevoControls.PanelNC()
        Me.panelNc90 = New RenlevoControls.PanelNC()
        Me.panelNc89 = New RenlevoControls.PanelNC()
        Me.panelNc88 = New RenlevoControls.PanelNC()
        Me.panelNc87 = New RenlevoControls.PanelNC()
        Me.panelNc91 = New RenlevoControls.PanelNC()
        Me.panelNc92 = New RenlevoControls.PanelNC()
        Me.panel13 = New RenlevoControls.PanelNC()
        Me.label202 = New RenlevoControls.LabelNC()
        Me.dropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnVLabelShift = New RenlevoControls.ButtonNC()
        Me._btnVLabelFont = New RenlevoControls.ButtonNC()
        Me._dropDownSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._btnSLabelShift = New RenlevoControls.ButtonNC()
        Me._btnSLabelFont = New RenlevoControls.ButtonNC()
        Me._spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me._btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me._checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me._dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me._checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me._checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me._radio25 = New RenlevoControls.RadioButtonNC()
        Me._radio24 = New RenlevoControls.RadioButtonNC()
        Me._radio23 = New RenlevoControls.RadioButtonNC()
        Me._radio22 = New RenlevoControls.RadioButtonNC()
        Me._checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.label216 = New RenlevoControls.LabelNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.label217 = New RenlevoControls.LabelNC()
        Me.panelNc134 = New RenlevoControls.PanelNC()
        Me.headingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.panelNc133 = New RenlevoControls.PanelNC()
        Me.headingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.label218 = New RenlevoControls.LabelNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.label219 = New RenlevoControls.LabelNC()
        Me.label220 = New RenlevoControls.LabelNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.panelNc136 = New RenlevoControls.PanelNC()
        Me.headingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.label229 = New RenlevoControls.LabelNC()
        Me.spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNc64 = New RenlevoControls.LabelNC()
        Me.dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNc41 = New RenlevoControls.LabelNC()
        Me.dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNc65 = New RenlevoControls.LabelNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.panelNc137 = New RenlevoControls.PanelNC()
        Me.checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.panelNc135 = New RenlevoControls.PanelNC()
        Me.panelNc140 = New RenlevoControls.PanelNC()
        Me.label222 = New RenlevoControls.LabelNC()
        Me.checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.labelNc66 = New RenlevoControls.LabelNC()
        Me.dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.labelNc67 = New RenlevoControls.LabelNC()
        Me.label215 = New RenlevoControls.LabelNC()
        Me.label221 = New RenlevoControls.LabelNC()
        Me.spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.label203 = New RenlevoControls.LabelNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.dropDownTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.label204 = New RenlevoControls.LabelNC()
        Me.panelNc100 = New RenlevoControls.PanelNC()
        Me.dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me.label223 = New RenlevoControls.LabelNC()
        Me.dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.label230 = New RenlevoControls.LabelNC()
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
        Me.Panel_Sunflowers = New RenlevoControls.PanelNC()
        Me.Check_Sunflowers = New RenlevoControls.CheckBoxNC()
        Me.Check_LinRegYXLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Connect = New RenlevoControls.CheckBoxNC()
        Me.Check_Spline = New RenlevoControls.CheckBoxNC()
        Me.Check_MedSmooth = New RenlevoControls.CheckBoxNC()
        Me.Check_LOESS = New RenlevoControls.CheckBoxNC()
        Me.Check_Poly = New RenlevoControls.CheckBoxNC()
        Me.Check_CLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_PLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Resids = New RenlevoControls.CheckBoxNC()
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
        Me.Check_BoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxPlotVert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.Check_HMean = New RenlevoControls.CheckBoxNC()
        Me.Check_VMean = New RenlevoControls.CheckBoxNC()
        Me.Panel49 = New RenlevoControls.PanelNC()
        Me.Panel48 = New RenlevoControls.PanelNC()
        Me.Check_DataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesBottom = New RenlevoControls.CheckBoxNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_TopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_TopLabel = New RenlevoControls.ComboBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_TopMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksTop = New RenlevoControls.ButtonNC()
        Me.Check_DataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Btn_DataTicksLeft = New RenlevoControls.ButtonNC()
        Me.Check_DataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_LinRegYXLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_HMean = New RenlevoControls.ButtonNC()
        Me.Btn_VMean = New RenlevoControls.ButtonNC()
        Me.Btn_Connect = New RenlevoControls.ButtonNC()
        Me.Btn_Spline = New RenlevoControls.ButtonNC()
        Me.Btn_MedSmooth = New RenlevoControls.ButtonNC()
        Me.Btn_LOESS = New RenlevoControls.ButtonNC()
        Me.Btn_PolyLine = New RenlevoControls.ButtonNC()
        Me.Btn_CLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_PLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_ResidsFmt = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.Label56 = New RenlevoControls.LabelNC()
        Me.Label16 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.Label141 = New RenlevoControls.LabelNC()
        Me.Label144 = New RenlevoControls.LabelNC()
        Me.Btn_TopLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.Btn_BottomLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RightRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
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
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.PanelNC49 = New RenlevoControls.PanelNC()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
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
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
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
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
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
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Spin_ExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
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
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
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
        Me.Check_TLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_TLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFont = New RenlevoControls.ButtonNC()
        Me.Spin_TLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Btn_TLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFontI = New RenlevoControls.ButtonNC()
        Me.Spin_TLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Check_TLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Spin_TLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Combo_TrendLineLabel = New RenlevoControls.ComboBoxNC()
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
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.Radio_25 = New RenlevoControls.RadioButtonNC()
        Me.Radio_24 = New RenlevoControls.RadioButtonNC()
        Me.Radio_23 = New RenlevoControls.RadioButtonNC()
        Me.Radio_22 = New RenlevoControls.RadioButtonNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.DropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.DropDown_TLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.TextBox_LegendSeparator = New RenlevoControls.TextBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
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
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.PanelNC141 = New RenlevoControls.PanelNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC142 = New RenlevoControls.PanelNC()
        Me.Spin_TLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.PanelNC143 = New RenlevoControls.PanelNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC144 = New RenlevoControls.PanelNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Label225 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC97 = New RenlevoControls.PanelNC()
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
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleTrend = New RenlevoControls.CheckBoxNC()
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
        Me.Btn_DataTicksBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksRight = New RenlevoControls.ButtonNC()
        Me.PanelNC145 = New RenlevoControls.PanelNC()
        Me.PanelNC146 = New RenlevoControls.PanelNC()
        Me.PanelNC132 = New RenlevoControls.PanelNC()
        Me.PanelNC138 = New RenlevoControls.PanelNC()
        Me.PanelNC147 = New RenlevoControls.PanelNC()
        Me.PanelNC150 = New RenlevoControls.PanelNC()
        Me.PanelNC149 = New RenlevoControls.PanelNC()
        Me.PanelNC148 = New RenlevoControls.PanelNC()
        Me.Btn_DataRefLinesBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.PanelNC55 = New RenlevoControls.PanelNC()
        Me.Btn_DataBarsBottom = New RenlevoControls.ButtonNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.Btn_DataBarsTop = New RenlevoControls.ButtonNC()
        Me.PanelNC151 = New RenlevoControls.PanelNC()
        Me.Btn_DataBarsLeft = New RenlevoControls.ButtonNC()
        Me.PanelNC152 = New RenlevoControls.PanelNC()
        Me.Btn_DataBarsRight = New RenlevoControls.ButtonNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.Btn_BoxPlotVert = New RenlevoControls.ButtonNC()
        Me.Btn_BoxPlotHort = New RenlevoControls.ButtonNC()
        Me.Btn_DotPlotHort = New RenlevoControls.ButtonNC()
        Me.Btn_DotPlotVert = New RenlevoControls.ButtonNC()
        Me.Panel19 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.Btn_HistoHort = New RenlevoControls.ButtonNC()
        Me.Check_HistoVert = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoHort = New RenlevoControls.CheckBoxNC()
        Me.Btn_HistoVert = New RenlevoControls.ButtonNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.PanelNC60 = New RenlevoControls.PanelNC()
        Me.PanelNC59 = New RenlevoControls.PanelNC()
        Me.PanelNC155 = New RenlevoControls.PanelNC()
        Me.Btn_DTraceHort = New RenlevoControls.ButtonNC()
        Me.PanelNC156 = New RenlevoControls.PanelNC()
        Me.Btn_DTraceVert = New RenlevoControls.ButtonNC()
        Me.Check_DTraceVert = New RenlevoControls.CheckBoxNC()
        Me.Check_DTraceHort = New RenlevoControls.CheckBoxNC()
        Me.Panel21 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.Btn_OrderDownVert = New RenlevoControls.ButtonNC()
        Me.Btn_OrderUpVert = New RenlevoControls.ButtonNC()
        Me.ListBox_BorderOrderVert = New RenlevoControls.ListBoxNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.Btn_OrderDownHort = New RenlevoControls.ButtonNC()
        Me.Btn_OrderUpHort = New RenlevoControls.ButtonNC()
        Me.ListBox_BorderOrderHort = New RenlevoControls.ListBoxNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Btn_PetalLine = New RenlevoControls.SplitButton()
        Me.Spin_SunXBins = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunYBins = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunMaxPetals = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunZBins = New RenlevoControls.SpinBoxNC()
        Me.Check_ShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.Panel6 = New RenlevoControls.PanelNC()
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
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.Label104 = New RenlevoControls.LabelNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.DropDown_ScaleX = New RenlevoControls.ComboBoxNC()
        Me.PanelNC41 = New RenlevoControls.PanelNC()
        Me.Label50 = New RenlevoControls.LabelNC()
        Me.DropDown_LogBaseX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatX = New RenlevoControls.ComboBoxNC()
        Me.Label153 = New RenlevoControls.LabelNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.Panel17 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline16 = New RenlevoControls.HeadingUnderline()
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
        Me.Combo_XAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid1 = New RenlevoControls.ComboBoxNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.Check_ExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.Spin_ExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.Combo_ExXMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.Combo_ExXMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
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
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_Symbols = New RenlevoControls.ButtonNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_ConBandLineFmt = New RenlevoControls.ButtonNC()
        Me.Check_ConBandLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_OrthReg = New RenlevoControls.ButtonNC()
        Me.Check_OrthReg = New RenlevoControls.CheckBoxNC()
        Me.Btn_LinRegXY = New RenlevoControls.ButtonNC()
        Me.Check_LinRegXY = New RenlevoControls.CheckBoxNC()
        Me.Btn_ProbEllipLineFmt = New RenlevoControls.ButtonNC()
        Me.Check_ProbEllipLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_ProbEllipFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_ProbEllipFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_ConBandFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_ConBandFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_PLFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_CLFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_CLFill = New RenlevoControls.CheckBoxNC()
        Me.Check_PLFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.Spin_AlphaPL = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalc = New RenlevoControls.SpinBoxNC()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Spin_AlphaCL = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaConBand = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaProbEllip = New RenlevoControls.SpinBoxNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.Btn_RobRegQ = New RenlevoControls.ButtonNC()
        Me.Check_RobRegM = New RenlevoControls.CheckBoxNC()
        Me.Check_RobRegQ = New RenlevoControls.CheckBoxNC()
        Me.Btn_RobRegM = New RenlevoControls.ButtonNC()
        Me.Spin_PolyOrder = New RenlevoControls.SpinBoxNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.DropDown_ConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.Spin_RowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Spin_LoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.Spin_CalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PanelNC162 = New RenlevoControls.PanelNC()
        Me.PanelNC165 = New RenlevoControls.PanelNC()
        Me.PanelNC164 = New RenlevoControls.PanelNC()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PanelNC163 = New RenlevoControls.PanelNC()
        Me.Check_RemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.PanelNC169 = New RenlevoControls.PanelNC()
        Me.Btn_LinRegYXFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_LinRegYXFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_MedSmoothFill = New RenlevoControls.ButtonNC()
        Me.Check_MedSmoothFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_SplineFill = New RenlevoControls.ButtonNC()
        Me.Check_SplineFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_LoessFill = New RenlevoControls.ButtonNC()
        Me.Check_LoessFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_PolyFill = New RenlevoControls.ButtonNC()
        Me.Check_PolyFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC173 = New RenlevoControls.PanelNC()
        Me.PanelNC172 = New RenlevoControls.PanelNC()
        Me.PanelNC171 = New RenlevoControls.PanelNC()
        Me.PanelNC170 = New RenlevoControls.PanelNC()
        Me.PanelNC174 = New RenlevoControls.PanelNC()
        Me.Btn_ConnectFill = New RenlevoControls.ButtonNC()
        Me.Check_ConnectFill = New RenlevoControls.CheckBoxNC()
        Me.DropDown_FillToLoess = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToConnect = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToPoly = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToSpline = New RenlevoControls.ComboBoxNC()
        Me.Spin_LoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.Spin_SplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.Panel_RefLineSingle = New RenlevoControls.PanelNC()
        Me.Btn_Line45 = New RenlevoControls.SplitButton()
        Me.Check_Line45 = New RenlevoControls.CheckBoxNC()
        Me.DropDown_Line45Fill = New RenlevoControls.ComboBoxNC()
        Me.Check_Line45Fill = New RenlevoControls.CheckBoxNC()
        Me.Btn_Line45Fill = New RenlevoControls.SplitButton()
        Me.Spin_Line45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabelSizeOverride = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Btn_UpperCILineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_DiffLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_UpperLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_LowerCILineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_LowerLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_DiffCILineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_LowerCIFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_DiffCIFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_UpperCIFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_UpperCIFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LowerCILine = New RenlevoControls.CheckBoxNC()
        Me.Check_DiffCIFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LowerCIFill = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.Check_UpperLine = New RenlevoControls.CheckBoxNC()
        Me.Check_UpperCILine = New RenlevoControls.CheckBoxNC()
        Me.Check_LowerLine = New RenlevoControls.CheckBoxNC()
        Me.Check_DiffLine = New RenlevoControls.CheckBoxNC()
        Me.Check_DiffCILine = New RenlevoControls.CheckBoxNC()
        Me.Btn_LimitsFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_LimitsFill = New RenlevoControls.CheckBoxNC()
        Me.Check_CombineGroups = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.btnDataTicksBottom = New RenlevoControls.ButtonNC()
        Me.btnDataTicksRight = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesBottom = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.btnDataBarsBottom = New RenlevoControls.ButtonNC()
        Me.btnDataBarsTop = New RenlevoControls.ButtonNC()
        Me.btnDataBarsLeft = New RenlevoControls.ButtonNC()
        Me.btnDataBarsRight = New RenlevoControls.ButtonNC()
        Me.btnBoxPlotVert = New RenlevoControls.ButtonNC()
        Me.btnBoxPlotHort = New RenlevoControls.ButtonNC()
        Me.btnDotPlotHort = New RenlevoControls.ButtonNC()
        Me.btnDotPlotVert = New RenlevoControls.ButtonNC()
        Me.btnHistoHort = New RenlevoControls.ButtonNC()
        Me.checkHistoVert = New RenlevoControls.CheckBoxNC()
        Me.checkHistoHort = New RenlevoControls.CheckBoxNC()
        Me.btnHistoVert = New RenlevoControls.ButtonNC()
        Me.btnDTraceHort = New RenlevoControls.ButtonNC()
        Me.btnDTraceVert = New RenlevoControls.ButtonNC()
        Me.checkDTraceVert = New RenlevoControls.CheckBoxNC()
        Me.checkDTraceHort = New RenlevoControls.CheckBoxNC()
        Me.btnOrderDownVert = New RenlevoControls.ButtonNC()
        Me.btnOrderUpVert = New RenlevoControls.ButtonNC()
        Me.listBoxBorderOrderVert = New RenlevoControls.ListBoxNC()
        Me.checkMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnGridMinorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnLinRegYxLineFmt = New RenlevoControls.ButtonNC()
        Me.btnHMean = New RenlevoControls.ButtonNC()
        Me.btnVMean = New RenlevoControls.ButtonNC()
        Me.btnConnect = New RenlevoControls.ButtonNC()
        Me.btnSpline = New RenlevoControls.ButtonNC()
        Me.btnMedSmooth = New RenlevoControls.ButtonNC()
        Me.btnLoess = New RenlevoControls.ButtonNC()
        Me.btnPolyLine = New RenlevoControls.ButtonNC()
        Me.btnClLineFmt = New RenlevoControls.ButtonNC()
        Me.btnPlLineFmt = New RenlevoControls.ButtonNC()
        Me.btnResidsFmt = New RenlevoControls.ButtonNC()
        Me.btnTopLabelShift = New RenlevoControls.ButtonNC()
        Me.btnLeftLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.btnBottomLabelShift = New RenlevoControls.ButtonNC()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.checkExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.checkExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.spinExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.comboExXMax = New RenlevoControls.ComboBoxNC()
        Me.comboExXMin = New RenlevoControls.ComboBoxNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.btnExNewData = New RenlevoControls.ButtonNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.btnExHide = New RenlevoControls.ButtonNC()
        Me.tabButton16 = New RenlevoControls.ButtonOrange()
        Me.tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.spinBgTransparency = New RenlevoControls.SpinBoxNC()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.tms61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms62 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms63 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms64 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms65 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms66 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms67 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms68 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms69 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms610 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms611 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.tsm21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.Label01 = New System.Windows.Forms.Label()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.Label02 = New RenlevoControls.LabelNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.Label03 = New RenlevoControls.LabelNC()
        Me.Label04 = New RenlevoControls.LabelNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox07 = New RenlevoControls.SpinBoxNC()
        Me.Label05 = New System.Windows.Forms.Label()
        Me.SpinBox08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.Label06 = New System.Windows.Forms.Label()
        Me.Label07 = New System.Windows.Forms.Label()
        Me.Label08 = New System.Windows.Forms.Label()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Label09 = New System.Windows.Forms.Label()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.ShortcutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaleSpinBox = New RenlevoControls.SpinBoxNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.AxisSpinBox = New RenlevoControls.SpinBoxNC()
        Me.MainHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.SubHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.MainTabControl = New RenlevoControls.TabControlNC()
        Me.DataTabPage = New System.Windows.Forms.TabPage()
        Me.StyleTabPage = New System.Windows.Forms.TabPage()
        Me.ControlPanel = New RenlevoControls.PanelNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.AxesTabPage = New System.Windows.Forms.TabPage()
        Me.RadioLinear = New RenlevoControls.RadioButtonNC()
        Me.RadioLog = New RenlevoControls.RadioButtonNC()
        Me.RadioDate = New RenlevoControls.RadioButtonNC()
        Me.RadioScatter = New RenlevoControls.RadioButtonNC()
        Me.RadioLine = New RenlevoControls.RadioButtonNC()
        Me.RadioBar = New RenlevoControls.RadioButtonNC()
        Me.RadioArea = New RenlevoControls.RadioButtonNC()
        Me.RadioPie = New RenlevoControls.RadioButtonNC()
        Me.RadioStep = New RenlevoControls.RadioButtonNC()
        Me.RadioBubble = New RenlevoControls.RadioButtonNC()
        Me.RadioDot = New RenlevoControls.RadioButtonNC()
        Me.RadioRegression = New RenlevoControls.RadioButtonNC()
        Me.RadioSmooth = New RenlevoControls.RadioButtonNC()
        Me.RadioHistogram = New RenlevoControls.RadioButtonNC()
        Me.RadioBox = New RenlevoControls.RadioButtonNC()
        Me.RadioViolin = New RenlevoControls.RadioButtonNC()
        Me.RadioRose = New RenlevoControls.RadioButtonNC()
        Me.RadioCandle = New RenlevoControls.RadioButtonNC()
        Me.RadioFunnel = New RenlevoControls.RadioButtonNC()
        Me.RadioRadar = New RenlevoControls.RadioButtonNC()
        Me.RadioContour = New RenlevoControls.RadioButtonNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.MarginSpinBox = New RenlevoControls.SpinBoxNC()
        Me.checkDataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.checkHMean = New RenlevoControls.CheckBoxNC()
        Me.checkVMean = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesBottom = New RenlevoControls.CheckBoxNC()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.btnTopMinorTick = New RenlevoControls.ButtonNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnDataTicksTop = New RenlevoControls.ButtonNC()
        Me.checkDataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.btnDataTicksLeft = New RenlevoControls.ButtonNC()
        Me.checkDataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.checkTopLine = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.ApplyButtonAlt = New RenlevoControls.ButtonNC()
        Me.AxisY1LineColorBtn = New RenlevoControls.SplitButton()
        Me.AxisY1RtLineColorBtn = New RenlevoControls.SplitButton()
        Me.AxisY2LineColorBtn = New RenlevoControls.SplitButton()
        Me.BackgroundWorker94 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker94.WorkerSupportsCancellation = True
        Me.BgFillBtn = New RenlevoControls.SplitButton()
        Me.BgLineColorBtn = New RenlevoControls.SplitButton()
        Me.BoxXLineColorBtn = New RenlevoControls.SplitButton()
        Me.bPlotSplit = New RenlevoControls.SplitButton()
        Me.BrowseButtonAlt = New RenlevoControls.ButtonNC()
        Me.Button10Alt = New RenlevoControls.ButtonNC()
        Me.Button10Extra = New RenlevoControls.ButtonNC()
        Me.Button110 = New RenlevoControls.ButtonNC()
        Me.Button111 = New RenlevoControls.ButtonNC()
        Me.Button11Alt = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button12Alt = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button13Alt = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button14Alt = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button15Alt = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button162 = New RenlevoControls.ButtonNC()
        Me.Button16Alt = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button17Alt = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button182 = New RenlevoControls.ButtonNC()
        Me.Button18Alt = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button19Alt = New RenlevoControls.ButtonNC()
        Me.Button1Alt = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button20Alt = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button21Alt = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button22Alt = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.Button27 = New RenlevoControls.ButtonNC()
        Me.Button28 = New RenlevoControls.ButtonNC()
        Me.Button29 = New RenlevoControls.ButtonNC()
        Me.Button2Alt = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button30 = New RenlevoControls.ButtonNC()
        Me.Button31 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button322 = New RenlevoControls.ButtonNC()
        Me.Button32Alt = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button35 = New RenlevoControls.ButtonNC()
        Me.Button3Alt = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button42Alt = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.Button44 = New RenlevoControls.ButtonNC()
        Me.Button46 = New RenlevoControls.ButtonNC()
        Me.Button4Alt = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button52Alt = New RenlevoControls.ButtonNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.Button55 = New RenlevoControls.ButtonNC()
        Me.Button56 = New RenlevoControls.ButtonNC()
        Me.Button5Alt = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button63 = New RenlevoControls.ButtonNC()
        Me.Button64 = New RenlevoControls.ButtonNC()
        Me.Button66 = New RenlevoControls.ButtonNC()
        Me.Button6Alt = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button73 = New RenlevoControls.ButtonNC()
        Me.Button74 = New RenlevoControls.ButtonNC()
        Me.Button7Alt = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button82 = New RenlevoControls.ButtonNC()
        Me.Button822 = New RenlevoControls.ButtonNC()
        Me.Button83 = New RenlevoControls.ButtonNC()
        Me.Button84 = New RenlevoControls.ButtonNC()
        Me.Button85 = New RenlevoControls.ButtonNC()
        Me.Button86 = New RenlevoControls.ButtonNC()
        Me.Button862 = New RenlevoControls.ButtonNC()
        Me.Button87 = New RenlevoControls.ButtonNC()
        Me.Button88 = New RenlevoControls.ButtonNC()
        Me.Button8Alt = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button90 = New RenlevoControls.ButtonNC()
        Me.Button92 = New RenlevoControls.ButtonNC()
        Me.Button93 = New RenlevoControls.ButtonNC()
        Me.Button94 = New RenlevoControls.ButtonNC()
        Me.Button96 = New RenlevoControls.ButtonNC()
        Me.Button98 = New RenlevoControls.ButtonNC()
        Me.Button9Alt = New RenlevoControls.ButtonNC()
        Me.ButtonNC10 = New RenlevoControls.ButtonNC()
        Me.ButtonNC11 = New RenlevoControls.ButtonNC()
        Me.ButtonNC12 = New RenlevoControls.ButtonNC()
        Me.ButtonNC13 = New RenlevoControls.ButtonNC()
        Me.ButtonNC14 = New RenlevoControls.ButtonNC()
        Me.ButtonNC15 = New RenlevoControls.ButtonNC()
        Me.ButtonNC16 = New RenlevoControls.ButtonNC()
        Me.ButtonNC17 = New RenlevoControls.ButtonNC()
        Me.ButtonNC18 = New RenlevoControls.ButtonNC()
        Me.ButtonNC19 = New RenlevoControls.ButtonNC()
        Me.ButtonNc1Extra = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.ButtonNc2Extra = New RenlevoControls.ButtonNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.ButtonNC3Alt = New RenlevoControls.ButtonNC()
        Me.ButtonNc3Extra = New RenlevoControls.ButtonNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.ButtonNC4Alt = New RenlevoControls.ButtonNC()
        Me.ButtonNc4Extra = New RenlevoControls.ButtonNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ButtonNC5Alt = New RenlevoControls.ButtonNC()
        Me.ButtonNc5Extra = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6Alt = New RenlevoControls.ButtonNC()
        Me.ButtonNc6Extra = New RenlevoControls.ButtonNC()
        Me.ButtonNC7Alt = New RenlevoControls.ButtonNC()
        Me.ButtonNc7Extra = New RenlevoControls.ButtonNC()
        Me.ButtonNC8 = New RenlevoControls.ButtonNC()
        Me.ButtonNC9 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot19 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot24 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot25 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot27 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot28 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot30 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot34 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot35 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot39 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot40 = New RenlevoControls.ButtonNC()
        Me.CancelButton2 = New RenlevoControls.ButtonNC()
        Me.CancelButtonAlt = New RenlevoControls.ButtonNC()
        Me.cFLSplit = New RenlevoControls.SplitButton()
        Me.CheckBox01Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox100 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox142 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox202 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox222 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox222Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox332 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox38 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox410 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox44 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox442 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox45 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox452 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox46 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox48 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox49 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox50 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox51 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox522 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox532 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox55 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox58 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox622 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox63 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox64 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox68 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox74 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFirst = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc1Extra = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSecond = New RenlevoControls.CheckBoxNC()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox3 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox4 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox5 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox6 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox7 = New System.Windows.Forms.CheckedListBox()
        Me.CloseButtonAlt = New RenlevoControls.ButtonNC()
        Me.CombineGroupsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox19 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox24 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox28 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox36 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox362 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox40 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox62 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox82 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc1Extra = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc2Extra = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc3Extra = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot44 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot46 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot47 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot48 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot49 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot50 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot51 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot53 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot54 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot55 = New RenlevoControls.ComboBoxNC()
        Me.DiffCIFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.DiffCILineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.DiffLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.EnableCheckBoxAlt = New RenlevoControls.CheckBoxNC()
        Me.ExportButton2 = New RenlevoControls.ButtonNC()
        Me.ExtraSymbolYTextBox = New RenlevoControls.TextBoxNC()
        Me.FifthHeadingLine = New RenlevoControls.HeadingLine()
        Me.FooterBorderPanel = New RenlevoControls.PanelNC()
        Me.GridXMajorLineColorBtn = New RenlevoControls.SplitButton()
        Me.GridXMinorLineColorBtn = New RenlevoControls.SplitButton()
        Me.GridY1MajorLineColorBtn = New RenlevoControls.SplitButton()
        Me.GridY1MinorLineColorBtn = New RenlevoControls.SplitButton()
        Me.GridY2MajorLineColorBtn = New RenlevoControls.SplitButton()
        Me.GridY2MinorLineColorBtn = New RenlevoControls.SplitButton()
        Me.GridY3MajorLineColorBtn = New RenlevoControls.SplitButton()
        Me.GridY3MinorLineColorBtn = New RenlevoControls.SplitButton()
        Me.ImportButton = New RenlevoControls.ButtonNC()
        Me.ImportButtonAlt = New RenlevoControls.ButtonNC()
        Me.lBMdSplit = New RenlevoControls.SplitButton()
        Me.lBMSplit = New RenlevoControls.SplitButton()
        Me.lDsplitma = New RenlevoControls.SplitButton()
        Me.lDSplitMi = New RenlevoControls.SplitButton()
        Me.LeftPanelAlt = New RenlevoControls.PanelNC()
        Me.LegendFillBtn = New RenlevoControls.SplitButton()
        Me.LegendLineColorBtn = New RenlevoControls.SplitButton()
        Me.lEMdSplit = New RenlevoControls.SplitButton()
        Me.lEMSplit = New RenlevoControls.SplitButton()
        Me.LimitsFillButton = New RenlevoControls.ButtonNC()
        Me.LimitsFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Line45CheckBox = New RenlevoControls.CheckBoxNC()
        Me.Line45ColorBtn = New RenlevoControls.SplitButton()
        Me.Line45FillBtn = New RenlevoControls.SplitButton()
        Me.LineAnylvl = New RenlevoControls.ComboBoxNC()
        Me.LineComboBox = New RenlevoControls.ComboBoxNC()
        Me.LineFillBtn = New RenlevoControls.SplitButton()
        Me.LineLineColorBtn = New RenlevoControls.SplitButton()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.ListBoxNc1 = New RenlevoControls.ListBoxNC()
        Me.ListBoxSlot29 = New RenlevoControls.ListBoxNC()
        Me.ListBoxSlot36 = New RenlevoControls.ListBoxNC()
        Me.LoadButton = New RenlevoControls.ButtonNC()
        Me.LoadButtonAlt = New RenlevoControls.ButtonNC()
        Me.LogScaleCheckBoxAlt = New RenlevoControls.CheckBoxNC()
        Me.LowerCIFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LowerCILineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LowerLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.lSplit = New RenlevoControls.SplitButton()
        Me.lSplitA = New RenlevoControls.SplitButton()
        Me.lSplitD = New RenlevoControls.SplitButton()
        Me.lSplitT = New RenlevoControls.SplitButton()
        Me.lSplitX = New RenlevoControls.SplitButton()
        Me.lSplitY = New RenlevoControls.SplitButton()
        Me.lymajorSplitX = New RenlevoControls.SplitButton()
        Me.lyMinorSplit = New RenlevoControls.SplitButton()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.MenuItem68 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModeComboBox = New RenlevoControls.ComboBoxNC()
        Me.ModeComboBoxAlt = New RenlevoControls.ComboBoxNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.Panel103 = New RenlevoControls.PanelNC()
        Me.Panel10Alt = New RenlevoControls.PanelNC()
        Me.Panel10Extra = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel113 = New RenlevoControls.PanelNC()
        Me.Panel114 = New RenlevoControls.PanelNC()
        Me.Panel11Alt = New RenlevoControls.PanelNC()
        Me.Panel11Extra = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel122Alt = New RenlevoControls.PanelNC()
        Me.Panel123 = New RenlevoControls.PanelNC()
        Me.Panel124 = New RenlevoControls.PanelNC()
        Me.Panel125 = New RenlevoControls.PanelNC()
        Me.Panel12Alt = New RenlevoControls.PanelNC()
        Me.Panel13Alt = New RenlevoControls.PanelNC()
        Me.Panel142 = New RenlevoControls.PanelNC()
        Me.Panel14Alt = New RenlevoControls.PanelNC()
        Me.Panel152 = New RenlevoControls.PanelNC()
        Me.Panel153 = New RenlevoControls.PanelNC()
        Me.Panel16Alt = New RenlevoControls.PanelNC()
        Me.Panel17Alt = New RenlevoControls.PanelNC()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.Panel192 = New RenlevoControls.PanelNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.Panel202 = New RenlevoControls.PanelNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.Panel25 = New RenlevoControls.PanelNC()
        Me.Panel27 = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.Panel34 = New RenlevoControls.PanelNC()
        Me.Panel36 = New RenlevoControls.PanelNC()
        Me.Panel3Alt = New RenlevoControls.PanelNC()
        Me.Panel43 = New RenlevoControls.PanelNC()
        Me.Panel44 = New RenlevoControls.PanelNC()
        Me.Panel45 = New RenlevoControls.PanelNC()
        Me.Panel52 = New RenlevoControls.PanelNC()
        Me.Panel54 = New RenlevoControls.PanelNC()
        Me.Panel55 = New RenlevoControls.PanelNC()
        Me.Panel56 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.Panel64 = New RenlevoControls.PanelNC()
        Me.Panel642 = New RenlevoControls.PanelNC()
        Me.Panel65 = New RenlevoControls.PanelNC()
        Me.Panel6Alt = New RenlevoControls.PanelNC()
        Me.Panel70 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel73 = New RenlevoControls.PanelNC()
        Me.Panel74 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel82Alt = New RenlevoControls.PanelNC()
        Me.Panel83 = New RenlevoControls.PanelNC()
        Me.Panel88 = New RenlevoControls.PanelNC()
        Me.Panel89 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.Panel93 = New RenlevoControls.PanelNC()
        Me.Panel9Alt = New RenlevoControls.PanelNC()
        Me.PanelCurved84 = New RenlevoControls.PanelCurvedNC()
        Me.PanelCurved85 = New RenlevoControls.PanelCurvedNC()
        Me.PanelSecond = New RenlevoControls.PanelNC()
        Me.PanelThird = New RenlevoControls.PanelNC()
        Me.PictureBox78 = New RenlevoControls.PictureBoxNC()
        Me.PictureBox79 = New System.Windows.Forms.PictureBox()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RectangleShape76 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RefYTextBox = New RenlevoControls.TextBoxNC()
        Me.ResetButton = New RenlevoControls.ButtonOrange()
        Me.ResetButton2 = New RenlevoControls.ButtonNC()
        Me.RunButtonAlt = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.SaveButtonAlt = New RenlevoControls.ButtonNC()
        Me.ShowAxesCheckBoxAlt = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheckBoxAlt = New RenlevoControls.CheckBoxNC()
        Me.ShowLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBoxAlt = New RenlevoControls.CheckBoxNC()
        Me.ShowTrendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowValuesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SideSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10Extra = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox242 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox422 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox53 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFifth = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFirst = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFourth = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc1Extra = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc2Extra = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc3Extra = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc4Extra = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSecond = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSeventh = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSixth = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxThird = New RenlevoControls.SpinBoxNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton12Alt = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.SplitButton1Alt = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton22Alt = New RenlevoControls.SplitButton()
        Me.SplitButton28 = New RenlevoControls.SplitButton()
        Me.SplitButton2Alt = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton40 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton56 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitButtonFirst = New RenlevoControls.SplitButton()
        Me.SplitButtonSecond = New RenlevoControls.SplitButton()
        Me.SplitContainer72 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer73 = New System.Windows.Forms.SplitContainer()
        Me.StopButtonAlt = New RenlevoControls.ButtonNC()
        Me.SunLineColorBtn = New RenlevoControls.SplitButton()
        Me.sunsplt = New RenlevoControls.SplitButton()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox10 = New RenlevoControls.TextBoxNC()
        Me.TextBox12 = New RenlevoControls.TextBoxNC()
        Me.TextBox13 = New RenlevoControls.TextBoxNC()
        Me.TextBox14 = New RenlevoControls.TextBoxNC()
        Me.TextBox15 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox22 = New RenlevoControls.TextBoxNC()
        Me.TextBox23 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox32 = New RenlevoControls.TextBoxNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.TextBoxLocationY = New RenlevoControls.TextBoxNC()
        Me.ThirdHeadingLine = New RenlevoControls.HeadingLine()
        Me.TitlePanel = New RenlevoControls.PanelNC()
        Me.ToolbarPanel2 = New RenlevoControls.PanelNC()
        Me.UpperCILineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.UpperLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.panelFormBack1.SuspendLayout()
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        Me.tabControl1.SuspendLayout()
        Me.tabPanel1.SuspendLayout()
        Me.TabPage_1.SuspendLayout()
        Me.TabPage_2.SuspendLayout()
        Me.TabPage_4.SuspendLayout()
        Me.TabPage_6.SuspendLayout()
        Me.TabPage_7.SuspendLayout()
        Me.TabPage_8.SuspendLayout()
        Me.TabPage_9.SuspendLayout()
        Me.TabPage_10.SuspendLayout()
        Me.TabPage_11.SuspendLayout()
        Me.TabPage_12.SuspendLayout()
        Me.TabPage_13.SuspendLayout()
        Me.TabPage_14.SuspendLayout()
        Me.TabPage_15.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.tabPage5.SuspendLayout()
        Me.tabPage3.SuspendLayout()
        CType(Me.SplitContainer73, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer73.Panel1.SuspendLayout()
        Me.SplitContainer73.Panel2.SuspendLayout()
        Me.SplitContainer73.SuspendLayout()
        Me.SuspendLayout()
        Me.btnDetach.Name = "btnDetach"
        Me.labelNc61.Name = "labelNc61"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.panelNc110.Name = "panelNc110"
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.panelNc112.Name = "panelNc112"
        Me.menuStrip1.Name = "menuStrip1"
        Me.panelHelp.Name = "panelHelp"
        Me.btnHelp.Name = "btnHelp"
        Me.btnSymbols.Name = "btnSymbols"
        Me.panelSymbols.Name = "panelSymbols"
        Me.headingUnderline31.Name = "headingUnderline31"
        Me.headingLine9.Name = "headingLine9"
        Me.headingLine8.Name = "headingLine8"
        Me.headingLine7.Name = "headingLine7"
        Me.headingLine6.Name = "headingLine6"
        Me.headingLine5.Name = "headingLine5"
        Me.headingLine10.Name = "headingLine10"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnTopRefLabFormat.Name = "btnTopRefLabFormat"
        Me.btnBottomRefLabFormat.Name = "btnBottomRefLabFormat"
        Me.labelNc62.Name = "labelNc62"
        Me.panelNc113.Name = "panelNc113"
        Me.panelNc117.Name = "panelNc117"
        Me.headingUnderline32.Name = "headingUnderline32"
        Me.panelNc121.Name = "panelNc121"
        Me.headingUnderline40.Name = "headingUnderline40"
        Me.btnConBandLineFmt.Name = "btnConBandLineFmt"
        Me.checkConBandLine.Name = "checkConBandLine"
        Me.btnOrthReg.Name = "btnOrthReg"
        Me.checkOrthReg.Name = "checkOrthReg"
        Me.btnLinRegXy.Name = "btnLinRegXy"
        Me.checkLinRegXy.Name = "checkLinRegXy"
        Me.btnProbEllipLineFmt.Name = "btnProbEllipLineFmt"
        Me.checkProbEllipLine.Name = "checkProbEllipLine"
        Me.btnProbEllipFillFmt.Name = "btnProbEllipFillFmt"
        Me.checkProbEllipFill.Name = "checkProbEllipFill"
        Me.btnConBandFillFmt.Name = "btnConBandFillFmt"
        Me.checkConnectFill.Name = "checkConnectFill"
        Me.dropDownFillToLoess.Name = "dropDownFillToLoess"
        Me.dropDownFillToConnect.Name = "dropDownFillToConnect"
        Me.dropDownFillToPoly.Name = "dropDownFillToPoly"
        Me.dropDownFillToLinReg.Name = "dropDownFillToLinReg"
        Me.dropDownFillToMedSmooth.Name = "dropDownFillToMedSmooth"
        Me.dropDownFillToSpline.Name = "dropDownFillToSpline"
        Me.spinLoessPolyOrder.Name = "spinLoessPolyOrder"
        Me.spinLoessPolyOrder.Maximum = 100000
        Me.spinLoessPolyOrder.Minimum = -100000
        Me.label18.Name = "label18"
        Me.spinSplineDerivatives.Name = "spinSplineDerivatives"
        Me.spinSplineDerivatives.Maximum = 100000
        Me.spinSplineDerivatives.Minimum = -100000
        Me.panelNc168.Name = "panelNc168"
        Me.panelNc180.Name = "panelNc180"
        Me.headingUnderline47.Name = "headingUnderline47"
        Me.panelRefLineSingle.Name = "panelRefLineSingle"
        Me.btnLine45.Name = "btnLine45"
        Me.headingUnderline24.Name = "headingUnderline24"
        Me.checkLine45.Name = "checkLine45"
        Me.panelNc116.Name = "panelNc116"
        Me.dropDownLine45Fill.Name = "dropDownLine45Fill"
        Me.checkLine45Fill.Name = "checkLine45Fill"
        Me.btnLine45Fill.Name = "btnLine45Fill"
        Me.spinLine45FillTransparency.Name = "spinLine45FillTransparency"
        Me.spinLine45FillTransparency.Maximum = 100000
        Me.spinLine45FillTransparency.Minimum = -100000
        Me.labelNc69.Name = "labelNc69"
        Me.panelNc124.Name = "panelNc124"
        Me.panelNc125.Name = "panelNc125"
        Me.labelNc70.Name = "labelNc70"
        Me.dropDownDataLabelPosition.Name = "dropDownDataLabelPosition"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.headingUnderline41.Name = "headingUnderline41"
        Me.checkDataLabelSizeOverride.Name = "checkDataLabelSizeOverride"
        Me.checkDataLabelColorOverride.Name = "checkDataLabelColorOverride"
        Me.buttonNc1.Name = "buttonNc1"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        '
        'shapeContainer2
        '
        Me.shapeContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.rectangleShape1.Parent = Me.shapeContainer2
        Me.RectangleShape76.Parent = Me.shapeContainer2
        Me.shapeContainer2.Size = New System.Drawing.Size(600, 300)
        Me.panelNc122.Name = "panelNc122"
        Me.btnUpperCiLineFmt.Name = "btnUpperCiLineFmt"
        Me.btnDiffLineFmt.Name = "btnDiffLineFmt"
        Me.btnUpperLineFmt.Name = "btnUpperLineFmt"
        Me.btnLowerCiLineFmt.Name = "btnLowerCiLineFmt"
        Me.btnLowerLineFmt.Name = "btnLowerLineFmt"
        Me.btnDiffCiLineFmt.Name = "btnDiffCiLineFmt"
        Me.btnLowerCiFillFmt.Name = "btnLowerCiFillFmt"
        Me.btnDiffCiFillFmt.Name = "btnDiffCiFillFmt"
        Me.btnUpperCiFillFmt.Name = "btnUpperCiFillFmt"
        Me.checkUpperCiFill.Name = "checkUpperCiFill"
        '
        'panelFormBack1
        '
        Me.panelFormBack1.Controls.Add(Me.splitContainer1)
        Me.panelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelFormBack1.Name = "panelFormBack1"
        '
        'splitContainer1
        '
        Me.splitContainer1.Panel1.Controls.Add(Me.shapeContainer2)
        Me.splitContainer1.Panel1.Controls.Add(Me.PicBox)
        Me.splitContainer1.Panel1.Controls.Add(Me.PanelCurved_ExHide)
        Me.splitContainer1.Panel1.Controls.Add(Me.panelCurvedExHide)
        Me.splitContainer1.Panel1.Controls.Add(Me.PanelCurved84)
        Me.splitContainer1.Panel1.Controls.Add(Me.PanelCurved85)
        Me.splitContainer1.Panel1.Controls.Add(Me.PictureBox78)
        Me.splitContainer1.Panel1.Controls.Add(Me.PictureBox79)
        Me.splitContainer1.Panel2.Controls.Add(Me.splitContainer2)
        Me.splitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.splitContainer1.Panel2.Controls.Add(Me.MainSplitContainer)
        Me.splitContainer1.Panel2.Controls.Add(Me.SideSplitContainer)
        Me.splitContainer1.Panel2.Controls.Add(Me.SplitContainer72)
        Me.splitContainer1.Panel2.Controls.Add(Me.SplitContainer73)
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitContainer1.Name = "splitContainer1"
        Me.splitContainer1.Size = New System.Drawing.Size(957, 790)
        Me.splitContainer1.SplitterDistance = 300
        Me.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer2.Name = "splitContainer2"
        Me.splitContainer2.Size = New System.Drawing.Size(957, 790)
        Me.splitContainer2.SplitterDistance = 400
        Me.panelBlueBorder1.Name = "panelBlueBorder1"
        Me.tabButtonsPanel.Name = "tabButtonsPanel"
        Me.panelBlueBorder2.Name = "panelBlueBorder2"
        Me.panelButtons.Name = "panelButtons"
        Me.btnCancel.Name = "btnCancel"
        Me.btnOk.Name = "btnOk"
        Me.tabButton7.Name = "tabButton7"
        Me.tabButton10.Name = "tabButton10"
        Me.tabButton5.Name = "tabButton5"
        Me.tabButton4.Name = "tabButton4"
        Me.tabButton6.Name = "tabButton6"
        Me.tabButton8.Name = "tabButton8"
        Me.tabButton9.Name = "tabButton9"
        Me.tabButton3.Name = "tabButton3"
        Me.tabButton1.Name = "tabButton1"
        Me.tabButton2.Name = "tabButton2"
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tabPage1)
        Me.tabControl1.Controls.Add(Me.tabPage2)
        Me.tabControl1.Controls.Add(Me.tabPage4)
        Me.tabControl1.Controls.Add(Me.tabPage6)
        Me.tabControl1.Controls.Add(Me.tabPage7)
        Me.tabControl1.Controls.Add(Me.tabPage8)
        Me.tabControl1.Controls.Add(Me.tabPage9)
        Me.tabControl1.Controls.Add(Me.tabPage10)
        Me.tabControl1.Controls.Add(Me.tabPage11)
        Me.tabControl1.Controls.Add(Me.tabPage1Ctl)
        Me.tabControl1.Controls.Add(Me.tabPage2Ctl)
        Me.tabControl1.Controls.Add(Me.tabPage7Ctl)
        Me.tabControl1.Controls.Add(Me.tabPage12)
        Me.tabControl1.Controls.Add(Me.TabSlot34)
        Me.tabControl1.Controls.Add(Me.TabSlot35)
        Me.tabControl1.Controls.Add(Me.TabSlot36)
        Me.tabControl1.Controls.Add(Me.tabPage16Ctl)
        Me.tabControl1.Controls.Add(Me.tabPage17)
        Me.tabControl1.Controls.Add(Me.tabPage18)
        Me.tabControl1.Controls.Add(Me.TabPage_1)
        Me.tabControl1.Controls.Add(Me.TabPage_2)
        Me.tabControl1.Controls.Add(Me.TabPage_4)
        Me.tabControl1.Controls.Add(Me.TabPage_6)
        Me.tabControl1.Controls.Add(Me.TabPage_7)
        Me.tabControl1.Controls.Add(Me.TabPage_8)
        Me.tabControl1.Controls.Add(Me.TabPage_9)
        Me.tabControl1.Controls.Add(Me.TabPage_10)
        Me.tabControl1.Controls.Add(Me.TabPage_11)
        Me.tabControl1.Controls.Add(Me.TabPage_5)
        Me.tabControl1.Controls.Add(Me.TabPage_3)
        Me.tabControl1.Controls.Add(Me.TabPage_12)
        Me.tabControl1.Controls.Add(Me.TabPage_13)
        Me.tabControl1.Controls.Add(Me.TabPage_14)
        Me.tabControl1.Controls.Add(Me.TabPage_15)
        Me.tabControl1.Controls.Add(Me.TabPage_16)
        Me.tabControl1.Controls.Add(Me.TabPage16)
        Me.tabControl1.Controls.Add(Me.DataTabPage)
        Me.tabControl1.Controls.Add(Me.StyleTabPage)
        Me.tabControl1.Controls.Add(Me.AxesTabPage)
        Me.tabControl1.Controls.Add(Me.tabPage5)
        Me.tabControl1.Controls.Add(Me.tabPage3)
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl1.Name = "tabControl1"
        '
        'tabPage1
        '
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(600, 450)
        '
        'tabPanel1
        '
        Me.tabPanel1.Controls.Add(Me.btnDetach)
        Me.tabPanel1.Controls.Add(Me.labelNc61)
        Me.tabPanel1.Controls.Add(Me.dropDownShowLegend)
        Me.tabPanel1.Controls.Add(Me.panelNc110)
        Me.tabPanel1.Controls.Add(Me.richTextBoxNotes)
        Me.tabPanel1.Controls.Add(Me.panelNc112)
        Me.tabPanel1.Controls.Add(Me.menuStrip1)
        Me.tabPanel1.Controls.Add(Me.panelHelp)
        Me.tabPanel1.Controls.Add(Me.btnHelp)
        Me.tabPanel1.Controls.Add(Me.btnSymbols)
        Me.tabPanel1.Controls.Add(Me.panelSymbols)
        Me.tabPanel1.Controls.Add(Me.headingUnderline31)
        Me.tabPanel1.Controls.Add(Me.headingLine9)
        Me.tabPanel1.Controls.Add(Me.headingLine8)
        Me.tabPanel1.Controls.Add(Me.headingLine7)
        Me.tabPanel1.Controls.Add(Me.headingLine6)
        Me.tabPanel1.Controls.Add(Me.headingLine5)
        Me.tabPanel1.Controls.Add(Me.headingLine10)
        Me.tabPanel1.Controls.Add(Me.btnLeftRefLabFormat)
        Me.tabPanel1.Controls.Add(Me.btnRightRefLabFormat)
        Me.tabPanel1.Controls.Add(Me.btnTopRefLabFormat)
        Me.tabPanel1.Controls.Add(Me.btnBottomRefLabFormat)
        Me.tabPanel1.Controls.Add(Me.labelNc62)
        Me.tabPanel1.Controls.Add(Me.panelNc113)
        Me.tabPanel1.Controls.Add(Me.panelNc117)
        Me.tabPanel1.Controls.Add(Me.headingUnderline32)
        Me.tabPanel1.Controls.Add(Me.panelNc121)
        Me.tabPanel1.Controls.Add(Me.headingUnderline40)
        Me.tabPanel1.Controls.Add(Me.btnConBandLineFmt)
        Me.tabPanel1.Controls.Add(Me.checkConBandLine)
        Me.tabPanel1.Controls.Add(Me.btnOrthReg)
        Me.tabPanel1.Controls.Add(Me.checkOrthReg)
        Me.tabPanel1.Controls.Add(Me.btnLinRegXy)
        Me.tabPanel1.Controls.Add(Me.checkLinRegXy)
        Me.tabPanel1.Controls.Add(Me.btnProbEllipLineFmt)
        Me.tabPanel1.Controls.Add(Me.checkProbEllipLine)
        Me.tabPanel1.Controls.Add(Me.btnProbEllipFillFmt)
        Me.tabPanel1.Controls.Add(Me.checkProbEllipFill)
        Me.tabPanel1.Controls.Add(Me.btnConBandFillFmt)
        Me.tabPanel1.Controls.Add(Me.checkConnectFill)
        Me.tabPanel1.Controls.Add(Me.dropDownFillToLoess)
        Me.tabPanel1.Controls.Add(Me.dropDownFillToConnect)
        Me.tabPanel1.Controls.Add(Me.dropDownFillToPoly)
        Me.tabPanel1.Controls.Add(Me.dropDownFillToLinReg)
        Me.tabPanel1.Controls.Add(Me.dropDownFillToMedSmooth)
        Me.tabPanel1.Controls.Add(Me.dropDownFillToSpline)
        Me.tabPanel1.Controls.Add(Me.spinLoessPolyOrder)
        Me.tabPanel1.Controls.Add(Me.label18)
        Me.tabPanel1.Controls.Add(Me.spinSplineDerivatives)
        Me.tabPanel1.Controls.Add(Me.panelNc168)
        Me.tabPanel1.Controls.Add(Me.panelNc180)
        Me.tabPanel1.Controls.Add(Me.headingUnderline47)
        Me.tabPanel1.Controls.Add(Me.panelRefLineSingle)
        Me.tabPanel1.Controls.Add(Me.btnLine45)
        Me.tabPanel1.Controls.Add(Me.headingUnderline24)
        Me.tabPanel1.Controls.Add(Me.checkLine45)
        Me.tabPanel1.Controls.Add(Me.panelNc116)
        Me.tabPanel1.Controls.Add(Me.dropDownLine45Fill)
        Me.tabPanel1.Controls.Add(Me.checkLine45Fill)
        Me.tabPanel1.Controls.Add(Me.btnLine45Fill)
        Me.tabPanel1.Controls.Add(Me.spinLine45FillTransparency)
        Me.tabPanel1.Controls.Add(Me.labelNc69)
        Me.tabPanel1.Controls.Add(Me.panelNc124)
        Me.tabPanel1.Controls.Add(Me.panelNc125)
        Me.tabPanel1.Controls.Add(Me.labelNc70)
        Me.tabPanel1.Controls.Add(Me.dropDownDataLabelPosition)
        Me.tabPanel1.Controls.Add(Me.btnDataLabelLayout)
        Me.tabPanel1.Controls.Add(Me.btnDataLabelFont)
        Me.tabPanel1.Controls.Add(Me.checkDataLabels)
        Me.tabPanel1.Controls.Add(Me.headingUnderline41)
        Me.tabPanel1.Controls.Add(Me.checkDataLabelSizeOverride)
        Me.tabPanel1.Controls.Add(Me.checkDataLabelColorOverride)
        Me.tabPanel1.Controls.Add(Me.buttonNc1)
        Me.tabPanel1.Controls.Add(Me.checkCancelInteractive)
        Me.tabPanel1.Controls.Add(Me.panelNc122)
        Me.tabPanel1.Controls.Add(Me.btnUpperCiLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnDiffLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnUpperLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnLowerCiLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnLowerLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnDiffCiLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnLowerCiFillFmt)
        Me.tabPanel1.Controls.Add(Me.btnDiffCiFillFmt)
        Me.tabPanel1.Controls.Add(Me.btnUpperCiFillFmt)
        Me.tabPanel1.Controls.Add(Me.checkUpperCiFill)
        Me.tabPanel1.Controls.Add(Me.panelBlueBorder1)
        Me.tabPanel1.Controls.Add(Me.tabButtonsPanel)
        Me.tabPanel1.Controls.Add(Me.panelBlueBorder2)
        Me.tabPanel1.Controls.Add(Me.panelButtons)
        Me.tabPanel1.Controls.Add(Me.btnCancel)
        Me.tabPanel1.Controls.Add(Me.btnOk)
        Me.tabPanel1.Controls.Add(Me.tabButton7)
        Me.tabPanel1.Controls.Add(Me.tabButton10)
        Me.tabPanel1.Controls.Add(Me.tabButton5)
        Me.tabPanel1.Controls.Add(Me.tabButton4)
        Me.tabPanel1.Controls.Add(Me.tabButton6)
        Me.tabPanel1.Controls.Add(Me.tabButton8)
        Me.tabPanel1.Controls.Add(Me.tabButton9)
        Me.tabPanel1.Controls.Add(Me.tabButton3)
        Me.tabPanel1.Controls.Add(Me.tabButton1)
        Me.tabPanel1.Controls.Add(Me.tabButton2)
        Me.tabPanel1.Controls.Add(Me.panel4)
        Me.tabPanel1.Controls.Add(Me.panel15)
        Me.tabPanel1.Controls.Add(Me.panelSunflowers)
        Me.tabPanel1.Controls.Add(Me.label190)
        Me.tabPanel1.Controls.Add(Me.label196)
        Me.tabPanel1.Controls.Add(Me.label197)
        Me.tabPanel1.Controls.Add(Me.label199)
        Me.tabPanel1.Controls.Add(Me.checkSunflowers)
        Me.tabPanel1.Controls.Add(Me.checkLinRegYxLine)
        Me.tabPanel1.Controls.Add(Me.checkConnect)
        Me.tabPanel1.Controls.Add(Me.checkSpline)
        Me.tabPanel1.Controls.Add(Me.checkMedSmooth)
        Me.tabPanel1.Controls.Add(Me.dropDownLegendEntryOrder)
        Me.tabPanel1.Controls.Add(Me.checkLegendNewColGroup)
        Me.tabPanel1.Controls.Add(Me.checkLegendShowTitle2)
        Me.tabPanel1.Controls.Add(Me.btnLegend2Shift)
        Me.tabPanel1.Controls.Add(Me.comboLegend2)
        Me.tabPanel1.Controls.Add(Me.btnLegend2Font)
        Me.tabPanel1.Controls.Add(Me.checkLegendShowTitle)
        Me.tabPanel1.Controls.Add(Me.checkLegendNewColTrend)
        Me.tabPanel1.Controls.Add(Me.spinGLabVSpace)
        Me.tabPanel1.Controls.Add(Me.checkLegendVSpaceGroup)
        Me.tabPanel1.Controls.Add(Me.spinTLabVSpace)
        Me.tabPanel1.Controls.Add(Me.checkLegendVSpaceTrend)
        Me.tabPanel1.Controls.Add(Me.spinVLabVSpace)
        Me.tabPanel1.Controls.Add(Me.checkLegendVSpaceValue)
        Me.tabPanel1.Controls.Add(Me.spinRLabVSpace)
        Me.tabPanel1.Controls.Add(Me.checkLegendVSpaceRefSym)
        Me.tabPanel1.Controls.Add(Me.spinLegendMargBetweenRows)
        Me.tabPanel1.Controls.Add(Me.listBoxTrendLines)
        Me.tabPanel1.Controls.Add(Me.listBoxLegendExtraSymbols)
        Me.tabPanel1.Controls.Add(Me.listBoxLegendExtraLines)
        Me.tabPanel1.Controls.Add(Me.listBoxGroupLegend)
        Me.tabPanel1.Controls.Add(Me.listBoxExtraLines)
        Me.tabPanel1.Controls.Add(Me.listBoxExtraSymbols)
        Me.tabPanel1.Controls.Add(Me.listBoxComment)
        Me.tabPanel1.Controls.Add(Me.textBoxLegendTitleGroup)
        Me.tabPanel1.Controls.Add(Me.checkLegendTitleGroup)
        Me.tabPanel1.Controls.Add(Me.btnLegendTitleLayoutGroup)
        Me.tabPanel1.Controls.Add(Me.btnLegendTitleFontGroup)
        Me.tabPanel1.Controls.Add(Me.btnLegendTitleLayoutTrend)
        Me.tabPanel1.Controls.Add(Me.btnLegendTitleFontTrend)
        Me.tabPanel1.Controls.Add(Me.textBoxLegendTitleTrend)
        Me.tabPanel1.Controls.Add(Me.checkLegendTitleTrend)
        Me.tabPanel1.Controls.Add(Me.btnLegendTitleLayoutValue)
        Me.tabPanel1.Controls.Add(Me.btnLegendTitleFontValue)
        Me.tabPanel1.Controls.Add(Me.textBoxLegendTitleValue)
        Me.tabPanel1.Controls.Add(Me.checkLegendTitleValue)
        Me.tabPanel1.Controls.Add(Me.btnLegendTitleLayoutRefSym)
        Me.tabPanel1.Controls.Add(Me.checkLoess)
        Me.tabPanel1.Controls.Add(Me.checkPoly)
        Me.tabPanel1.Controls.Add(Me.checkClLine)
        Me.tabPanel1.Controls.Add(Me.checkPlLine)
        Me.tabPanel1.Controls.Add(Me.checkResids)
        Me.tabPanel1.Controls.Add(Me.panelBlueTop1)
        Me.tabPanel1.Controls.Add(Me.label1)
        Me.tabPanel1.Controls.Add(Me.label2)
        Me.tabPanel1.Controls.Add(Me.headingLine3)
        Me.tabPanel1.Controls.Add(Me.headingUnderline27)
        Me.tabPanel1.Controls.Add(Me.headingUnderline28)
        Me.tabPanel1.Controls.Add(Me.label3)
        Me.tabPanel1.Controls.Add(Me.label4)
        Me.tabPanel1.Controls.Add(Me.comboBoxNc4)
        Me.tabPanel1.Controls.Add(Me.comboBoxNc5)
        Me.tabPanel1.Controls.Add(Me.label5)
        Me.tabPanel1.Controls.Add(Me.panel33)
        Me.tabPanel1.Controls.Add(Me.checkBox2)
        Me.tabPanel1.Controls.Add(Me.checkBox3)
        Me.tabPanel1.Controls.Add(Me.comboBoxNc6)
        Me.tabPanel1.Controls.Add(Me.button1)
        Me.tabPanel1.Controls.Add(Me.panel35)
        Me.tabPanel1.Controls.Add(Me.checkBox4)
        Me.tabPanel1.Controls.Add(Me.checkBox5)
        Me.tabPanel1.Controls.Add(Me.comboBoxNc7)
        Me.tabPanel1.Controls.Add(Me.button10)
        Me.tabPanel1.Controls.Add(Me.comboLegend)
        Me.tabPanel1.Controls.Add(Me.btnLegendFont)
        Me.tabPanel1.Controls.Add(Me.btnTitleTop1Font)
        Me.tabPanel1.Controls.Add(Me.checkLegend)
        Me.tabPanel1.Controls.Add(Me.checkTitleTop1)
        Me.tabPanel1.Controls.Add(Me.btnTitleBottom2Font)
        Me.tabPanel1.Controls.Add(Me.btnTitleTop2Font)
        Me.tabPanel1.Controls.Add(Me.comboTitleBottom2)
        Me.tabPanel1.Controls.Add(Me.checkTitleTop2)
        Me.tabPanel1.Controls.Add(Me.comboTitleBottom1)
        Me.tabPanel1.Controls.Add(Me.comboTitleTop2)
        Me.tabPanel1.Controls.Add(Me.checkTitleBottom2)
        Me.tabPanel1.Controls.Add(Me.checkTitleBottom1)
        Me.tabPanel1.Controls.Add(Me.comboTitleTop1)
        Me.tabPanel1.Controls.Add(Me.btnTitleBottom1Font)
        Me.tabPanel1.Controls.Add(Me.btnInteriorFill)
        Me.tabPanel1.Controls.Add(Me.btnBackgroundFill)
        Me.tabPanel1.Controls.Add(Me.checkBoxPlotHort)
        Me.tabPanel1.Controls.Add(Me.checkBoxPlotVert)
        Me.tabPanel1.Controls.Add(Me.checkMajorGridX)
        Me.tabPanel1.Controls.Add(Me.checkMinorGridX)
        Me.tabPanel1.Controls.Add(Me.checkLine1Hort)
        Me.tabPanel1.Controls.Add(Me.checkLine2Vert)
        Me.tabPanel1.Controls.Add(Me.checkMajorGridY)
        Me.tabPanel1.Controls.Add(Me.checkLine1Vert)
        Me.tabPanel1.Controls.Add(Me.checkMinorGridY)
        Me.tabPanel1.Controls.Add(Me.checkLine2Hort)
        Me.tabPanel1.Controls.Add(Me.checkDataBarsLeft)
        Me.tabPanel1.Controls.Add(Me.btnOrderDownHort)
        Me.tabPanel1.Controls.Add(Me.btnOrderUpHort)
        Me.tabPanel1.Controls.Add(Me.listBoxBorderOrderHort)
        Me.tabPanel1.Controls.Add(Me.btnPetalLine)
        Me.tabPanel1.Controls.Add(Me.spinSunXBins)
        Me.tabPanel1.Controls.Add(Me.spinSunYBins)
        Me.tabPanel1.Controls.Add(Me.spinSunMaxPetals)
        Me.tabPanel1.Controls.Add(Me.spinSunZBins)
        Me.tabPanel1.Controls.Add(Me.checkShowSymbols)
        Me.tabPanel1.Controls.Add(Me.btnNumberMajorTicksX)
        Me.tabPanel1.Controls.Add(Me.btnNumberMajorTicksY)
        Me.tabPanel1.Controls.Add(Me.btnExtendYAxis)
        Me.tabPanel1.Controls.Add(Me.btnExtendXAxis)
        Me.tabPanel1.Controls.Add(Me.buttonNc7)
        Me.tabPanel1.Controls.Add(Me.dropDownScaleX)
        Me.tabPanel1.Controls.Add(Me.dropDownLogBaseX)
        Me.tabPanel1.Controls.Add(Me.dropDownLogFormatX)
        Me.tabPanel1.Controls.Add(Me.comboBottomLabel)
        Me.tabPanel1.Controls.Add(Me.btnBottomAxisLabelFont)
        Me.tabPanel1.Controls.Add(Me.panelNc11)
        Me.tabPanel1.Controls.Add(Me.btnRightLabelShift)
        Me.tabPanel1.Controls.Add(Me.comboRightLabel)
        Me.tabPanel1.Controls.Add(Me.btnRightAxisLabelFont)
        Me.tabPanel1.Controls.Add(Me.panel3)
        Me.tabPanel1.Controls.Add(Me.btnRightAxisLine)
        Me.tabPanel1.Controls.Add(Me.btnTopAxisLine)
        Me.tabPanel1.Controls.Add(Me.panelNc34)
        Me.tabPanel1.Controls.Add(Me.btnRightRefLabShift)
        Me.tabPanel1.Controls.Add(Me.btnRightRefLabFont)
        Me.tabPanel1.Controls.Add(Me.panelNc35)
        Me.tabPanel1.Controls.Add(Me.btnTopRefLabShift)
        Me.tabPanel1.Controls.Add(Me.btnTopRefLabFont)
        Me.tabPanel1.Controls.Add(Me.btnRightMinorTick)
        Me.tabPanel1.Controls.Add(Me.btnRightMajorTick)
        Me.tabPanel1.Controls.Add(Me.btnBottomMinorTick)
        Me.tabPanel1.Controls.Add(Me.btnBottomMajorTick)
        Me.tabPanel1.Controls.Add(Me.btnTitleRight2Shift)
        Me.tabPanel1.Controls.Add(Me.comboTitleRight2)
        Me.tabPanel1.Controls.Add(Me.btnTitleRight2Font)
        Me.tabPanel1.Controls.Add(Me.btnTitleRight1Shift)
        Me.tabPanel1.Controls.Add(Me.comboTitleRight1)
        Me.tabPanel1.Controls.Add(Me.btnTitleRight1Font)
        Me.tabPanel1.Controls.Add(Me.checkTitleRight1)
        Me.tabPanel1.Controls.Add(Me.checkTitleRight2)
        Me.tabPanel1.Controls.Add(Me.btnTitleLeft2Shift)
        Me.tabPanel1.Controls.Add(Me.comboTitleLeft2)
        Me.tabPanel1.Controls.Add(Me.btnTitleLeft2Font)
        Me.tabPanel1.Controls.Add(Me.btnTitleLeft1Shift)
        Me.tabPanel1.Controls.Add(Me.comboTitleLeft1)
        Me.tabPanel1.Controls.Add(Me.btnTitleLeft1Font)
        Me.tabPanel1.Controls.Add(Me.checkTitleLeft1)
        Me.tabPanel1.Controls.Add(Me.checkTitleLeft2)
        Me.tabPanel1.Controls.Add(Me.panel12)
        Me.tabPanel1.Controls.Add(Me.headingUnderline14)
        Me.tabPanel1.Controls.Add(Me.label146)
        Me.tabPanel1.Controls.Add(Me.label151)
        Me.tabPanel1.Controls.Add(Me.label160)
        Me.tabPanel1.Controls.Add(Me.label161)
        Me.tabPanel1.Controls.Add(Me.spinBorderTop)
        Me.tabPanel1.Controls.Add(Me.spinBorderBottom)
        Me.tabPanel1.Controls.Add(Me.spinBorderRight)
        Me.tabPanel1.Controls.Add(Me.spinBorderLeft)
        Me.tabPanel1.Controls.Add(Me.tabButton12)
        Me.tabPanel1.Controls.Add(Me.panelBlueBorder3)
        Me.tabPanel1.Controls.Add(Me.panelNc40)
        Me.tabPanel1.Controls.Add(Me.headingUnderline17)
        Me.tabPanel1.Controls.Add(Me.labelNc29)
        Me.tabPanel1.Controls.Add(Me.labelNc30)
        Me.tabPanel1.Controls.Add(Me.labelNc31)
        Me.tabPanel1.Controls.Add(Me.labelNc34)
        Me.tabPanel1.Controls.Add(Me._dropDownScaleY)
        Me.tabPanel1.Controls.Add(Me._dropDownLogBaseY)
        Me.tabPanel1.Controls.Add(Me._dropDownLogFormatY)
        Me.tabPanel1.Controls.Add(Me._btnNumberMinorTicksY)
        Me.tabPanel1.Controls.Add(Me._btnLegendOrderDown)
        Me.tabPanel1.Controls.Add(Me._btnLegendOrderUp)
        Me.tabPanel1.Controls.Add(Me._btnLegendEntryOrderDown)
        Me.tabPanel1.Controls.Add(Me._btnLegendEntryOrderUp)
        Me.tabPanel1.Controls.Add(Me._listBoxLegendEntryOrder)
        Me.tabPanel1.Controls.Add(Me._btnDeleteLine)
        Me.tabPanel1.Controls.Add(Me._btnDeleteSymbol)
        Me.tabPanel1.Controls.Add(Me._btnDeleteComment)
        Me.tabPanel1.Controls.Add(Me._btnPaintDown)
        Me.tabPanel1.Controls.Add(Me._btnPaintUp)
        Me.tabPanel1.Controls.Add(Me._listBoxDrawOrder)
        Me.tabPanel1.Controls.Add(Me._btnPaintLast)
        Me.tabPanel1.Controls.Add(Me._btnPaintFirst)
        Me.tabPanel1.Controls.Add(Me._comboXAxisMax)
        Me.tabPanel1.Controls.Add(Me._comboXAxisMin)
        Me.tabPanel1.Controls.Add(Me._comboYAxisMax)
        Me.tabPanel1.Controls.Add(Me._comboYAxisMin)
        Me.tabPanel1.Controls.Add(Me._comboXLineMax)
        Me.tabPanel1.Controls.Add(Me._comboXLineMin)
        Me.tabPanel1.Controls.Add(Me._comboYLineMax)
        Me.tabPanel1.Controls.Add(Me._comboYLineMin)
        Me.tabPanel1.Controls.Add(Me._comboYCrossesXLeft)
        Me.tabPanel1.Controls.Add(Me._comboYCrossesXRight)
        Me.tabPanel1.Controls.Add(Me._comboXCrossesYTop)
        Me.tabPanel1.Controls.Add(Me._comboXCrossesYBottom)
        Me.tabPanel1.Controls.Add(Me._comboXGrid2)
        Me.tabPanel1.Controls.Add(Me.LabelSlot55)
        Me.tabPanel1.Controls.Add(Me.PanelSlot01)
        Me.tabPanel1.Controls.Add(Me.HeadingSlot02)
        Me.tabPanel1.Controls.Add(Me.LabelSlot03)
        Me.tabPanel1.Controls.Add(Me.PanelSlot04)
        Me.tabPanel1.Controls.Add(Me.PanelSlot05)
        Me.tabPanel1.Controls.Add(Me.PanelSlot06)
        Me.tabPanel1.Controls.Add(Me.PanelSlot07)
        Me.tabPanel1.Controls.Add(Me.PanelSlot08)
        Me.tabPanel1.Controls.Add(Me.PanelSlot09)
        Me.tabPanel1.Controls.Add(Me.PanelSlot10)
        Me.tabPanel1.Controls.Add(Me.PanelSlot11)
        Me.tabPanel1.Controls.Add(Me.PanelSlot12)
        Me.tabPanel1.Controls.Add(Me.PanelSlot13)
        Me.tabPanel1.Controls.Add(Me.PanelSlot14)
        Me.tabPanel1.Controls.Add(Me.PanelSlot15)
        Me.tabPanel1.Controls.Add(Me.PanelSlot16)
        Me.tabPanel1.Controls.Add(Me.PanelSlot17)
        Me.tabPanel1.Controls.Add(Me.PanelSlot18)
        Me.tabPanel1.Controls.Add(Me.PanelSlot19)
        Me.tabPanel1.Controls.Add(Me.PanelSlot20)
        Me.tabPanel1.Controls.Add(Me.PanelSlot21)
        Me.tabPanel1.Controls.Add(Me.PanelSlot22)
        Me.tabPanel1.Controls.Add(Me.PanelSlot23)
        Me.tabPanel1.Controls.Add(Me.PanelSlot24)
        Me.tabPanel1.Controls.Add(Me.PanelSlot25)
        Me.tabPanel1.Controls.Add(Me.PanelSlot26)
        Me.tabPanel1.Controls.Add(Me.PanelSlot27)
        Me.tabPanel1.Controls.Add(Me.PanelSlot28)
        Me.tabPanel1.Controls.Add(Me.PanelSlot29)
        Me.tabPanel1.Controls.Add(Me.PanelSlot30)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot31)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot32)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot33)
        Me.tabPanel1.Controls.Add(Me.TopLabelSlot37)
        Me.tabPanel1.Controls.Add(Me.TopLabelSlot38)
        Me.tabPanel1.Controls.Add(Me.TopLabelSlot39)
        Me.tabPanel1.Controls.Add(Me.PanelSlot40)
        Me.tabPanel1.Controls.Add(Me.HeadingSlot41)
        Me.tabPanel1.Controls.Add(Me.PanelSlot42)
        Me.tabPanel1.Controls.Add(Me.HeadingSlot43)
        Me.tabPanel1.Controls.Add(Me.PanelSlot44)
        Me.tabPanel1.Controls.Add(Me.HeadingSlot45)
        Me.tabPanel1.Controls.Add(Me.PanelSlot46)
        Me.tabPanel1.Controls.Add(Me.HeadingSlot47)
        Me.tabPanel1.Controls.Add(Me.PanelSlot48)
        Me.tabPanel1.Controls.Add(Me.HeadingSlot49)
        Me.tabPanel1.Controls.Add(Me.PanelSlot50)
        Me.tabPanel1.Controls.Add(Me.HeadingSlot51)
        Me.tabPanel1.Controls.Add(Me.PanelSlot52)
        Me.tabPanel1.Controls.Add(Me.HeadingSlot53)
        Me.tabPanel1.Controls.Add(Me.PanelSlot54)
        Me.tabPanel1.Controls.Add(Me.checkLowerCiLine)
        Me.tabPanel1.Controls.Add(Me.checkDiffCiFill)
        Me.tabPanel1.Controls.Add(Me.checkLowerCiFill)
        Me.tabPanel1.Controls.Add(Me.checkUpperLine)
        Me.tabPanel1.Controls.Add(Me.checkUpperCiLine)
        Me.tabPanel1.Controls.Add(Me.checkLowerLine)
        Me.tabPanel1.Controls.Add(Me.checkDiffLine)
        Me.tabPanel1.Controls.Add(Me.checkDiffCiLine)
        Me.tabPanel1.Controls.Add(Me.btnLimitsFillFmt)
        Me.tabPanel1.Controls.Add(Me.checkLimitsFill)
        Me.tabPanel1.Controls.Add(Me.checkCombineGroups)
        Me.tabPanel1.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me.tabPanel1.Controls.Add(Me.btnGLabelFontI)
        Me.tabPanel1.Controls.Add(Me.panelNc120)
        Me.tabPanel1.Controls.Add(Me.panelNc127)
        Me.tabPanel1.Controls.Add(Me.headingUnderline25)
        Me.tabPanel1.Controls.Add(Me.panelNc128)
        Me.tabPanel1.Controls.Add(Me.textBoxRefLineY2)
        Me.tabPanel1.Controls.Add(Me.labelNc38)
        Me.tabPanel1.Controls.Add(Me.textBoxRefLineX2)
        Me.tabPanel1.Controls.Add(Me.labelNc43)
        Me.tabPanel1.Controls.Add(Me.textBoxRefLineY1)
        Me.tabPanel1.Controls.Add(Me.labelNc44)
        Me.tabPanel1.Controls.Add(Me.textBoxRefLineX1)
        Me.tabPanel1.Controls.Add(Me.btnRefLine)
        Me.tabPanel1.Controls.Add(Me.btnAddLine)
        Me.tabPanel1.Controls.Add(Me.labelNc2)
        Me.tabPanel1.Controls.Add(Me.labelNc3)
        Me.tabPanel1.Controls.Add(Me.labelNc14)
        Me.tabPanel1.Controls.Add(Me.labelNc47)
        Me.tabPanel1.Controls.Add(Me.labelNc48)
        Me.tabPanel1.Controls.Add(Me.labelNc49)
        Me.tabPanel1.Controls.Add(Me.labelNc46)
        Me.tabPanel1.Controls.Add(Me.panelNc129)
        Me.tabPanel1.Controls.Add(Me.btnAddComment)
        Me.tabPanel1.Controls.Add(Me.panelNc131)
        Me.tabPanel1.Controls.Add(Me.btnCommentFont)
        Me.tabPanel1.Controls.Add(Me.textBoxComment)
        Me.tabPanel1.Controls.Add(Me.textBoxCommentLocationH)
        Me.tabPanel1.Controls.Add(Me.textBoxCommentLocationV)
        Me.tabPanel1.Controls.Add(Me.spinCommentAngle)
        Me.tabPanel1.Controls.Add(Me.label170)
        Me.tabPanel1.Controls.Add(Me.spinCommentShiftV)
        Me.tabPanel1.Controls.Add(Me.spinCommentShiftH)
        Me.tabPanel1.Controls.Add(Me.label172)
        Me.tabPanel1.Controls.Add(Me.btnAddSymbol)
        Me.tabPanel1.Controls.Add(Me.panelNc73)
        Me.tabPanel1.Controls.Add(Me.labelNc50)
        Me.tabPanel1.Controls.Add(Me.labelNc51)
        Me.tabPanel1.Controls.Add(Me.textBoxRefSymbolY)
        Me.tabPanel1.Controls.Add(Me.labelNc53)
        Me.tabPanel1.Controls.Add(Me.textBoxRefSymbolX)
        Me.tabPanel1.Controls.Add(Me.labelNc55)
        Me.tabPanel1.Controls.Add(Me.labelNc57)
        Me.tabPanel1.Controls.Add(Me.labelNc59)
        Me.tabPanel1.Controls.Add(Me.btnRefSym)
        Me.tabPanel1.Controls.Add(Me.headingUnderline54)
        Me.tabPanel1.Controls.Add(Me.label176)
        Me.tabPanel1.Controls.Add(Me.textBoxGLabelText)
        Me.tabPanel1.Controls.Add(Me.btnGLabelFont)
        Me.tabPanel1.Controls.Add(Me.btnGLabelShiftI)
        Me.tabPanel1.Controls.Add(Me.panel2)
        Me.tabPanel1.Controls.Add(Me.headingUnderline38)
        Me.tabPanel1.Controls.Add(Me.btnGLabelShift)
        Me.tabPanel1.Controls.Add(Me.checkGLabelCustomLabel)
        Me.tabPanel1.Controls.Add(Me.checkGLabelCustomFont)
        Me.tabPanel1.Controls.Add(Me.checkGLabelCustomLayout)
        Me.tabPanel1.Controls.Add(Me.panel5)
        Me.tabPanel1.Controls.Add(Me.label179)
        Me.tabPanel1.Controls.Add(Me.label180)
        Me.tabPanel1.Controls.Add(Me.spinGLabelSymbolSize)
        Me.tabPanel1.Controls.Add(Me.headingUnderline39)
        Me.tabPanel1.Controls.Add(Me.label173)
        Me.tabPanel1.Controls.Add(Me.dropDownGLabelColorSource)
        Me.tabPanel1.Controls.Add(Me.panelNc75)
        Me.tabPanel1.Controls.Add(Me.panelNc13)
        Me.tabPanel1.Controls.Add(Me.checkTLabelCustomLayout)
        Me.tabPanel1.Controls.Add(Me.checkTLabelCustomFont)
        Me.tabPanel1.Controls.Add(Me.headingUnderline52)
        Me.tabPanel1.Controls.Add(Me.panel9)
        Me.tabPanel1.Controls.Add(Me.label187)
        Me.tabPanel1.Controls.Add(Me.headingUnderline56)
        Me.tabPanel1.Controls.Add(Me.panel10)
        Me.tabPanel1.Controls.Add(Me.labelNc40)
        Me.tabPanel1.Controls.Add(Me.dropDownTLabelWidthSource)
        Me.tabPanel1.Controls.Add(Me.label191)
        Me.tabPanel1.Controls.Add(Me.dropDownTLabelColorSource)
        Me.tabPanel1.Controls.Add(Me.btnTLabelShift)
        Me.tabPanel1.Controls.Add(Me.btnTLabelFont)
        Me.tabPanel1.Controls.Add(Me.headingUnderline57)
        Me.tabPanel1.Controls.Add(Me.spinTLabelWidthI)
        Me.tabPanel1.Controls.Add(Me.btnTLabelShiftI)
        Me.tabPanel1.Controls.Add(Me.btnTLabelFontI)
        Me.tabPanel1.Controls.Add(Me.spinTLabelLengthI)
        Me.tabPanel1.Controls.Add(Me.checkTLabelCustomLength)
        Me.tabPanel1.Controls.Add(Me.checkTLabelCustomWidth)
        Me.tabPanel1.Controls.Add(Me.spinTLabelLength)
        Me.tabPanel1.Controls.Add(Me.label178)
        Me.tabPanel1.Controls.Add(Me.spinTLabelWidth)
        Me.tabPanel1.Controls.Add(Me.panelNc76)
        Me.tabPanel1.Controls.Add(Me.comboTrendLineLabel)
        Me.tabPanel1.Controls.Add(Me.label185)
        Me.tabPanel1.Controls.Add(Me.panelNc78)
        Me.tabPanel1.Controls.Add(Me.panelNc82)
        Me.tabPanel1.Controls.Add(Me.panelNc86)
        Me.tabPanel1.Controls.Add(Me.panelNc85)
        Me.tabPanel1.Controls.Add(Me.panelNc84)
        Me.tabPanel1.Controls.Add(Me.panelNc90)
        Me.tabPanel1.Controls.Add(Me.panelNc89)
        Me.tabPanel1.Controls.Add(Me.panelNc88)
        Me.tabPanel1.Controls.Add(Me.panelNc87)
        Me.tabPanel1.Controls.Add(Me.panelNc91)
        Me.tabPanel1.Controls.Add(Me.panelNc92)
        Me.tabPanel1.Controls.Add(Me.panel13)
        Me.tabPanel1.Controls.Add(Me.label202)
        Me.tabPanel1.Controls.Add(Me.dropDownVLabelColorSource)
        Me.tabPanel1.Controls.Add(Me.btnVLabelShift)
        Me.tabPanel1.Controls.Add(Me._btnVLabelFont)
        Me.tabPanel1.Controls.Add(Me._dropDownSLabelColorSource)
        Me.tabPanel1.Controls.Add(Me._btnSLabelShift)
        Me.tabPanel1.Controls.Add(Me._btnSLabelFont)
        Me.tabPanel1.Controls.Add(Me._spinVLabelLengthI)
        Me.tabPanel1.Controls.Add(Me._spinVLabelWidthI)
        Me.tabPanel1.Controls.Add(Me._btnVLabelShiftI)
        Me.tabPanel1.Controls.Add(Me._btnVLabelFontI)
        Me.tabPanel1.Controls.Add(Me._checkVLabCustomLength)
        Me.tabPanel1.Controls.Add(Me._checkVLabCustomWidth)
        Me.tabPanel1.Controls.Add(Me._checkVLabCustomLayout)
        Me.tabPanel1.Controls.Add(Me._checkVLabCustomFont)
        Me.tabPanel1.Controls.Add(Me._spinVLabelWidth)
        Me.tabPanel1.Controls.Add(Me._spinVLabelLength)
        Me.tabPanel1.Controls.Add(Me._dropDownVLabelWidthSource)
        Me.tabPanel1.Controls.Add(Me._btnSLabelShiftI)
        Me.tabPanel1.Controls.Add(Me._btnSLabelFontI)
        Me.tabPanel1.Controls.Add(Me._checkSLabCustomLayout)
        Me.tabPanel1.Controls.Add(Me._checkSLabCustomFont)
        Me.tabPanel1.Controls.Add(Me._textBoxValueLineLabel)
        Me.tabPanel1.Controls.Add(Me._textBoxRefSymbolLabel)
        Me.tabPanel1.Controls.Add(Me._checkShowByGroups)
        Me.tabPanel1.Controls.Add(Me._radio25)
        Me.tabPanel1.Controls.Add(Me._radio24)
        Me.tabPanel1.Controls.Add(Me._radio23)
        Me.tabPanel1.Controls.Add(Me._radio22)
        Me.tabPanel1.Controls.Add(Me._checkLegendSymbolDisplay)
        Me.tabPanel1.Controls.Add(Me.spinLegendSpacingAfter)
        Me.tabPanel1.Controls.Add(Me.label216)
        Me.tabPanel1.Controls.Add(Me.spinLegendSpacingBefore)
        Me.tabPanel1.Controls.Add(Me.label217)
        Me.tabPanel1.Controls.Add(Me.panelNc134)
        Me.tabPanel1.Controls.Add(Me.headingUnderline65)
        Me.tabPanel1.Controls.Add(Me.panelNc133)
        Me.tabPanel1.Controls.Add(Me.headingUnderline64)
        Me.tabPanel1.Controls.Add(Me.label218)
        Me.tabPanel1.Controls.Add(Me.spinLegendMarginRight)
        Me.tabPanel1.Controls.Add(Me.label219)
        Me.tabPanel1.Controls.Add(Me.label220)
        Me.tabPanel1.Controls.Add(Me.spinLegendMarginTop)
        Me.tabPanel1.Controls.Add(Me.panelNc136)
        Me.tabPanel1.Controls.Add(Me.headingUnderline67)
        Me.tabPanel1.Controls.Add(Me.spinLegendMarginBottom)
        Me.tabPanel1.Controls.Add(Me.label229)
        Me.tabPanel1.Controls.Add(Me.spinLegMargInBetweenColumns)
        Me.tabPanel1.Controls.Add(Me.spinLegMargInBottom)
        Me.tabPanel1.Controls.Add(Me.spinLegMargInTop)
        Me.tabPanel1.Controls.Add(Me.spinLegMargInRight)
        Me.tabPanel1.Controls.Add(Me.spinLegMargInLeft)
        Me.tabPanel1.Controls.Add(Me.dropDownLegendVertSpacingGrp)
        Me.tabPanel1.Controls.Add(Me.labelNc64)
        Me.tabPanel1.Controls.Add(Me.dropDownLegendUseSizeGrp)
        Me.tabPanel1.Controls.Add(Me.labelNc41)
        Me.tabPanel1.Controls.Add(Me.dropDownLegendDispSymGrp)
        Me.tabPanel1.Controls.Add(Me.labelNc65)
        Me.tabPanel1.Controls.Add(Me.checkGLabelCustomSize)
        Me.tabPanel1.Controls.Add(Me.panelNc137)
        Me.tabPanel1.Controls.Add(Me.checkLegendNewColValue)
        Me.tabPanel1.Controls.Add(Me.checkLegendNewColRefSym)
        Me.tabPanel1.Controls.Add(Me.checkLegendShowGroups)
        Me.tabPanel1.Controls.Add(Me.panelNc135)
        Me.tabPanel1.Controls.Add(Me.panelNc140)
        Me.tabPanel1.Controls.Add(Me.label222)
        Me.tabPanel1.Controls.Add(Me.checkSLabelCustomSize)
        Me.tabPanel1.Controls.Add(Me.dropDownLegendDispSymRefSym)
        Me.tabPanel1.Controls.Add(Me.labelNc66)
        Me.tabPanel1.Controls.Add(Me.dropDownLegendUseSizeRefSym)
        Me.tabPanel1.Controls.Add(Me.labelNc67)
        Me.tabPanel1.Controls.Add(Me.label215)
        Me.tabPanel1.Controls.Add(Me.label221)
        Me.tabPanel1.Controls.Add(Me.spinSLabelSymbolSize)
        Me.tabPanel1.Controls.Add(Me.label203)
        Me.tabPanel1.Controls.Add(Me.spinLegendMargSymText)
        Me.tabPanel1.Controls.Add(Me.dropDownTLabelShowSymbols)
        Me.tabPanel1.Controls.Add(Me.label204)
        Me.tabPanel1.Controls.Add(Me.panelNc100)
        Me.tabPanel1.Controls.Add(Me.dropDownLegendLabelOrder)
        Me.tabPanel1.Controls.Add(Me.textBoxLegendSeparator)
        Me.tabPanel1.Controls.Add(Me.label223)
        Me.tabPanel1.Controls.Add(Me.dropDownNumLegendColumns)
        Me.tabPanel1.Controls.Add(Me.label230)
        Me.tabPanel1.Controls.Add(Me.Panel_Buttons)
        Me.tabPanel1.Controls.Add(Me.Btn_Cancel)
        Me.tabPanel1.Controls.Add(Me.Btn_OK)
        Me.tabPanel1.Controls.Add(Me.TabButton_7)
        Me.tabPanel1.Controls.Add(Me.TabButton_10)
        Me.tabPanel1.Controls.Add(Me.TabButton_5)
        Me.tabPanel1.Controls.Add(Me.TabButton_4)
        Me.tabPanel1.Controls.Add(Me.TabButton_6)
        Me.tabPanel1.Controls.Add(Me.TabButton_8)
        Me.tabPanel1.Controls.Add(Me.TabButton_9)
        Me.tabPanel1.Controls.Add(Me.TabButton_3)
        Me.tabPanel1.Controls.Add(Me.TabButton_1)
        Me.tabPanel1.Controls.Add(Me.TabButton_2)
        Me.tabPanel1.Controls.Add(Me.Panel_Sunflowers)
        Me.tabPanel1.Controls.Add(Me.Check_Sunflowers)
        Me.tabPanel1.Controls.Add(Me.Check_LinRegYXLine)
        Me.tabPanel1.Controls.Add(Me.Check_Connect)
        Me.tabPanel1.Controls.Add(Me.Check_Spline)
        Me.tabPanel1.Controls.Add(Me.Check_MedSmooth)
        Me.tabPanel1.Controls.Add(Me.Check_LOESS)
        Me.tabPanel1.Controls.Add(Me.Check_Poly)
        Me.tabPanel1.Controls.Add(Me.Check_CLLine)
        Me.tabPanel1.Controls.Add(Me.Check_PLLine)
        Me.tabPanel1.Controls.Add(Me.Check_Resids)
        Me.tabPanel1.Controls.Add(Me.Combo_Legend)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendFont)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleTop1Font)
        Me.tabPanel1.Controls.Add(Me.Check_Legend)
        Me.tabPanel1.Controls.Add(Me.Check_TitleTop1)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleBottom2Font)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleTop2Font)
        Me.tabPanel1.Controls.Add(Me.Combo_TitleBottom2)
        Me.tabPanel1.Controls.Add(Me.Check_TitleTop2)
        Me.tabPanel1.Controls.Add(Me.Combo_TitleBottom1)
        Me.tabPanel1.Controls.Add(Me.Combo_TitleTop2)
        Me.tabPanel1.Controls.Add(Me.Check_TitleBottom2)
        Me.tabPanel1.Controls.Add(Me.Check_TitleBottom1)
        Me.tabPanel1.Controls.Add(Me.Combo_TitleTop1)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleBottom1Font)
        Me.tabPanel1.Controls.Add(Me.Btn_InteriorFill)
        Me.tabPanel1.Controls.Add(Me.Btn_BackgroundFill)
        Me.tabPanel1.Controls.Add(Me.Check_BoxPlotHort)
        Me.tabPanel1.Controls.Add(Me.Check_BoxPlotVert)
        Me.tabPanel1.Controls.Add(Me.Check_MajorGridX)
        Me.tabPanel1.Controls.Add(Me.Check_MinorGridX)
        Me.tabPanel1.Controls.Add(Me.Check_Line1Hort)
        Me.tabPanel1.Controls.Add(Me.Check_Line2Vert)
        Me.tabPanel1.Controls.Add(Me.Check_MajorGridY)
        Me.tabPanel1.Controls.Add(Me.Check_Line1Vert)
        Me.tabPanel1.Controls.Add(Me.Check_MinorGridY)
        Me.tabPanel1.Controls.Add(Me.Check_Line2Hort)
        Me.tabPanel1.Controls.Add(Me.Check_DataBarsLeft)
        Me.tabPanel1.Controls.Add(Me.Check_DataBarsRight)
        Me.tabPanel1.Controls.Add(Me.Check_DataBarsTop)
        Me.tabPanel1.Controls.Add(Me.Check_DataBarsBottom)
        Me.tabPanel1.Controls.Add(Me.Check_DataTicksLeft)
        Me.tabPanel1.Controls.Add(Me.Check_DataLinesLeft)
        Me.tabPanel1.Controls.Add(Me.Check_DataLinesTop)
        Me.tabPanel1.Controls.Add(Me.Check_DotPlotHort)
        Me.tabPanel1.Controls.Add(Me.Check_DotPlotVert)
        Me.tabPanel1.Controls.Add(Me.Check_HMean)
        Me.tabPanel1.Controls.Add(Me.Check_VMean)
        Me.tabPanel1.Controls.Add(Me.Panel49)
        Me.tabPanel1.Controls.Add(Me.Panel48)
        Me.tabPanel1.Controls.Add(Me.Check_DataLinesRight)
        Me.tabPanel1.Controls.Add(Me.Check_DataLinesBottom)
        Me.tabPanel1.Controls.Add(Me.PanelNC7)
        Me.tabPanel1.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.tabPanel1.Controls.Add(Me.Combo_LeftLabel)
        Me.tabPanel1.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.tabPanel1.Controls.Add(Me.Combo_TopLabel)
        Me.tabPanel1.Controls.Add(Me.Check_BottomLabel)
        Me.tabPanel1.Controls.Add(Me.Check_RightLabel)
        Me.tabPanel1.Controls.Add(Me.Check_LeftLabel)
        Me.tabPanel1.Controls.Add(Me.Panel50)
        Me.tabPanel1.Controls.Add(Me.Check_RightLine)
        Me.tabPanel1.Controls.Add(Me.Check_LeftLine)
        Me.tabPanel1.Controls.Add(Me.Btn_TopMinorTick)
        Me.tabPanel1.Controls.Add(Me.Btn_TopMajorTick)
        Me.tabPanel1.Controls.Add(Me.Btn_LeftMajorTick)
        Me.tabPanel1.Controls.Add(Me.Btn_LeftMinorTick)
        Me.tabPanel1.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.tabPanel1.Controls.Add(Me.Btn_BottomRefLabFont)
        Me.tabPanel1.Controls.Add(Me.Btn_DataTicksTop)
        Me.tabPanel1.Controls.Add(Me.Check_DataTicksTop)
        Me.tabPanel1.Controls.Add(Me.Btn_DataTicksLeft)
        Me.tabPanel1.Controls.Add(Me.Check_DataTicksRight)
        Me.tabPanel1.Controls.Add(Me.Check_DataTicksBottom)
        Me.tabPanel1.Controls.Add(Me.TabButton_11)
        Me.tabPanel1.Controls.Add(Me.Check_MajorTicksRight)
        Me.tabPanel1.Controls.Add(Me.Check_MajorTicksLeft)
        Me.tabPanel1.Controls.Add(Me.Check_MinorTicksRight)
        Me.tabPanel1.Controls.Add(Me.Check_MinorTicksLeft)
        Me.tabPanel1.Controls.Add(Me.Check_TickLabelsRight)
        Me.tabPanel1.Controls.Add(Me.Check_TickLabelsLeft)
        Me.tabPanel1.Controls.Add(Me.Check_BottomLine)
        Me.tabPanel1.Controls.Add(Me.Check_TopLine)
        Me.tabPanel1.Controls.Add(Me.Check_TickLabelsBottom)
        Me.tabPanel1.Controls.Add(Me.Check_TickLabelsTop)
        Me.tabPanel1.Controls.Add(Me.Check_MajorTicksBottom)
        Me.tabPanel1.Controls.Add(Me.Check_MajorTicksTop)
        Me.tabPanel1.Controls.Add(Me.Check_MinorTicksBottom)
        Me.tabPanel1.Controls.Add(Me.Check_MinorTicksTop)
        Me.tabPanel1.Controls.Add(Me.Check_TopLabel)
        Me.tabPanel1.Controls.Add(Me.PanelNC19)
        Me.tabPanel1.Controls.Add(Me.Btn_LeftAxisLine)
        Me.tabPanel1.Controls.Add(Me.Btn_BottomAxisLine)
        Me.tabPanel1.Controls.Add(Me.Btn_Line2Vert)
        Me.tabPanel1.Controls.Add(Me.Btn_Line1Vert)
        Me.tabPanel1.Controls.Add(Me.Btn_GridMinorV)
        Me.tabPanel1.Controls.Add(Me.Btn_GridMajorV)
        Me.tabPanel1.Controls.Add(Me.Btn_Line2Hort)
        Me.tabPanel1.Controls.Add(Me.Btn_Line1Hort)
        Me.tabPanel1.Controls.Add(Me.Btn_GridMinorH)
        Me.tabPanel1.Controls.Add(Me.Btn_GridMajorH)
        Me.tabPanel1.Controls.Add(Me.Btn_LinRegYXLineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_HMean)
        Me.tabPanel1.Controls.Add(Me.Btn_VMean)
        Me.tabPanel1.Controls.Add(Me.Btn_Connect)
        Me.tabPanel1.Controls.Add(Me.Btn_Spline)
        Me.tabPanel1.Controls.Add(Me.Btn_MedSmooth)
        Me.tabPanel1.Controls.Add(Me.Btn_LOESS)
        Me.tabPanel1.Controls.Add(Me.Btn_PolyLine)
        Me.tabPanel1.Controls.Add(Me.Btn_CLLineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_PLLineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_ResidsFmt)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline1)
        Me.tabPanel1.Controls.Add(Me.PanelNC27)
        Me.tabPanel1.Controls.Add(Me.PanelNC17)
        Me.tabPanel1.Controls.Add(Me.PanelNC33)
        Me.tabPanel1.Controls.Add(Me.Label56)
        Me.tabPanel1.Controls.Add(Me.Label16)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline35)
        Me.tabPanel1.Controls.Add(Me.PanelNC30)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline34)
        Me.tabPanel1.Controls.Add(Me.PanelNC21)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline33)
        Me.tabPanel1.Controls.Add(Me.Label141)
        Me.tabPanel1.Controls.Add(Me.Label144)
        Me.tabPanel1.Controls.Add(Me.Btn_TopLabelShift)
        Me.tabPanel1.Controls.Add(Me.Btn_LeftLabelShift)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.tabPanel1.Controls.Add(Me.Btn_LeftRefLabShift)
        Me.tabPanel1.Controls.Add(Me.Btn_BottomRefLabShift)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendShift)
        Me.tabPanel1.Controls.Add(Me.Panel1)
        Me.tabPanel1.Controls.Add(Me.Label150)
        Me.tabPanel1.Controls.Add(Me.Label149)
        Me.tabPanel1.Controls.Add(Me.Label14)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline11)
        Me.tabPanel1.Controls.Add(Me.PanelNC9)
        Me.tabPanel1.Controls.Add(Me.Btn_BottomLabelShift)
        Me.tabPanel1.Controls.Add(Me.Combo_BottomLabel)
        Me.tabPanel1.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.tabPanel1.Controls.Add(Me.Btn_RightLabelShift)
        Me.tabPanel1.Controls.Add(Me.Combo_RightLabel)
        Me.tabPanel1.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.tabPanel1.Controls.Add(Me.Btn_RightAxisLine)
        Me.tabPanel1.Controls.Add(Me.Btn_TopAxisLine)
        Me.tabPanel1.Controls.Add(Me.Btn_RightRefLabShift)
        Me.tabPanel1.Controls.Add(Me.Btn_RightRefLabFont)
        Me.tabPanel1.Controls.Add(Me.Btn_TopRefLabShift)
        Me.tabPanel1.Controls.Add(Me.Btn_TopRefLabFont)
        Me.tabPanel1.Controls.Add(Me.Btn_RightMinorTick)
        Me.tabPanel1.Controls.Add(Me.Btn_RightMajorTick)
        Me.tabPanel1.Controls.Add(Me.Btn_BottomMinorTick)
        Me.tabPanel1.Controls.Add(Me.Btn_BottomMajorTick)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleRight2Shift)
        Me.tabPanel1.Controls.Add(Me.Combo_TitleRight2)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleRight2Font)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleRight1Shift)
        Me.tabPanel1.Controls.Add(Me.Combo_TitleRight1)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleRight1Font)
        Me.tabPanel1.Controls.Add(Me.Check_TitleRight1)
        Me.tabPanel1.Controls.Add(Me.Check_TitleRight2)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me.tabPanel1.Controls.Add(Me.Combo_TitleLeft2)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleLeft2Font)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me.tabPanel1.Controls.Add(Me.Combo_TitleLeft1)
        Me.tabPanel1.Controls.Add(Me.Btn_TitleLeft1Font)
        Me.tabPanel1.Controls.Add(Me.Check_TitleLeft1)
        Me.tabPanel1.Controls.Add(Me.Check_TitleLeft2)
        Me.tabPanel1.Controls.Add(Me.Spin_BorderTop)
        Me.tabPanel1.Controls.Add(Me.Spin_BorderBottom)
        Me.tabPanel1.Controls.Add(Me.Spin_BorderRight)
        Me.tabPanel1.Controls.Add(Me.Spin_BorderLeft)
        Me.tabPanel1.Controls.Add(Me.TabButton_12)
        Me.tabPanel1.Controls.Add(Me.PanelNC10)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline12)
        Me.tabPanel1.Controls.Add(Me.LabelNC6)
        Me.tabPanel1.Controls.Add(Me.PanelNC37)
        Me.tabPanel1.Controls.Add(Me.PanelNC32)
        Me.tabPanel1.Controls.Add(Me.PanelNC31)
        Me.tabPanel1.Controls.Add(Me.PanelNC28)
        Me.tabPanel1.Controls.Add(Me.PanelNC15)
        Me.tabPanel1.Controls.Add(Me.PanelNC8)
        Me.tabPanel1.Controls.Add(Me.PanelNC39)
        Me.tabPanel1.Controls.Add(Me.PanelNC38)
        Me.tabPanel1.Controls.Add(Me.PanelNC36)
        Me.tabPanel1.Controls.Add(Me.PanelNC26)
        Me.tabPanel1.Controls.Add(Me.PanelNC25)
        Me.tabPanel1.Controls.Add(Me.PanelNC14)
        Me.tabPanel1.Controls.Add(Me.PanelNC44)
        Me.tabPanel1.Controls.Add(Me.PanelNC42)
        Me.tabPanel1.Controls.Add(Me.PanelNC47)
        Me.tabPanel1.Controls.Add(Me.PanelNC46)
        Me.tabPanel1.Controls.Add(Me.PanelNC52)
        Me.tabPanel1.Controls.Add(Me.PanelNC51)
        Me.tabPanel1.Controls.Add(Me.PanelNC50)
        Me.tabPanel1.Controls.Add(Me.PanelNC49)
        Me.tabPanel1.Controls.Add(Me.PanelNC54)
        Me.tabPanel1.Controls.Add(Me.PanelNC53)
        Me.tabPanel1.Controls.Add(Me.PanelNC61)
        Me.tabPanel1.Controls.Add(Me.PanelNC62)
        Me.tabPanel1.Controls.Add(Me.PanelNC65)
        Me.tabPanel1.Controls.Add(Me.PanelNC64)
        Me.tabPanel1.Controls.Add(Me.PanelNC63)
        Me.tabPanel1.Controls.Add(Me.TabButton_15)
        Me.tabPanel1.Controls.Add(Me.TabButton_14)
        Me.tabPanel1.Controls.Add(Me.TabButton_13)
        Me.tabPanel1.Controls.Add(Me.PanelNC2)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline5)
        Me.tabPanel1.Controls.Add(Me.PanelNC3)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline15)
        Me.tabPanel1.Controls.Add(Me.PanelNC23)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline19)
        Me.tabPanel1.Controls.Add(Me.PanelNC48)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline22)
        Me.tabPanel1.Controls.Add(Me.PanelNC69)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline26)
        Me.tabPanel1.Controls.Add(Me.PanelNC74)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline29)
        Me.tabPanel1.Controls.Add(Me.PanelNC5)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline36)
        Me.tabPanel1.Controls.Add(Me.PanelNC77)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline37)
        Me.tabPanel1.Controls.Add(Me.TabButton_16)
        Me.tabPanel1.Controls.Add(Me.LabelNC10)
        Me.tabPanel1.Controls.Add(Me.PanelNC106)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline46)
        Me.tabPanel1.Controls.Add(Me.LabelNC11)
        Me.tabPanel1.Controls.Add(Me.LabelNC16)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline42)
        Me.tabPanel1.Controls.Add(Me.Spin_IntTransparency)
        Me.tabPanel1.Controls.Add(Me.Spin_BGTransparency)
        Me.tabPanel1.Controls.Add(Me.Label20)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline44)
        Me.tabPanel1.Controls.Add(Me.Label162)
        Me.tabPanel1.Controls.Add(Me.Label163)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline43)
        Me.tabPanel1.Controls.Add(Me.Check_LegendFrame)
        Me.tabPanel1.Controls.Add(Me.PanelNC107)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendFrame)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendTransparency)
        Me.tabPanel1.Controls.Add(Me.Label157)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendFill)
        Me.tabPanel1.Controls.Add(Me.Check_LegendFill)
        Me.tabPanel1.Controls.Add(Me.PanelNC109)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendShiftH)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendShiftV)
        Me.tabPanel1.Controls.Add(Me.Spin_DataWidth)
        Me.tabPanel1.Controls.Add(Me.Spin_DataHeight)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendMarginLeft)
        Me.tabPanel1.Controls.Add(Me.Label167)
        Me.tabPanel1.Controls.Add(Me.Panel7)
        Me.tabPanel1.Controls.Add(Me.Spin_ExNumGroups)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline50)
        Me.tabPanel1.Controls.Add(Me.Label169)
        Me.tabPanel1.Controls.Add(Me.Panel8)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline51)
        Me.tabPanel1.Controls.Add(Me.PanelNC1)
        Me.tabPanel1.Controls.Add(Me.PanelNC111)
        Me.tabPanel1.Controls.Add(Me.Radio_5)
        Me.tabPanel1.Controls.Add(Me.Radio_14)
        Me.tabPanel1.Controls.Add(Me.Radio_9)
        Me.tabPanel1.Controls.Add(Me.Radio_4)
        Me.tabPanel1.Controls.Add(Me.Radio_18)
        Me.tabPanel1.Controls.Add(Me.Radio_13)
        Me.tabPanel1.Controls.Add(Me.Radio_8)
        Me.tabPanel1.Controls.Add(Me.Radio_21)
        Me.tabPanel1.Controls.Add(Me.Radio_20)
        Me.tabPanel1.Controls.Add(Me.Radio_19)
        Me.tabPanel1.Controls.Add(Me.Radio_3)
        Me.tabPanel1.Controls.Add(Me.Radio_2)
        Me.tabPanel1.Controls.Add(Me.Radio_1)
        Me.tabPanel1.Controls.Add(Me.Radio_17)
        Me.tabPanel1.Controls.Add(Me.Radio_16)
        Me.tabPanel1.Controls.Add(Me.Radio_15)
        Me.tabPanel1.Controls.Add(Me.Radio_12)
        Me.tabPanel1.Controls.Add(Me.Radio_11)
        Me.tabPanel1.Controls.Add(Me.Radio_10)
        Me.tabPanel1.Controls.Add(Me.Radio_7)
        Me.tabPanel1.Controls.Add(Me.Radio_6)
        Me.tabPanel1.Controls.Add(Me.PanelNC115)
        Me.tabPanel1.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me.tabPanel1.Controls.Add(Me.Btn_GLabelFontI)
        Me.tabPanel1.Controls.Add(Me.TextBox_RefLineY2)
        Me.tabPanel1.Controls.Add(Me.TextBox_RefLineX2)
        Me.tabPanel1.Controls.Add(Me.TextBox_RefLineY1)
        Me.tabPanel1.Controls.Add(Me.TextBox_RefLineX1)
        Me.tabPanel1.Controls.Add(Me.Btn_RefLine)
        Me.tabPanel1.Controls.Add(Me.Btn_AddLine)
        Me.tabPanel1.Controls.Add(Me.Btn_AddComment)
        Me.tabPanel1.Controls.Add(Me.Btn_CommentFont)
        Me.tabPanel1.Controls.Add(Me.TextBox_Comment)
        Me.tabPanel1.Controls.Add(Me.TextBox_CommentLocationH)
        Me.tabPanel1.Controls.Add(Me.TextBox_CommentLocationV)
        Me.tabPanel1.Controls.Add(Me.Spin_CommentAngle)
        Me.tabPanel1.Controls.Add(Me.Spin_CommentShiftV)
        Me.tabPanel1.Controls.Add(Me.Spin_CommentShiftH)
        Me.tabPanel1.Controls.Add(Me.Btn_AddSymbol)
        Me.tabPanel1.Controls.Add(Me.TextBox_RefSymbolY)
        Me.tabPanel1.Controls.Add(Me.TextBox_RefSymbolX)
        Me.tabPanel1.Controls.Add(Me.Btn_RefSym)
        Me.tabPanel1.Controls.Add(Me.TextBox_GLabelText)
        Me.tabPanel1.Controls.Add(Me.Btn_GLabelFont)
        Me.tabPanel1.Controls.Add(Me.Btn_GLabelShiftI)
        Me.tabPanel1.Controls.Add(Me.Btn_GLabelShift)
        Me.tabPanel1.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.tabPanel1.Controls.Add(Me.Check_GLabelCustomFont)
        Me.tabPanel1.Controls.Add(Me.Check_GLabelCustomLayout)
        Me.tabPanel1.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.tabPanel1.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.tabPanel1.Controls.Add(Me.Check_TLabelCustomLayout)
        Me.tabPanel1.Controls.Add(Me.Check_TLabelCustomFont)
        Me.tabPanel1.Controls.Add(Me.DropDown_TLabelWidthSource)
        Me.tabPanel1.Controls.Add(Me.DropDown_TLabelColorSource)
        Me.tabPanel1.Controls.Add(Me.Btn_TLabelShift)
        Me.tabPanel1.Controls.Add(Me.Btn_TLabelFont)
        Me.tabPanel1.Controls.Add(Me.Spin_TLabelWidthI)
        Me.tabPanel1.Controls.Add(Me.Btn_TLabelShiftI)
        Me.tabPanel1.Controls.Add(Me.Btn_TLabelFontI)
        Me.tabPanel1.Controls.Add(Me.Spin_TLabelLengthI)
        Me.tabPanel1.Controls.Add(Me.Check_TLabelCustomLength)
        Me.tabPanel1.Controls.Add(Me.Check_TLabelCustomWidth)
        Me.tabPanel1.Controls.Add(Me.Spin_TLabelLength)
        Me.tabPanel1.Controls.Add(Me.Spin_TLabelWidth)
        Me.tabPanel1.Controls.Add(Me.Combo_TrendLineLabel)
        Me.tabPanel1.Controls.Add(Me.DropDown_VLabelColorSource)
        Me.tabPanel1.Controls.Add(Me.Btn_VLabelShift)
        Me.tabPanel1.Controls.Add(Me.Btn_VLabelFont)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline60)
        Me.tabPanel1.Controls.Add(Me.Panel16)
        Me.tabPanel1.Controls.Add(Me.Label208)
        Me.tabPanel1.Controls.Add(Me.DropDown_SLabelColorSource)
        Me.tabPanel1.Controls.Add(Me.Btn_SLabelShift)
        Me.tabPanel1.Controls.Add(Me.Btn_SLabelFont)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline63)
        Me.tabPanel1.Controls.Add(Me.PanelNC79)
        Me.tabPanel1.Controls.Add(Me.PanelNC81)
        Me.tabPanel1.Controls.Add(Me.PanelNC83)
        Me.tabPanel1.Controls.Add(Me.Spin_VLabelLengthI)
        Me.tabPanel1.Controls.Add(Me.PanelNC93)
        Me.tabPanel1.Controls.Add(Me.Spin_VLabelWidthI)
        Me.tabPanel1.Controls.Add(Me.PanelNC94)
        Me.tabPanel1.Controls.Add(Me.Btn_VLabelShiftI)
        Me.tabPanel1.Controls.Add(Me.PanelNC95)
        Me.tabPanel1.Controls.Add(Me.Btn_VLabelFontI)
        Me.tabPanel1.Controls.Add(Me.Label186)
        Me.tabPanel1.Controls.Add(Me.Check_VLabCustomLength)
        Me.tabPanel1.Controls.Add(Me.Check_VLabCustomWidth)
        Me.tabPanel1.Controls.Add(Me.Check_VLabCustomLayout)
        Me.tabPanel1.Controls.Add(Me.Check_VLabCustomFont)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline58)
        Me.tabPanel1.Controls.Add(Me.Panel11)
        Me.tabPanel1.Controls.Add(Me.PanelNC96)
        Me.tabPanel1.Controls.Add(Me.Spin_VLabelWidth)
        Me.tabPanel1.Controls.Add(Me.Label192)
        Me.tabPanel1.Controls.Add(Me.Spin_VLabelLength)
        Me.tabPanel1.Controls.Add(Me.Label193)
        Me.tabPanel1.Controls.Add(Me.LabelNC54)
        Me.tabPanel1.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline59)
        Me.tabPanel1.Controls.Add(Me.PanelNC98)
        Me.tabPanel1.Controls.Add(Me.PanelNC99)
        Me.tabPanel1.Controls.Add(Me.PanelNC102)
        Me.tabPanel1.Controls.Add(Me.Btn_SLabelShiftI)
        Me.tabPanel1.Controls.Add(Me.PanelNC119)
        Me.tabPanel1.Controls.Add(Me.Btn_SLabelFontI)
        Me.tabPanel1.Controls.Add(Me.Label205)
        Me.tabPanel1.Controls.Add(Me.Check_SLabCustomLayout)
        Me.tabPanel1.Controls.Add(Me.Check_SLabCustomFont)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline62)
        Me.tabPanel1.Controls.Add(Me.Panel14)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline61)
        Me.tabPanel1.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.tabPanel1.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.tabPanel1.Controls.Add(Me.Check_ShowByGroups)
        Me.tabPanel1.Controls.Add(Me.Radio_25)
        Me.tabPanel1.Controls.Add(Me.Radio_24)
        Me.tabPanel1.Controls.Add(Me.Radio_23)
        Me.tabPanel1.Controls.Add(Me.Radio_22)
        Me.tabPanel1.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendMarginRight)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendMarginTop)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.tabPanel1.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.tabPanel1.Controls.Add(Me.Spin_LegMargInBottom)
        Me.tabPanel1.Controls.Add(Me.Spin_LegMargInTop)
        Me.tabPanel1.Controls.Add(Me.Spin_LegMargInRight)
        Me.tabPanel1.Controls.Add(Me.Spin_LegMargInLeft)
        Me.tabPanel1.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me.tabPanel1.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.tabPanel1.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.tabPanel1.Controls.Add(Me.Check_GLabelCustomSize)
        Me.tabPanel1.Controls.Add(Me.Check_LegendNewColValue)
        Me.tabPanel1.Controls.Add(Me.Check_LegendNewColRefSym)
        Me.tabPanel1.Controls.Add(Me.Check_LegendShowGroups)
        Me.tabPanel1.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.tabPanel1.Controls.Add(Me.Check_SLabelCustomSize)
        Me.tabPanel1.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me.tabPanel1.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me.tabPanel1.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendMargSymText)
        Me.tabPanel1.Controls.Add(Me.DropDown_TLabelShowSymbols)
        Me.tabPanel1.Controls.Add(Me.DropDown_LegendLabelOrder)
        Me.tabPanel1.Controls.Add(Me.TextBox_LegendSeparator)
        Me.tabPanel1.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.tabPanel1.Controls.Add(Me.LabelNC58)
        Me.tabPanel1.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.tabPanel1.Controls.Add(Me.Check_LegendNewColGroup)
        Me.tabPanel1.Controls.Add(Me.Label231)
        Me.tabPanel1.Controls.Add(Me.PanelNC139)
        Me.tabPanel1.Controls.Add(Me.Check_LegendShowTitle2)
        Me.tabPanel1.Controls.Add(Me.PanelNC101)
        Me.tabPanel1.Controls.Add(Me.Btn_Legend2Shift)
        Me.tabPanel1.Controls.Add(Me.Combo_Legend2)
        Me.tabPanel1.Controls.Add(Me.Btn_Legend2Font)
        Me.tabPanel1.Controls.Add(Me.Check_LegendShowTitle)
        Me.tabPanel1.Controls.Add(Me.Check_LegendNewColTrend)
        Me.tabPanel1.Controls.Add(Me.PanelNC141)
        Me.tabPanel1.Controls.Add(Me.Spin_GLabVSpace)
        Me.tabPanel1.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.tabPanel1.Controls.Add(Me.PanelNC142)
        Me.tabPanel1.Controls.Add(Me.Spin_TLabVSpace)
        Me.tabPanel1.Controls.Add(Me.Check_LegendVSpaceTrend)
        Me.tabPanel1.Controls.Add(Me.PanelNC143)
        Me.tabPanel1.Controls.Add(Me.Spin_VLabVSpace)
        Me.tabPanel1.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.tabPanel1.Controls.Add(Me.PanelNC144)
        Me.tabPanel1.Controls.Add(Me.Spin_RLabVSpace)
        Me.tabPanel1.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.tabPanel1.Controls.Add(Me.Label225)
        Me.tabPanel1.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.tabPanel1.Controls.Add(Me.Label174)
        Me.tabPanel1.Controls.Add(Me.ListBox_TrendLines)
        Me.tabPanel1.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.tabPanel1.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.tabPanel1.Controls.Add(Me.ListBox_GroupLegend)
        Me.tabPanel1.Controls.Add(Me.PanelNC97)
        Me.tabPanel1.Controls.Add(Me.Label177)
        Me.tabPanel1.Controls.Add(Me.ListBox_ExtraLines)
        Me.tabPanel1.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.tabPanel1.Controls.Add(Me.ListBox_Comment)
        Me.tabPanel1.Controls.Add(Me.PanelNC72)
        Me.tabPanel1.Controls.Add(Me.PanelNC103)
        Me.tabPanel1.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me.tabPanel1.Controls.Add(Me.Check_LegendTitleGroup)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me.tabPanel1.Controls.Add(Me.PanelNC114)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendTitleLayoutTrend)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendTitleFontTrend)
        Me.tabPanel1.Controls.Add(Me.TextBox_LegendTitleTrend)
        Me.tabPanel1.Controls.Add(Me.Check_LegendTitleTrend)
        Me.tabPanel1.Controls.Add(Me.PanelNC118)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me.tabPanel1.Controls.Add(Me.TextBox_LegendTitleValue)
        Me.tabPanel1.Controls.Add(Me.Check_LegendTitleValue)
        Me.tabPanel1.Controls.Add(Me.PanelNC130)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me.tabPanel1.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me.tabPanel1.Controls.Add(Me.Check_LegendTitleRefSym)
        Me.tabPanel1.Controls.Add(Me.Btn_DataTicksBottom)
        Me.tabPanel1.Controls.Add(Me.Btn_DataTicksRight)
        Me.tabPanel1.Controls.Add(Me.PanelNC145)
        Me.tabPanel1.Controls.Add(Me.PanelNC146)
        Me.tabPanel1.Controls.Add(Me.PanelNC132)
        Me.tabPanel1.Controls.Add(Me.PanelNC138)
        Me.tabPanel1.Controls.Add(Me.PanelNC147)
        Me.tabPanel1.Controls.Add(Me.PanelNC150)
        Me.tabPanel1.Controls.Add(Me.PanelNC149)
        Me.tabPanel1.Controls.Add(Me.PanelNC148)
        Me.tabPanel1.Controls.Add(Me.Btn_DataRefLinesBottom)
        Me.tabPanel1.Controls.Add(Me.Btn_DataRefLinesRight)
        Me.tabPanel1.Controls.Add(Me.Btn_DataRefLinesTop)
        Me.tabPanel1.Controls.Add(Me.Btn_DataRefLinesLeft)
        Me.tabPanel1.Controls.Add(Me.Label9)
        Me.tabPanel1.Controls.Add(Me.PanelNC55)
        Me.tabPanel1.Controls.Add(Me.Btn_DataBarsBottom)
        Me.tabPanel1.Controls.Add(Me.PanelNC56)
        Me.tabPanel1.Controls.Add(Me.Btn_DataBarsTop)
        Me.tabPanel1.Controls.Add(Me.PanelNC151)
        Me.tabPanel1.Controls.Add(Me.Btn_DataBarsLeft)
        Me.tabPanel1.Controls.Add(Me.PanelNC152)
        Me.tabPanel1.Controls.Add(Me.Btn_DataBarsRight)
        Me.tabPanel1.Controls.Add(Me.Label10)
        Me.tabPanel1.Controls.Add(Me.Btn_BoxPlotVert)
        Me.tabPanel1.Controls.Add(Me.Btn_BoxPlotHort)
        Me.tabPanel1.Controls.Add(Me.Btn_DotPlotHort)
        Me.tabPanel1.Controls.Add(Me.Btn_DotPlotVert)
        Me.tabPanel1.Controls.Add(Me.Panel19)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline3)
        Me.tabPanel1.Controls.Add(Me.Btn_HistoHort)
        Me.tabPanel1.Controls.Add(Me.Check_HistoVert)
        Me.tabPanel1.Controls.Add(Me.Check_HistoHort)
        Me.tabPanel1.Controls.Add(Me.Btn_HistoVert)
        Me.tabPanel1.Controls.Add(Me.PanelNC12)
        Me.tabPanel1.Controls.Add(Me.PanelNC6)
        Me.tabPanel1.Controls.Add(Me.PanelNC58)
        Me.tabPanel1.Controls.Add(Me.PanelNC57)
        Me.tabPanel1.Controls.Add(Me.PanelNC60)
        Me.tabPanel1.Controls.Add(Me.PanelNC59)
        Me.tabPanel1.Controls.Add(Me.PanelNC155)
        Me.tabPanel1.Controls.Add(Me.Btn_DTraceHort)
        Me.tabPanel1.Controls.Add(Me.PanelNC156)
        Me.tabPanel1.Controls.Add(Me.Btn_DTraceVert)
        Me.tabPanel1.Controls.Add(Me.Check_DTraceVert)
        Me.tabPanel1.Controls.Add(Me.Check_DTraceHort)
        Me.tabPanel1.Controls.Add(Me.Panel21)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline7)
        Me.tabPanel1.Controls.Add(Me.Btn_OrderDownVert)
        Me.tabPanel1.Controls.Add(Me.Btn_OrderUpVert)
        Me.tabPanel1.Controls.Add(Me.ListBox_BorderOrderVert)
        Me.tabPanel1.Controls.Add(Me.LabelNC37)
        Me.tabPanel1.Controls.Add(Me.LabelNC39)
        Me.tabPanel1.Controls.Add(Me.Btn_OrderDownHort)
        Me.tabPanel1.Controls.Add(Me.Btn_OrderUpHort)
        Me.tabPanel1.Controls.Add(Me.ListBox_BorderOrderHort)
        Me.tabPanel1.Controls.Add(Me.Label6)
        Me.tabPanel1.Controls.Add(Me.Btn_PetalLine)
        Me.tabPanel1.Controls.Add(Me.Spin_SunXBins)
        Me.tabPanel1.Controls.Add(Me.Spin_SunYBins)
        Me.tabPanel1.Controls.Add(Me.Spin_SunMaxPetals)
        Me.tabPanel1.Controls.Add(Me.Spin_SunZBins)
        Me.tabPanel1.Controls.Add(Me.Check_ShowSymbols)
        Me.tabPanel1.Controls.Add(Me.PanelNC159)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline8)
        Me.tabPanel1.Controls.Add(Me.Panel6)
        Me.tabPanel1.Controls.Add(Me.LabelNC4)
        Me.tabPanel1.Controls.Add(Me.LabelNC5)
        Me.tabPanel1.Controls.Add(Me.LabelNC7)
        Me.tabPanel1.Controls.Add(Me.LabelNC8)
        Me.tabPanel1.Controls.Add(Me.LabelNC12)
        Me.tabPanel1.Controls.Add(Me.LabelNC26)
        Me.tabPanel1.Controls.Add(Me.LabelNC42)
        Me.tabPanel1.Controls.Add(Me.LabelNC45)
        Me.tabPanel1.Controls.Add(Me.LabelNC56)
        Me.tabPanel1.Controls.Add(Me.PanelNC45)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline21)
        Me.tabPanel1.Controls.Add(Me.Label22)
        Me.tabPanel1.Controls.Add(Me.Label43)
        Me.tabPanel1.Controls.Add(Me.Label42)
        Me.tabPanel1.Controls.Add(Me.Label24)
        Me.tabPanel1.Controls.Add(Me.Label23)
        Me.tabPanel1.Controls.Add(Me.Label104)
        Me.tabPanel1.Controls.Add(Me.Btn_NumberMajorTicksX)
        Me.tabPanel1.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.tabPanel1.Controls.Add(Me.Btn_ExtendYAxis)
        Me.tabPanel1.Controls.Add(Me.Btn_ExtendXAxis)
        Me.tabPanel1.Controls.Add(Me.PanelNC4)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline2)
        Me.tabPanel1.Controls.Add(Me.LabelNC13)
        Me.tabPanel1.Controls.Add(Me.LabelNC15)
        Me.tabPanel1.Controls.Add(Me.LabelNC1)
        Me.tabPanel1.Controls.Add(Me.PanelNC16)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline13)
        Me.tabPanel1.Controls.Add(Me.LabelNC9)
        Me.tabPanel1.Controls.Add(Me.Btn_NumberMinorTicksX)
        Me.tabPanel1.Controls.Add(Me.DropDown_ScaleX)
        Me.tabPanel1.Controls.Add(Me.PanelNC41)
        Me.tabPanel1.Controls.Add(Me.Label50)
        Me.tabPanel1.Controls.Add(Me.DropDown_LogBaseX)
        Me.tabPanel1.Controls.Add(Me.DropDown_LogFormatX)
        Me.tabPanel1.Controls.Add(Me.Label153)
        Me.tabPanel1.Controls.Add(Me.LabelNC18)
        Me.tabPanel1.Controls.Add(Me.PanelNC18)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline4)
        Me.tabPanel1.Controls.Add(Me.PanelNC20)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline18)
        Me.tabPanel1.Controls.Add(Me.LabelNC17)
        Me.tabPanel1.Controls.Add(Me.DropDown_ScaleY)
        Me.tabPanel1.Controls.Add(Me.PanelNC29)
        Me.tabPanel1.Controls.Add(Me.Label47)
        Me.tabPanel1.Controls.Add(Me.DropDown_LogBaseY)
        Me.tabPanel1.Controls.Add(Me.DropDown_LogFormatY)
        Me.tabPanel1.Controls.Add(Me.Label51)
        Me.tabPanel1.Controls.Add(Me.LabelNC19)
        Me.tabPanel1.Controls.Add(Me.LabelNC20)
        Me.tabPanel1.Controls.Add(Me.LabelNC21)
        Me.tabPanel1.Controls.Add(Me.PanelNC43)
        Me.tabPanel1.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline20)
        Me.tabPanel1.Controls.Add(Me.HeadingLine1)
        Me.tabPanel1.Controls.Add(Me.Panel17)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline16)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendOrderDown)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendOrderUp)
        Me.tabPanel1.Controls.Add(Me.Label107)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.tabPanel1.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.tabPanel1.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.tabPanel1.Controls.Add(Me.Btn_DeleteLine)
        Me.tabPanel1.Controls.Add(Me.Btn_DeleteSymbol)
        Me.tabPanel1.Controls.Add(Me.Btn_DeleteComment)
        Me.tabPanel1.Controls.Add(Me.PanelNC66)
        Me.tabPanel1.Controls.Add(Me.Btn_PaintDown)
        Me.tabPanel1.Controls.Add(Me.Btn_PaintUp)
        Me.tabPanel1.Controls.Add(Me.ListBox_DrawOrder)
        Me.tabPanel1.Controls.Add(Me.Label111)
        Me.tabPanel1.Controls.Add(Me.HeadingLine4)
        Me.tabPanel1.Controls.Add(Me.Btn_PaintLast)
        Me.tabPanel1.Controls.Add(Me.Btn_PaintFirst)
        Me.tabPanel1.Controls.Add(Me.Label108)
        Me.tabPanel1.Controls.Add(Me.Combo_XAxisMax)
        Me.tabPanel1.Controls.Add(Me.Combo_XAxisMin)
        Me.tabPanel1.Controls.Add(Me.Combo_YAxisMax)
        Me.tabPanel1.Controls.Add(Me.Combo_YAxisMin)
        Me.tabPanel1.Controls.Add(Me.Combo_XLineMax)
        Me.tabPanel1.Controls.Add(Me.Combo_XLineMin)
        Me.tabPanel1.Controls.Add(Me.Combo_YLineMax)
        Me.tabPanel1.Controls.Add(Me.Combo_YLineMin)
        Me.tabPanel1.Controls.Add(Me.Combo_YCrossesXLeft)
        Me.tabPanel1.Controls.Add(Me.Combo_YCrossesXRight)
        Me.tabPanel1.Controls.Add(Me.Combo_XCrossesYTop)
        Me.tabPanel1.Controls.Add(Me.Combo_XCrossesYBottom)
        Me.tabPanel1.Controls.Add(Me.Combo_XGrid2)
        Me.tabPanel1.Controls.Add(Me.Combo_YGrid2)
        Me.tabPanel1.Controls.Add(Me.Combo_YGrid1)
        Me.tabPanel1.Controls.Add(Me.Combo_XGrid1)
        Me.tabPanel1.Controls.Add(Me.LabelNC23)
        Me.tabPanel1.Controls.Add(Me.LabelNC22)
        Me.tabPanel1.Controls.Add(Me.LabelNC24)
        Me.tabPanel1.Controls.Add(Me.LabelNC27)
        Me.tabPanel1.Controls.Add(Me.LabelNC25)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline6)
        Me.tabPanel1.Controls.Add(Me.Check_ExXIntsOnly)
        Me.tabPanel1.Controls.Add(Me.Check_ExYIntsOnly)
        Me.tabPanel1.Controls.Add(Me.LabelNC32)
        Me.tabPanel1.Controls.Add(Me.Spin_ExNumPoints)
        Me.tabPanel1.Controls.Add(Me.LabelNC35)
        Me.tabPanel1.Controls.Add(Me.Combo_ExXMax)
        Me.tabPanel1.Controls.Add(Me.LabelNC36)
        Me.tabPanel1.Controls.Add(Me.Combo_ExXMin)
        Me.tabPanel1.Controls.Add(Me.LabelNC52)
        Me.tabPanel1.Controls.Add(Me.Combo_ExYMax)
        Me.tabPanel1.Controls.Add(Me.LabelNC60)
        Me.tabPanel1.Controls.Add(Me.Combo_ExYMin)
        Me.tabPanel1.Controls.Add(Me.PanelNC24)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline9)
        Me.tabPanel1.Controls.Add(Me.Btn_ExNewData)
        Me.tabPanel1.Controls.Add(Me.PanelNC67)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline10)
        Me.tabPanel1.Controls.Add(Me.Check_BackgroundFrame)
        Me.tabPanel1.Controls.Add(Me.PanelNC68)
        Me.tabPanel1.Controls.Add(Me.Btn_BackgroundFrame)
        Me.tabPanel1.Controls.Add(Me.PanelNC70)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline30)
        Me.tabPanel1.Controls.Add(Me.Check_BackgroundFill)
        Me.tabPanel1.Controls.Add(Me.PanelNC80)
        Me.tabPanel1.Controls.Add(Me.LabelNC33)
        Me.tabPanel1.Controls.Add(Me.Check_InteriorFill)
        Me.tabPanel1.Controls.Add(Me.PanelNC71)
        Me.tabPanel1.Controls.Add(Me.PanelBlueBorder4)
        Me.tabPanel1.Controls.Add(Me.PanelNC104)
        Me.tabPanel1.Controls.Add(Me.Panel_PicBox)
        Me.tabPanel1.Controls.Add(Me.Check_ExActualSize)
        Me.tabPanel1.Controls.Add(Me.Btn_ExHide)
        Me.tabPanel1.Controls.Add(Me.PanelNC108)
        Me.tabPanel1.Controls.Add(Me.PanelBlueBorder6)
        Me.tabPanel1.Controls.Add(Me.PanelNC105)
        Me.tabPanel1.Controls.Add(Me.Btn_Detach)
        Me.tabPanel1.Controls.Add(Me.DropDown_ShowLegend)
        Me.tabPanel1.Controls.Add(Me.RichTextBox_Notes)
        Me.tabPanel1.Controls.Add(Me.Panel_Help)
        Me.tabPanel1.Controls.Add(Me.Btn_Help)
        Me.tabPanel1.Controls.Add(Me.Btn_Symbols)
        Me.tabPanel1.Controls.Add(Me.Panel_Symbols)
        Me.tabPanel1.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.tabPanel1.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.tabPanel1.Controls.Add(Me.Btn_TopRefLabFormat)
        Me.tabPanel1.Controls.Add(Me.Btn_BottomRefLabFormat)
        Me.tabPanel1.Controls.Add(Me.Btn_ConBandLineFmt)
        Me.tabPanel1.Controls.Add(Me.Check_ConBandLine)
        Me.tabPanel1.Controls.Add(Me.Btn_OrthReg)
        Me.tabPanel1.Controls.Add(Me.Check_OrthReg)
        Me.tabPanel1.Controls.Add(Me.Btn_LinRegXY)
        Me.tabPanel1.Controls.Add(Me.Check_LinRegXY)
        Me.tabPanel1.Controls.Add(Me.Btn_ProbEllipLineFmt)
        Me.tabPanel1.Controls.Add(Me.Check_ProbEllipLine)
        Me.tabPanel1.Controls.Add(Me.Btn_ProbEllipFillFmt)
        Me.tabPanel1.Controls.Add(Me.Check_ProbEllipFill)
        Me.tabPanel1.Controls.Add(Me.Btn_ConBandFillFmt)
        Me.tabPanel1.Controls.Add(Me.Check_ConBandFill)
        Me.tabPanel1.Controls.Add(Me.Btn_PLFillFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_CLFillFmt)
        Me.tabPanel1.Controls.Add(Me.Check_CLFill)
        Me.tabPanel1.Controls.Add(Me.Check_PLFill)
        Me.tabPanel1.Controls.Add(Me.PanelNC22)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline23)
        Me.tabPanel1.Controls.Add(Me.Spin_AlphaPL)
        Me.tabPanel1.Controls.Add(Me.Spin_NumCalc)
        Me.tabPanel1.Controls.Add(Me.Label8)
        Me.tabPanel1.Controls.Add(Me.Spin_AlphaCL)
        Me.tabPanel1.Controls.Add(Me.Spin_AlphaConBand)
        Me.tabPanel1.Controls.Add(Me.Spin_AlphaProbEllip)
        Me.tabPanel1.Controls.Add(Me.LabelNC74)
        Me.tabPanel1.Controls.Add(Me.Btn_RobRegQ)
        Me.tabPanel1.Controls.Add(Me.Check_RobRegM)
        Me.tabPanel1.Controls.Add(Me.Check_RobRegQ)
        Me.tabPanel1.Controls.Add(Me.Btn_RobRegM)
        Me.tabPanel1.Controls.Add(Me.Spin_PolyOrder)
        Me.tabPanel1.Controls.Add(Me.LabelNC68)
        Me.tabPanel1.Controls.Add(Me.LabelNC63)
        Me.tabPanel1.Controls.Add(Me.DropDown_ConnectionOrder)
        Me.tabPanel1.Controls.Add(Me.Spin_RowsInSmooth)
        Me.tabPanel1.Controls.Add(Me.Label7)
        Me.tabPanel1.Controls.Add(Me.Spin_LoessRobIter)
        Me.tabPanel1.Controls.Add(Me.Spin_CalcFracLoess)
        Me.tabPanel1.Controls.Add(Me.Spin_NumCalcLoess)
        Me.tabPanel1.Controls.Add(Me.Label11)
        Me.tabPanel1.Controls.Add(Me.Label13)
        Me.tabPanel1.Controls.Add(Me.Label15)
        Me.tabPanel1.Controls.Add(Me.PanelNC162)
        Me.tabPanel1.Controls.Add(Me.PanelNC165)
        Me.tabPanel1.Controls.Add(Me.PanelNC164)
        Me.tabPanel1.Controls.Add(Me.Label17)
        Me.tabPanel1.Controls.Add(Me.PanelNC163)
        Me.tabPanel1.Controls.Add(Me.Check_RemoveIntercept)
        Me.tabPanel1.Controls.Add(Me.PanelNC169)
        Me.tabPanel1.Controls.Add(Me.Btn_LinRegYXFillFmt)
        Me.tabPanel1.Controls.Add(Me.Check_LinRegYXFill)
        Me.tabPanel1.Controls.Add(Me.Btn_MedSmoothFill)
        Me.tabPanel1.Controls.Add(Me.Check_MedSmoothFill)
        Me.tabPanel1.Controls.Add(Me.Btn_SplineFill)
        Me.tabPanel1.Controls.Add(Me.Check_SplineFill)
        Me.tabPanel1.Controls.Add(Me.Btn_LoessFill)
        Me.tabPanel1.Controls.Add(Me.Check_LoessFill)
        Me.tabPanel1.Controls.Add(Me.Btn_PolyFill)
        Me.tabPanel1.Controls.Add(Me.Check_PolyFill)
        Me.tabPanel1.Controls.Add(Me.PanelNC173)
        Me.tabPanel1.Controls.Add(Me.PanelNC172)
        Me.tabPanel1.Controls.Add(Me.PanelNC171)
        Me.tabPanel1.Controls.Add(Me.PanelNC170)
        Me.tabPanel1.Controls.Add(Me.PanelNC174)
        Me.tabPanel1.Controls.Add(Me.Btn_ConnectFill)
        Me.tabPanel1.Controls.Add(Me.Check_ConnectFill)
        Me.tabPanel1.Controls.Add(Me.DropDown_FillToLoess)
        Me.tabPanel1.Controls.Add(Me.DropDown_FillToConnect)
        Me.tabPanel1.Controls.Add(Me.DropDown_FillToPoly)
        Me.tabPanel1.Controls.Add(Me.DropDown_FillToLinReg)
        Me.tabPanel1.Controls.Add(Me.DropDown_FillToMedSmooth)
        Me.tabPanel1.Controls.Add(Me.DropDown_FillToSpline)
        Me.tabPanel1.Controls.Add(Me.Spin_LoessPolyOrder)
        Me.tabPanel1.Controls.Add(Me.Spin_SplineDerivatives)
        Me.tabPanel1.Controls.Add(Me.Panel_RefLineSingle)
        Me.tabPanel1.Controls.Add(Me.Btn_Line45)
        Me.tabPanel1.Controls.Add(Me.Check_Line45)
        Me.tabPanel1.Controls.Add(Me.DropDown_Line45Fill)
        Me.tabPanel1.Controls.Add(Me.Check_Line45Fill)
        Me.tabPanel1.Controls.Add(Me.Btn_Line45Fill)
        Me.tabPanel1.Controls.Add(Me.Spin_Line45FillTransparency)
        Me.tabPanel1.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.tabPanel1.Controls.Add(Me.Btn_DataLabelLayout)
        Me.tabPanel1.Controls.Add(Me.Btn_DataLabelFont)
        Me.tabPanel1.Controls.Add(Me.Check_DataLabels)
        Me.tabPanel1.Controls.Add(Me.Check_DataLabelSizeOverride)
        Me.tabPanel1.Controls.Add(Me.Check_DataLabelColorOverride)
        Me.tabPanel1.Controls.Add(Me.Check_CancelInteractive)
        Me.tabPanel1.Controls.Add(Me.Btn_UpperCILineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_DiffLineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_UpperLineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_LowerCILineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_LowerLineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_DiffCILineFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_LowerCIFillFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_DiffCIFillFmt)
        Me.tabPanel1.Controls.Add(Me.Btn_UpperCIFillFmt)
        Me.tabPanel1.Controls.Add(Me.Check_UpperCIFill)
        Me.tabPanel1.Controls.Add(Me.Check_LowerCILine)
        Me.tabPanel1.Controls.Add(Me.Check_DiffCIFill)
        Me.tabPanel1.Controls.Add(Me.Check_LowerCIFill)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline45)
        Me.tabPanel1.Controls.Add(Me.Check_UpperLine)
        Me.tabPanel1.Controls.Add(Me.Check_UpperCILine)
        Me.tabPanel1.Controls.Add(Me.Check_LowerLine)
        Me.tabPanel1.Controls.Add(Me.Check_DiffLine)
        Me.tabPanel1.Controls.Add(Me.Check_DiffCILine)
        Me.tabPanel1.Controls.Add(Me.Btn_LimitsFillFmt)
        Me.tabPanel1.Controls.Add(Me.Check_LimitsFill)
        Me.tabPanel1.Controls.Add(Me.Check_CombineGroups)
        Me.tabPanel1.Controls.Add(Me.btnLegendTitleFontRefSym)
        Me.tabPanel1.Controls.Add(Me.textBoxLegendTitleRefSym)
        Me.tabPanel1.Controls.Add(Me.checkLegendTitleRefSym)
        Me.tabPanel1.Controls.Add(Me.btnDataTicksBottom)
        Me.tabPanel1.Controls.Add(Me.btnDataTicksRight)
        Me.tabPanel1.Controls.Add(Me.btnDataRefLinesBottom)
        Me.tabPanel1.Controls.Add(Me.btnDataRefLinesRight)
        Me.tabPanel1.Controls.Add(Me.btnDataRefLinesTop)
        Me.tabPanel1.Controls.Add(Me.btnDataRefLinesLeft)
        Me.tabPanel1.Controls.Add(Me.btnDataBarsBottom)
        Me.tabPanel1.Controls.Add(Me.btnDataBarsTop)
        Me.tabPanel1.Controls.Add(Me.btnDataBarsLeft)
        Me.tabPanel1.Controls.Add(Me.btnDataBarsRight)
        Me.tabPanel1.Controls.Add(Me.btnBoxPlotVert)
        Me.tabPanel1.Controls.Add(Me.btnBoxPlotHort)
        Me.tabPanel1.Controls.Add(Me.btnDotPlotHort)
        Me.tabPanel1.Controls.Add(Me.btnDotPlotVert)
        Me.tabPanel1.Controls.Add(Me.btnHistoHort)
        Me.tabPanel1.Controls.Add(Me.checkHistoVert)
        Me.tabPanel1.Controls.Add(Me.checkHistoHort)
        Me.tabPanel1.Controls.Add(Me.btnHistoVert)
        Me.tabPanel1.Controls.Add(Me.btnDTraceHort)
        Me.tabPanel1.Controls.Add(Me.btnDTraceVert)
        Me.tabPanel1.Controls.Add(Me.checkDTraceVert)
        Me.tabPanel1.Controls.Add(Me.checkDTraceHort)
        Me.tabPanel1.Controls.Add(Me.btnOrderDownVert)
        Me.tabPanel1.Controls.Add(Me.btnOrderUpVert)
        Me.tabPanel1.Controls.Add(Me.listBoxBorderOrderVert)
        Me.tabPanel1.Controls.Add(Me.checkMinorTicksBottom)
        Me.tabPanel1.Controls.Add(Me.checkMinorTicksTop)
        Me.tabPanel1.Controls.Add(Me.checkTopLabel)
        Me.tabPanel1.Controls.Add(Me.btnLeftAxisLine)
        Me.tabPanel1.Controls.Add(Me.btnBottomAxisLine)
        Me.tabPanel1.Controls.Add(Me.btnLine2Vert)
        Me.tabPanel1.Controls.Add(Me.btnLine1Vert)
        Me.tabPanel1.Controls.Add(Me.btnGridMinorV)
        Me.tabPanel1.Controls.Add(Me.btnGridMajorV)
        Me.tabPanel1.Controls.Add(Me.btnLine2Hort)
        Me.tabPanel1.Controls.Add(Me.btnLine1Hort)
        Me.tabPanel1.Controls.Add(Me.btnGridMinorH)
        Me.tabPanel1.Controls.Add(Me.btnGridMajorH)
        Me.tabPanel1.Controls.Add(Me.btnLinRegYxLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnHMean)
        Me.tabPanel1.Controls.Add(Me.btnVMean)
        Me.tabPanel1.Controls.Add(Me.btnConnect)
        Me.tabPanel1.Controls.Add(Me.btnSpline)
        Me.tabPanel1.Controls.Add(Me.btnMedSmooth)
        Me.tabPanel1.Controls.Add(Me.btnLoess)
        Me.tabPanel1.Controls.Add(Me.btnPolyLine)
        Me.tabPanel1.Controls.Add(Me.btnClLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnPlLineFmt)
        Me.tabPanel1.Controls.Add(Me.btnResidsFmt)
        Me.tabPanel1.Controls.Add(Me.btnTopLabelShift)
        Me.tabPanel1.Controls.Add(Me.btnLeftLabelShift)
        Me.tabPanel1.Controls.Add(Me.btnTitleBottom2Shift)
        Me.tabPanel1.Controls.Add(Me.btnTitleTop1Shift)
        Me.tabPanel1.Controls.Add(Me.btnTitleBottom1Shift)
        Me.tabPanel1.Controls.Add(Me.btnTitleTop2Shift)
        Me.tabPanel1.Controls.Add(Me.btnLeftRefLabShift)
        Me.tabPanel1.Controls.Add(Me.btnBottomRefLabShift)
        Me.tabPanel1.Controls.Add(Me.btnLegendShift)
        Me.tabPanel1.Controls.Add(Me.btnBottomLabelShift)
        Me.tabPanel1.Controls.Add(Me.comboYGrid2)
        Me.tabPanel1.Controls.Add(Me.comboYGrid1)
        Me.tabPanel1.Controls.Add(Me.comboXGrid1)
        Me.tabPanel1.Controls.Add(Me.checkExXIntsOnly)
        Me.tabPanel1.Controls.Add(Me.checkExYIntsOnly)
        Me.tabPanel1.Controls.Add(Me.spinExNumPoints)
        Me.tabPanel1.Controls.Add(Me.comboExXMax)
        Me.tabPanel1.Controls.Add(Me.comboExXMin)
        Me.tabPanel1.Controls.Add(Me.comboExYMax)
        Me.tabPanel1.Controls.Add(Me.comboExYMin)
        Me.tabPanel1.Controls.Add(Me.btnExNewData)
        Me.tabPanel1.Controls.Add(Me.checkBackgroundFrame)
        Me.tabPanel1.Controls.Add(Me.btnBackgroundFrame)
        Me.tabPanel1.Controls.Add(Me.checkBackgroundFill)
        Me.tabPanel1.Controls.Add(Me.checkInteriorFill)
        Me.tabPanel1.Controls.Add(Me.panelPicBox)
        Me.tabPanel1.Controls.Add(Me.checkExActualSize)
        Me.tabPanel1.Controls.Add(Me.btnExHide)
        Me.tabPanel1.Controls.Add(Me.tabButton16)
        Me.tabPanel1.Controls.Add(Me.spinIntTransparency)
        Me.tabPanel1.Controls.Add(Me.spinBgTransparency)
        Me.tabPanel1.Controls.Add(Me.checkLegendFrame)
        Me.tabPanel1.Controls.Add(Me.btnLegendFrame)
        Me.tabPanel1.Controls.Add(Me.spinLegendTransparency)
        Me.tabPanel1.Controls.Add(Me.btnLegendFill)
        Me.tabPanel1.Controls.Add(Me.checkLegendFill)
        Me.tabPanel1.Controls.Add(Me.spinLegendShiftH)
        Me.tabPanel1.Controls.Add(Me.spinLegendShiftV)
        Me.tabPanel1.Controls.Add(Me.spinDataWidth)
        Me.tabPanel1.Controls.Add(Me.spinDataHeight)
        Me.tabPanel1.Controls.Add(Me.Button11)
        Me.tabPanel1.Controls.Add(Me.CheckBox01)
        Me.tabPanel1.Controls.Add(Me.Button01)
        Me.tabPanel1.Controls.Add(Me.Button02)
        Me.tabPanel1.Controls.Add(Me.CheckBox02)
        Me.tabPanel1.Controls.Add(Me.CheckBox03)
        Me.tabPanel1.Controls.Add(Me.Panel01)
        Me.tabPanel1.Controls.Add(Me.HeadingUnderline01)
        Me.tabPanel1.Controls.Add(Me.SpinBox01)
        Me.tabPanel1.Controls.Add(Me.SpinBox02)
        Me.tabPanel1.Controls.Add(Me.Label01)
        Me.tabPanel1.Controls.Add(Me.SpinBox03)
        Me.tabPanel1.Controls.Add(Me.SpinBox04)
        Me.tabPanel1.Controls.Add(Me.SpinBox05)
        Me.tabPanel1.Controls.Add(Me.Label02)
        Me.tabPanel1.Controls.Add(Me.Button03)
        Me.tabPanel1.Controls.Add(Me.CheckBox04)
        Me.tabPanel1.Controls.Add(Me.CheckBox05)
        Me.tabPanel1.Controls.Add(Me.Button04)
        Me.tabPanel1.Controls.Add(Me.SpinBox06)
        Me.tabPanel1.Controls.Add(Me.Label03)
        Me.tabPanel1.Controls.Add(Me.Label04)
        Me.tabPanel1.Controls.Add(Me.ComboBox01)
        Me.tabPanel1.Controls.Add(Me.SpinBox07)
        Me.tabPanel1.Controls.Add(Me.Label05)
        Me.tabPanel1.Controls.Add(Me.SpinBox08)
        Me.tabPanel1.Controls.Add(Me.SpinBox09)
        Me.tabPanel1.Controls.Add(Me.SpinBox10)
        Me.tabPanel1.Controls.Add(Me.Label06)
        Me.tabPanel1.Controls.Add(Me.Label07)
        Me.tabPanel1.Controls.Add(Me.Label08)
        Me.tabPanel1.Controls.Add(Me.Panel02)
        Me.tabPanel1.Controls.Add(Me.Panel03)
        Me.tabPanel1.Controls.Add(Me.Panel04)
        Me.tabPanel1.Controls.Add(Me.Label09)
        Me.tabPanel1.Controls.Add(Me.Panel05)
        Me.tabPanel1.Controls.Add(Me.CheckBox06)
        Me.tabPanel1.Controls.Add(Me.Panel06)
        Me.tabPanel1.Controls.Add(Me.Button05)
        Me.tabPanel1.Controls.Add(Me.CheckBox07)
        Me.tabPanel1.Controls.Add(Me.Button06)
        Me.tabPanel1.Controls.Add(Me.CheckBox08)
        Me.tabPanel1.Controls.Add(Me.Button07)
        Me.tabPanel1.Controls.Add(Me.CheckBox09)
        Me.tabPanel1.Controls.Add(Me.Button08)
        Me.tabPanel1.Controls.Add(Me.CheckBox10)
        Me.tabPanel1.Controls.Add(Me.Button09)
        Me.tabPanel1.Controls.Add(Me.CheckBox11)
        Me.tabPanel1.Controls.Add(Me.Panel07)
        Me.tabPanel1.Controls.Add(Me.Panel08)
        Me.tabPanel1.Controls.Add(Me.Panel09)
        Me.tabPanel1.Controls.Add(Me.CheckBox12)
        Me.tabPanel1.Controls.Add(Me.ScaleSpinBox)
        Me.tabPanel1.Controls.Add(Me.TitleLabel)
        Me.tabPanel1.Controls.Add(Me.PlotPanel)
        Me.tabPanel1.Controls.Add(Me.AxisSpinBox)
        Me.tabPanel1.Controls.Add(Me.MainHeadingUnderline)
        Me.tabPanel1.Controls.Add(Me.SubtitleLabel)
        Me.tabPanel1.Controls.Add(Me.LegendPanel)
        Me.tabPanel1.Controls.Add(Me.SubHeadingUnderline)
        Me.tabPanel1.Controls.Add(Me.ControlPanel)
        Me.tabPanel1.Controls.Add(Me.FooterPanel)
        Me.tabPanel1.Controls.Add(Me.RadioLinear)
        Me.tabPanel1.Controls.Add(Me.RadioLog)
        Me.tabPanel1.Controls.Add(Me.RadioDate)
        Me.tabPanel1.Controls.Add(Me.RadioScatter)
        Me.tabPanel1.Controls.Add(Me.RadioLine)
        Me.tabPanel1.Controls.Add(Me.RadioBar)
        Me.tabPanel1.Controls.Add(Me.RadioArea)
        Me.tabPanel1.Controls.Add(Me.RadioPie)
        Me.tabPanel1.Controls.Add(Me.RadioStep)
        Me.tabPanel1.Controls.Add(Me.RadioBubble)
        Me.tabPanel1.Controls.Add(Me.RadioDot)
        Me.tabPanel1.Controls.Add(Me.RadioRegression)
        Me.tabPanel1.Controls.Add(Me.RadioSmooth)
        Me.tabPanel1.Controls.Add(Me.RadioHistogram)
        Me.tabPanel1.Controls.Add(Me.RadioBox)
        Me.tabPanel1.Controls.Add(Me.RadioViolin)
        Me.tabPanel1.Controls.Add(Me.RadioRose)
        Me.tabPanel1.Controls.Add(Me.RadioCandle)
        Me.tabPanel1.Controls.Add(Me.RadioFunnel)
        Me.tabPanel1.Controls.Add(Me.RadioRadar)
        Me.tabPanel1.Controls.Add(Me.RadioContour)
        Me.tabPanel1.Controls.Add(Me.ToolbarPanel)
        Me.tabPanel1.Controls.Add(Me.MarginSpinBox)
        Me.tabPanel1.Controls.Add(Me.checkDataBarsRight)
        Me.tabPanel1.Controls.Add(Me.checkDataBarsTop)
        Me.tabPanel1.Controls.Add(Me.checkDataBarsBottom)
        Me.tabPanel1.Controls.Add(Me.checkDataTicksLeft)
        Me.tabPanel1.Controls.Add(Me.checkDataLinesLeft)
        Me.tabPanel1.Controls.Add(Me.checkDataLinesTop)
        Me.tabPanel1.Controls.Add(Me.checkDotPlotHort)
        Me.tabPanel1.Controls.Add(Me.checkDotPlotVert)
        Me.tabPanel1.Controls.Add(Me.checkHMean)
        Me.tabPanel1.Controls.Add(Me.checkVMean)
        Me.tabPanel1.Controls.Add(Me.checkDataLinesRight)
        Me.tabPanel1.Controls.Add(Me.checkDataLinesBottom)
        Me.tabPanel1.Controls.Add(Me.btnLeftAxisLabelFont)
        Me.tabPanel1.Controls.Add(Me.comboLeftLabel)
        Me.tabPanel1.Controls.Add(Me.btnTopAxisLabelFont)
        Me.tabPanel1.Controls.Add(Me.comboTopLabel)
        Me.tabPanel1.Controls.Add(Me.checkBottomLabel)
        Me.tabPanel1.Controls.Add(Me.checkRightLabel)
        Me.tabPanel1.Controls.Add(Me.checkLeftLabel)
        Me.tabPanel1.Controls.Add(Me.checkRightLine)
        Me.tabPanel1.Controls.Add(Me.checkLeftLine)
        Me.tabPanel1.Controls.Add(Me.btnTopMinorTick)
        Me.tabPanel1.Controls.Add(Me.btnTopMajorTick)
        Me.tabPanel1.Controls.Add(Me.btnLeftMajorTick)
        Me.tabPanel1.Controls.Add(Me.btnLeftMinorTick)
        Me.tabPanel1.Controls.Add(Me.btnLeftRefLabFont)
        Me.tabPanel1.Controls.Add(Me.btnBottomRefLabFont)
        Me.tabPanel1.Controls.Add(Me.btnDataTicksTop)
        Me.tabPanel1.Controls.Add(Me.checkDataTicksTop)
        Me.tabPanel1.Controls.Add(Me.btnDataTicksLeft)
        Me.tabPanel1.Controls.Add(Me.checkDataTicksRight)
        Me.tabPanel1.Controls.Add(Me.checkDataTicksBottom)
        Me.tabPanel1.Controls.Add(Me.tabButton11)
        Me.tabPanel1.Controls.Add(Me.checkMajorTicksRight)
        Me.tabPanel1.Controls.Add(Me.checkMajorTicksLeft)
        Me.tabPanel1.Controls.Add(Me.checkMinorTicksRight)
        Me.tabPanel1.Controls.Add(Me.checkMinorTicksLeft)
        Me.tabPanel1.Controls.Add(Me.checkTickLabelsRight)
        Me.tabPanel1.Controls.Add(Me.checkTickLabelsLeft)
        Me.tabPanel1.Controls.Add(Me.checkBottomLine)
        Me.tabPanel1.Controls.Add(Me.checkTopLine)
        Me.tabPanel1.Controls.Add(Me.checkTickLabelsBottom)
        Me.tabPanel1.Controls.Add(Me.checkTickLabelsTop)
        Me.tabPanel1.Controls.Add(Me.checkMajorTicksBottom)
        Me.tabPanel1.Controls.Add(Me.checkMajorTicksTop)
        Me.tabPanel1.Controls.Add(Me.ApplyButtonAlt)
        Me.tabPanel1.Controls.Add(Me.AxisY1LineColorBtn)
        Me.tabPanel1.Controls.Add(Me.AxisY1RtLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.AxisY2LineColorBtn)
        Me.tabPanel1.Controls.Add(Me.BgFillBtn)
        Me.tabPanel1.Controls.Add(Me.BgLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.BoxXLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.bPlotSplit)
        Me.tabPanel1.Controls.Add(Me.BrowseButtonAlt)
        Me.tabPanel1.Controls.Add(Me.Button10Alt)
        Me.tabPanel1.Controls.Add(Me.Button10Extra)
        Me.tabPanel1.Controls.Add(Me.Button110)
        Me.tabPanel1.Controls.Add(Me.Button111)
        Me.tabPanel1.Controls.Add(Me.Button11Alt)
        Me.tabPanel1.Controls.Add(Me.Button12)
        Me.tabPanel1.Controls.Add(Me.Button122)
        Me.tabPanel1.Controls.Add(Me.Button12Alt)
        Me.tabPanel1.Controls.Add(Me.Button13)
        Me.tabPanel1.Controls.Add(Me.Button13Alt)
        Me.tabPanel1.Controls.Add(Me.Button14)
        Me.tabPanel1.Controls.Add(Me.Button14Alt)
        Me.tabPanel1.Controls.Add(Me.Button15)
        Me.tabPanel1.Controls.Add(Me.Button15Alt)
        Me.tabPanel1.Controls.Add(Me.Button16)
        Me.tabPanel1.Controls.Add(Me.Button162)
        Me.tabPanel1.Controls.Add(Me.Button16Alt)
        Me.tabPanel1.Controls.Add(Me.Button17)
        Me.tabPanel1.Controls.Add(Me.Button17Alt)
        Me.tabPanel1.Controls.Add(Me.Button18)
        Me.tabPanel1.Controls.Add(Me.Button182)
        Me.tabPanel1.Controls.Add(Me.Button18Alt)
        Me.tabPanel1.Controls.Add(Me.Button19)
        Me.tabPanel1.Controls.Add(Me.Button19Alt)
        Me.tabPanel1.Controls.Add(Me.Button1Alt)
        Me.tabPanel1.Controls.Add(Me.Button2)
        Me.tabPanel1.Controls.Add(Me.Button20)
        Me.tabPanel1.Controls.Add(Me.Button20Alt)
        Me.tabPanel1.Controls.Add(Me.Button21)
        Me.tabPanel1.Controls.Add(Me.Button21Alt)
        Me.tabPanel1.Controls.Add(Me.Button22)
        Me.tabPanel1.Controls.Add(Me.Button22Alt)
        Me.tabPanel1.Controls.Add(Me.Button23)
        Me.tabPanel1.Controls.Add(Me.Button24)
        Me.tabPanel1.Controls.Add(Me.Button26)
        Me.tabPanel1.Controls.Add(Me.Button27)
        Me.tabPanel1.Controls.Add(Me.Button28)
        Me.tabPanel1.Controls.Add(Me.Button29)
        Me.tabPanel1.Controls.Add(Me.Button2Alt)
        Me.tabPanel1.Controls.Add(Me.Button3)
        Me.tabPanel1.Controls.Add(Me.Button30)
        Me.tabPanel1.Controls.Add(Me.Button31)
        Me.tabPanel1.Controls.Add(Me.Button32)
        Me.tabPanel1.Controls.Add(Me.Button322)
        Me.tabPanel1.Controls.Add(Me.Button32Alt)
        Me.tabPanel1.Controls.Add(Me.Button33)
        Me.tabPanel1.Controls.Add(Me.Button34)
        Me.tabPanel1.Controls.Add(Me.Button35)
        Me.tabPanel1.Controls.Add(Me.Button3Alt)
        Me.tabPanel1.Controls.Add(Me.Button4)
        Me.tabPanel1.Controls.Add(Me.Button42)
        Me.tabPanel1.Controls.Add(Me.Button42Alt)
        Me.tabPanel1.Controls.Add(Me.Button43)
        Me.tabPanel1.Controls.Add(Me.Button44)
        Me.tabPanel1.Controls.Add(Me.Button46)
        Me.tabPanel1.Controls.Add(Me.Button4Alt)
        Me.tabPanel1.Controls.Add(Me.Button5)
        Me.tabPanel1.Controls.Add(Me.Button52)
        Me.tabPanel1.Controls.Add(Me.Button52Alt)
        Me.tabPanel1.Controls.Add(Me.Button53)
        Me.tabPanel1.Controls.Add(Me.Button54)
        Me.tabPanel1.Controls.Add(Me.Button55)
        Me.tabPanel1.Controls.Add(Me.Button56)
        Me.tabPanel1.Controls.Add(Me.Button5Alt)
        Me.tabPanel1.Controls.Add(Me.Button6)
        Me.tabPanel1.Controls.Add(Me.Button62)
        Me.tabPanel1.Controls.Add(Me.Button63)
        Me.tabPanel1.Controls.Add(Me.Button64)
        Me.tabPanel1.Controls.Add(Me.Button66)
        Me.tabPanel1.Controls.Add(Me.Button6Alt)
        Me.tabPanel1.Controls.Add(Me.Button7)
        Me.tabPanel1.Controls.Add(Me.Button72)
        Me.tabPanel1.Controls.Add(Me.Button73)
        Me.tabPanel1.Controls.Add(Me.Button74)
        Me.tabPanel1.Controls.Add(Me.Button7Alt)
        Me.tabPanel1.Controls.Add(Me.Button8)
        Me.tabPanel1.Controls.Add(Me.Button82)
        Me.tabPanel1.Controls.Add(Me.Button822)
        Me.tabPanel1.Controls.Add(Me.Button83)
        Me.tabPanel1.Controls.Add(Me.Button84)
        Me.tabPanel1.Controls.Add(Me.Button85)
        Me.tabPanel1.Controls.Add(Me.Button86)
        Me.tabPanel1.Controls.Add(Me.Button862)
        Me.tabPanel1.Controls.Add(Me.Button87)
        Me.tabPanel1.Controls.Add(Me.Button88)
        Me.tabPanel1.Controls.Add(Me.Button8Alt)
        Me.tabPanel1.Controls.Add(Me.Button9)
        Me.tabPanel1.Controls.Add(Me.Button90)
        Me.tabPanel1.Controls.Add(Me.Button92)
        Me.tabPanel1.Controls.Add(Me.Button93)
        Me.tabPanel1.Controls.Add(Me.Button94)
        Me.tabPanel1.Controls.Add(Me.Button96)
        Me.tabPanel1.Controls.Add(Me.Button98)
        Me.tabPanel1.Controls.Add(Me.Button9Alt)
        Me.tabPanel1.Controls.Add(Me.ButtonNC10)
        Me.tabPanel1.Controls.Add(Me.ButtonNC11)
        Me.tabPanel1.Controls.Add(Me.ButtonNC12)
        Me.tabPanel1.Controls.Add(Me.ButtonNC13)
        Me.tabPanel1.Controls.Add(Me.ButtonNC14)
        Me.tabPanel1.Controls.Add(Me.ButtonNC15)
        Me.tabPanel1.Controls.Add(Me.ButtonNC16)
        Me.tabPanel1.Controls.Add(Me.ButtonNC17)
        Me.tabPanel1.Controls.Add(Me.ButtonNC18)
        Me.tabPanel1.Controls.Add(Me.ButtonNC19)
        Me.tabPanel1.Controls.Add(Me.ButtonNc1Extra)
        Me.tabPanel1.Controls.Add(Me.ButtonNC2)
        Me.tabPanel1.Controls.Add(Me.ButtonNc2Extra)
        Me.tabPanel1.Controls.Add(Me.ButtonNC3)
        Me.tabPanel1.Controls.Add(Me.ButtonNC3Alt)
        Me.tabPanel1.Controls.Add(Me.ButtonNc3Extra)
        Me.tabPanel1.Controls.Add(Me.ButtonNC4)
        Me.tabPanel1.Controls.Add(Me.ButtonNC4Alt)
        Me.tabPanel1.Controls.Add(Me.ButtonNc4Extra)
        Me.tabPanel1.Controls.Add(Me.ButtonNC5)
        Me.tabPanel1.Controls.Add(Me.ButtonNC5Alt)
        Me.tabPanel1.Controls.Add(Me.ButtonNc5Extra)
        Me.tabPanel1.Controls.Add(Me.ButtonNC6)
        Me.tabPanel1.Controls.Add(Me.ButtonNC6Alt)
        Me.tabPanel1.Controls.Add(Me.ButtonNc6Extra)
        Me.tabPanel1.Controls.Add(Me.ButtonNC7Alt)
        Me.tabPanel1.Controls.Add(Me.ButtonNc7Extra)
        Me.tabPanel1.Controls.Add(Me.ButtonNC8)
        Me.tabPanel1.Controls.Add(Me.ButtonNC9)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot19)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot24)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot25)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot27)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot28)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot30)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot34)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot35)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot39)
        Me.tabPanel1.Controls.Add(Me.ButtonSlot40)
        Me.tabPanel1.Controls.Add(Me.CancelButton2)
        Me.tabPanel1.Controls.Add(Me.CancelButtonAlt)
        Me.tabPanel1.Controls.Add(Me.cFLSplit)
        Me.tabPanel1.Controls.Add(Me.CheckBox01Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox02Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox03Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox04Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox05Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox06Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox07Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox08Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox09Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox1)
        Me.tabPanel1.Controls.Add(Me.CheckBox100)
        Me.tabPanel1.Controls.Add(Me.CheckBox102)
        Me.tabPanel1.Controls.Add(Me.CheckBox10Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox10Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox11Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox11Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox122)
        Me.tabPanel1.Controls.Add(Me.CheckBox12Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox12Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBox13)
        Me.tabPanel1.Controls.Add(Me.CheckBox132)
        Me.tabPanel1.Controls.Add(Me.CheckBox13Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox14)
        Me.tabPanel1.Controls.Add(Me.CheckBox142)
        Me.tabPanel1.Controls.Add(Me.CheckBox14Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox15)
        Me.tabPanel1.Controls.Add(Me.CheckBox15Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox16)
        Me.tabPanel1.Controls.Add(Me.CheckBox17)
        Me.tabPanel1.Controls.Add(Me.CheckBox18)
        Me.tabPanel1.Controls.Add(Me.CheckBox18Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox19)
        Me.tabPanel1.Controls.Add(Me.CheckBox1Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox20)
        Me.tabPanel1.Controls.Add(Me.CheckBox202)
        Me.tabPanel1.Controls.Add(Me.CheckBox20Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox21)
        Me.tabPanel1.Controls.Add(Me.CheckBox21Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox22)
        Me.tabPanel1.Controls.Add(Me.CheckBox222)
        Me.tabPanel1.Controls.Add(Me.CheckBox222Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox22Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox23)
        Me.tabPanel1.Controls.Add(Me.CheckBox23Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox24)
        Me.tabPanel1.Controls.Add(Me.CheckBox24Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox25)
        Me.tabPanel1.Controls.Add(Me.CheckBox25Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox26)
        Me.tabPanel1.Controls.Add(Me.CheckBox26Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox2Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox32)
        Me.tabPanel1.Controls.Add(Me.CheckBox32Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox33)
        Me.tabPanel1.Controls.Add(Me.CheckBox332)
        Me.tabPanel1.Controls.Add(Me.CheckBox33Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox34)
        Me.tabPanel1.Controls.Add(Me.CheckBox35)
        Me.tabPanel1.Controls.Add(Me.CheckBox36)
        Me.tabPanel1.Controls.Add(Me.CheckBox37)
        Me.tabPanel1.Controls.Add(Me.CheckBox38)
        Me.tabPanel1.Controls.Add(Me.CheckBox3Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox410)
        Me.tabPanel1.Controls.Add(Me.CheckBox42)
        Me.tabPanel1.Controls.Add(Me.CheckBox42Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox43)
        Me.tabPanel1.Controls.Add(Me.CheckBox44)
        Me.tabPanel1.Controls.Add(Me.CheckBox442)
        Me.tabPanel1.Controls.Add(Me.CheckBox45)
        Me.tabPanel1.Controls.Add(Me.CheckBox452)
        Me.tabPanel1.Controls.Add(Me.CheckBox46)
        Me.tabPanel1.Controls.Add(Me.CheckBox47)
        Me.tabPanel1.Controls.Add(Me.CheckBox48)
        Me.tabPanel1.Controls.Add(Me.CheckBox49)
        Me.tabPanel1.Controls.Add(Me.CheckBox4Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox50)
        Me.tabPanel1.Controls.Add(Me.CheckBox51)
        Me.tabPanel1.Controls.Add(Me.CheckBox52)
        Me.tabPanel1.Controls.Add(Me.CheckBox522)
        Me.tabPanel1.Controls.Add(Me.CheckBox52Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox53)
        Me.tabPanel1.Controls.Add(Me.CheckBox532)
        Me.tabPanel1.Controls.Add(Me.CheckBox54)
        Me.tabPanel1.Controls.Add(Me.CheckBox55)
        Me.tabPanel1.Controls.Add(Me.CheckBox58)
        Me.tabPanel1.Controls.Add(Me.CheckBox5Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox6)
        Me.tabPanel1.Controls.Add(Me.CheckBox62)
        Me.tabPanel1.Controls.Add(Me.CheckBox622)
        Me.tabPanel1.Controls.Add(Me.CheckBox62Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox63)
        Me.tabPanel1.Controls.Add(Me.CheckBox64)
        Me.tabPanel1.Controls.Add(Me.CheckBox68)
        Me.tabPanel1.Controls.Add(Me.CheckBox7)
        Me.tabPanel1.Controls.Add(Me.CheckBox72)
        Me.tabPanel1.Controls.Add(Me.CheckBox72Alt)
        Me.tabPanel1.Controls.Add(Me.CheckBox74)
        Me.tabPanel1.Controls.Add(Me.CheckBox8)
        Me.tabPanel1.Controls.Add(Me.CheckBox82)
        Me.tabPanel1.Controls.Add(Me.CheckBox9)
        Me.tabPanel1.Controls.Add(Me.CheckBoxFirst)
        Me.tabPanel1.Controls.Add(Me.CheckBoxNC1)
        Me.tabPanel1.Controls.Add(Me.CheckBoxNc1Extra)
        Me.tabPanel1.Controls.Add(Me.CheckBoxNC2)
        Me.tabPanel1.Controls.Add(Me.CheckBoxNC3)
        Me.tabPanel1.Controls.Add(Me.CheckBoxNC4)
        Me.tabPanel1.Controls.Add(Me.CheckBoxSecond)
        Me.tabPanel1.Controls.Add(Me.CheckedListBox1)
        Me.tabPanel1.Controls.Add(Me.CheckedListBox2)
        Me.tabPanel1.Controls.Add(Me.CheckedListBox3)
        Me.tabPanel1.Controls.Add(Me.CheckedListBox4)
        Me.tabPanel1.Controls.Add(Me.CheckedListBox5)
        Me.tabPanel1.Controls.Add(Me.CheckedListBox6)
        Me.tabPanel1.Controls.Add(Me.CheckedListBox7)
        Me.tabPanel1.Controls.Add(Me.CloseButtonAlt)
        Me.tabPanel1.Controls.Add(Me.CombineGroupsCheckBox)
        Me.tabPanel1.Controls.Add(Me.ComboBox02)
        Me.tabPanel1.Controls.Add(Me.ComboBox04)
        Me.tabPanel1.Controls.Add(Me.ComboBox1)
        Me.tabPanel1.Controls.Add(Me.ComboBox10)
        Me.tabPanel1.Controls.Add(Me.ComboBox12)
        Me.tabPanel1.Controls.Add(Me.ComboBox12Alt)
        Me.tabPanel1.Controls.Add(Me.ComboBox13)
        Me.tabPanel1.Controls.Add(Me.ComboBox14)
        Me.tabPanel1.Controls.Add(Me.ComboBox17)
        Me.tabPanel1.Controls.Add(Me.ComboBox19)
        Me.tabPanel1.Controls.Add(Me.ComboBox1Alt)
        Me.tabPanel1.Controls.Add(Me.ComboBox2)
        Me.tabPanel1.Controls.Add(Me.ComboBox22)
        Me.tabPanel1.Controls.Add(Me.ComboBox23)
        Me.tabPanel1.Controls.Add(Me.ComboBox24)
        Me.tabPanel1.Controls.Add(Me.ComboBox28)
        Me.tabPanel1.Controls.Add(Me.ComboBox2Alt)
        Me.tabPanel1.Controls.Add(Me.ComboBox3)
        Me.tabPanel1.Controls.Add(Me.ComboBox32)
        Me.tabPanel1.Controls.Add(Me.ComboBox36)
        Me.tabPanel1.Controls.Add(Me.ComboBox362)
        Me.tabPanel1.Controls.Add(Me.ComboBox3Alt)
        Me.tabPanel1.Controls.Add(Me.ComboBox4)
        Me.tabPanel1.Controls.Add(Me.ComboBox40)
        Me.tabPanel1.Controls.Add(Me.ComboBox42)
        Me.tabPanel1.Controls.Add(Me.ComboBox4Alt)
        Me.tabPanel1.Controls.Add(Me.ComboBox5)
        Me.tabPanel1.Controls.Add(Me.ComboBox52)
        Me.tabPanel1.Controls.Add(Me.ComboBox5Alt)
        Me.tabPanel1.Controls.Add(Me.ComboBox6)
        Me.tabPanel1.Controls.Add(Me.ComboBox62)
        Me.tabPanel1.Controls.Add(Me.ComboBox7)
        Me.tabPanel1.Controls.Add(Me.ComboBox8)
        Me.tabPanel1.Controls.Add(Me.ComboBox82)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNc1)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNc1Extra)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNc2)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNc2Extra)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNc3)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNc3Extra)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNC5Alt)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNC8)
        Me.tabPanel1.Controls.Add(Me.ComboBoxNC9)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot09)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot12)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot13)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot42)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot43)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot44)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot45)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot46)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot47)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot48)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot49)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot50)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot51)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot52)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot53)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot54)
        Me.tabPanel1.Controls.Add(Me.ComboBoxSlot55)
        Me.tabPanel1.Controls.Add(Me.DiffCIFillCheckBox)
        Me.tabPanel1.Controls.Add(Me.DiffCILineCheckBox)
        Me.tabPanel1.Controls.Add(Me.DiffLineCheckBox)
        Me.tabPanel1.Controls.Add(Me.EnableCheckBoxAlt)
        Me.tabPanel1.Controls.Add(Me.ExportButton2)
        Me.tabPanel1.Controls.Add(Me.ExtraSymbolYTextBox)
        Me.tabPanel1.Controls.Add(Me.FifthHeadingLine)
        Me.tabPanel1.Controls.Add(Me.FooterBorderPanel)
        Me.tabPanel1.Controls.Add(Me.GridXMajorLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.GridXMinorLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.GridY1MajorLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.GridY1MinorLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.GridY2MajorLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.GridY2MinorLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.GridY3MajorLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.GridY3MinorLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.ImportButton)
        Me.tabPanel1.Controls.Add(Me.ImportButtonAlt)
        Me.tabPanel1.Controls.Add(Me.lBMdSplit)
        Me.tabPanel1.Controls.Add(Me.lBMSplit)
        Me.tabPanel1.Controls.Add(Me.lDsplitma)
        Me.tabPanel1.Controls.Add(Me.lDSplitMi)
        Me.tabPanel1.Controls.Add(Me.LeftPanelAlt)
        Me.tabPanel1.Controls.Add(Me.LegendFillBtn)
        Me.tabPanel1.Controls.Add(Me.LegendLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.lEMdSplit)
        Me.tabPanel1.Controls.Add(Me.lEMSplit)
        Me.tabPanel1.Controls.Add(Me.LimitsFillButton)
        Me.tabPanel1.Controls.Add(Me.LimitsFillCheckBox)
        Me.tabPanel1.Controls.Add(Me.Line45CheckBox)
        Me.tabPanel1.Controls.Add(Me.Line45ColorBtn)
        Me.tabPanel1.Controls.Add(Me.Line45FillBtn)
        Me.tabPanel1.Controls.Add(Me.LineAnylvl)
        Me.tabPanel1.Controls.Add(Me.LineComboBox)
        Me.tabPanel1.Controls.Add(Me.LineFillBtn)
        Me.tabPanel1.Controls.Add(Me.LineLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.ListBox1)
        Me.tabPanel1.Controls.Add(Me.ListBoxNc1)
        Me.tabPanel1.Controls.Add(Me.ListBoxSlot29)
        Me.tabPanel1.Controls.Add(Me.ListBoxSlot36)
        Me.tabPanel1.Controls.Add(Me.LoadButton)
        Me.tabPanel1.Controls.Add(Me.LoadButtonAlt)
        Me.tabPanel1.Controls.Add(Me.LogScaleCheckBoxAlt)
        Me.tabPanel1.Controls.Add(Me.LowerCIFillCheckBox)
        Me.tabPanel1.Controls.Add(Me.LowerCILineCheckBox)
        Me.tabPanel1.Controls.Add(Me.LowerLineCheckBox)
        Me.tabPanel1.Controls.Add(Me.lSplit)
        Me.tabPanel1.Controls.Add(Me.lSplitA)
        Me.tabPanel1.Controls.Add(Me.lSplitD)
        Me.tabPanel1.Controls.Add(Me.lSplitT)
        Me.tabPanel1.Controls.Add(Me.lSplitX)
        Me.tabPanel1.Controls.Add(Me.lSplitY)
        Me.tabPanel1.Controls.Add(Me.lymajorSplitX)
        Me.tabPanel1.Controls.Add(Me.lyMinorSplit)
        Me.tabPanel1.Controls.Add(Me.ModeComboBox)
        Me.tabPanel1.Controls.Add(Me.ModeComboBoxAlt)
        Me.tabPanel1.Controls.Add(Me.OptionsPanel)
        Me.tabPanel1.Controls.Add(Me.OrangeButton)
        Me.tabPanel1.Controls.Add(Me.Panel103)
        Me.tabPanel1.Controls.Add(Me.Panel10Alt)
        Me.tabPanel1.Controls.Add(Me.Panel10Extra)
        Me.tabPanel1.Controls.Add(Me.Panel112)
        Me.tabPanel1.Controls.Add(Me.Panel113)
        Me.tabPanel1.Controls.Add(Me.Panel114)
        Me.tabPanel1.Controls.Add(Me.Panel11Alt)
        Me.tabPanel1.Controls.Add(Me.Panel11Extra)
        Me.tabPanel1.Controls.Add(Me.Panel122)
        Me.tabPanel1.Controls.Add(Me.Panel122Alt)
        Me.tabPanel1.Controls.Add(Me.Panel123)
        Me.tabPanel1.Controls.Add(Me.Panel124)
        Me.tabPanel1.Controls.Add(Me.Panel125)
        Me.tabPanel1.Controls.Add(Me.Panel12Alt)
        Me.tabPanel1.Controls.Add(Me.Panel13Alt)
        Me.tabPanel1.Controls.Add(Me.Panel142)
        Me.tabPanel1.Controls.Add(Me.Panel14Alt)
        Me.tabPanel1.Controls.Add(Me.Panel152)
        Me.tabPanel1.Controls.Add(Me.Panel153)
        Me.tabPanel1.Controls.Add(Me.Panel16Alt)
        Me.tabPanel1.Controls.Add(Me.Panel17Alt)
        Me.tabPanel1.Controls.Add(Me.Panel18)
        Me.tabPanel1.Controls.Add(Me.Panel192)
        Me.tabPanel1.Controls.Add(Me.Panel20)
        Me.tabPanel1.Controls.Add(Me.Panel202)
        Me.tabPanel1.Controls.Add(Me.Panel23)
        Me.tabPanel1.Controls.Add(Me.Panel25)
        Me.tabPanel1.Controls.Add(Me.Panel27)
        Me.tabPanel1.Controls.Add(Me.Panel32)
        Me.tabPanel1.Controls.Add(Me.Panel34)
        Me.tabPanel1.Controls.Add(Me.Panel36)
        Me.tabPanel1.Controls.Add(Me.Panel3Alt)
        Me.tabPanel1.Controls.Add(Me.Panel43)
        Me.tabPanel1.Controls.Add(Me.Panel44)
        Me.tabPanel1.Controls.Add(Me.Panel45)
        Me.tabPanel1.Controls.Add(Me.Panel52)
        Me.tabPanel1.Controls.Add(Me.Panel54)
        Me.tabPanel1.Controls.Add(Me.Panel55)
        Me.tabPanel1.Controls.Add(Me.Panel56)
        Me.tabPanel1.Controls.Add(Me.Panel62)
        Me.tabPanel1.Controls.Add(Me.Panel63)
        Me.tabPanel1.Controls.Add(Me.Panel64)
        Me.tabPanel1.Controls.Add(Me.Panel642)
        Me.tabPanel1.Controls.Add(Me.Panel65)
        Me.tabPanel1.Controls.Add(Me.Panel6Alt)
        Me.tabPanel1.Controls.Add(Me.Panel70)
        Me.tabPanel1.Controls.Add(Me.Panel72)
        Me.tabPanel1.Controls.Add(Me.Panel73)
        Me.tabPanel1.Controls.Add(Me.Panel74)
        Me.tabPanel1.Controls.Add(Me.Panel82)
        Me.tabPanel1.Controls.Add(Me.Panel82Alt)
        Me.tabPanel1.Controls.Add(Me.Panel83)
        Me.tabPanel1.Controls.Add(Me.Panel88)
        Me.tabPanel1.Controls.Add(Me.Panel89)
        Me.tabPanel1.Controls.Add(Me.Panel92)
        Me.tabPanel1.Controls.Add(Me.Panel93)
        Me.tabPanel1.Controls.Add(Me.Panel9Alt)
        Me.tabPanel1.Controls.Add(Me.PanelSecond)
        Me.tabPanel1.Controls.Add(Me.PanelThird)
        Me.tabPanel1.Controls.Add(Me.PrimaryButton)
        Me.tabPanel1.Controls.Add(Me.RadioButton1)
        Me.tabPanel1.Controls.Add(Me.RadioButton2)
        Me.tabPanel1.Controls.Add(Me.RadioButton3)
        Me.tabPanel1.Controls.Add(Me.RadioButton4)
        Me.tabPanel1.Controls.Add(Me.RefYTextBox)
        Me.tabPanel1.Controls.Add(Me.ResetButton)
        Me.tabPanel1.Controls.Add(Me.ResetButton2)
        Me.tabPanel1.Controls.Add(Me.RunButtonAlt)
        Me.tabPanel1.Controls.Add(Me.SaveButton)
        Me.tabPanel1.Controls.Add(Me.SaveButtonAlt)
        Me.tabPanel1.Controls.Add(Me.ShowAxesCheckBoxAlt)
        Me.tabPanel1.Controls.Add(Me.ShowGridCheckBox2)
        Me.tabPanel1.Controls.Add(Me.ShowGridCheckBoxAlt)
        Me.tabPanel1.Controls.Add(Me.ShowLabelsCheckBox)
        Me.tabPanel1.Controls.Add(Me.ShowLegendCheckBox2)
        Me.tabPanel1.Controls.Add(Me.ShowLegendCheckBoxAlt)
        Me.tabPanel1.Controls.Add(Me.ShowTrendCheckBox)
        Me.tabPanel1.Controls.Add(Me.ShowValuesCheckBox)
        Me.tabPanel1.Controls.Add(Me.SpinBox1)
        Me.tabPanel1.Controls.Add(Me.SpinBox10Extra)
        Me.tabPanel1.Controls.Add(Me.SpinBox11)
        Me.tabPanel1.Controls.Add(Me.SpinBox12)
        Me.tabPanel1.Controls.Add(Me.SpinBox13)
        Me.tabPanel1.Controls.Add(Me.SpinBox14)
        Me.tabPanel1.Controls.Add(Me.SpinBox15)
        Me.tabPanel1.Controls.Add(Me.SpinBox18)
        Me.tabPanel1.Controls.Add(Me.SpinBox1Alt)
        Me.tabPanel1.Controls.Add(Me.SpinBox2)
        Me.tabPanel1.Controls.Add(Me.SpinBox22)
        Me.tabPanel1.Controls.Add(Me.SpinBox23)
        Me.tabPanel1.Controls.Add(Me.SpinBox24)
        Me.tabPanel1.Controls.Add(Me.SpinBox242)
        Me.tabPanel1.Controls.Add(Me.SpinBox2Alt)
        Me.tabPanel1.Controls.Add(Me.SpinBox3)
        Me.tabPanel1.Controls.Add(Me.SpinBox32)
        Me.tabPanel1.Controls.Add(Me.SpinBox33)
        Me.tabPanel1.Controls.Add(Me.SpinBox34)
        Me.tabPanel1.Controls.Add(Me.SpinBox3Alt)
        Me.tabPanel1.Controls.Add(Me.SpinBox4)
        Me.tabPanel1.Controls.Add(Me.SpinBox42)
        Me.tabPanel1.Controls.Add(Me.SpinBox422)
        Me.tabPanel1.Controls.Add(Me.SpinBox43)
        Me.tabPanel1.Controls.Add(Me.SpinBox44)
        Me.tabPanel1.Controls.Add(Me.SpinBox4Alt)
        Me.tabPanel1.Controls.Add(Me.SpinBox5)
        Me.tabPanel1.Controls.Add(Me.SpinBox52)
        Me.tabPanel1.Controls.Add(Me.SpinBox53)
        Me.tabPanel1.Controls.Add(Me.SpinBox5Alt)
        Me.tabPanel1.Controls.Add(Me.SpinBox6)
        Me.tabPanel1.Controls.Add(Me.SpinBox7)
        Me.tabPanel1.Controls.Add(Me.SpinBox8)
        Me.tabPanel1.Controls.Add(Me.SpinBox9)
        Me.tabPanel1.Controls.Add(Me.SpinBoxFifth)
        Me.tabPanel1.Controls.Add(Me.SpinBoxFirst)
        Me.tabPanel1.Controls.Add(Me.SpinBoxFourth)
        Me.tabPanel1.Controls.Add(Me.SpinBoxNC1)
        Me.tabPanel1.Controls.Add(Me.SpinBoxNc1Extra)
        Me.tabPanel1.Controls.Add(Me.SpinBoxNC2)
        Me.tabPanel1.Controls.Add(Me.SpinBoxNc2Extra)
        Me.tabPanel1.Controls.Add(Me.SpinBoxNC3)
        Me.tabPanel1.Controls.Add(Me.SpinBoxNc3Extra)
        Me.tabPanel1.Controls.Add(Me.SpinBoxNC4)
        Me.tabPanel1.Controls.Add(Me.SpinBoxNc4Extra)
        Me.tabPanel1.Controls.Add(Me.SpinBoxSecond)
        Me.tabPanel1.Controls.Add(Me.SpinBoxSeventh)
        Me.tabPanel1.Controls.Add(Me.SpinBoxSixth)
        Me.tabPanel1.Controls.Add(Me.SpinBoxThird)
        Me.tabPanel1.Controls.Add(Me.SplitButton1)
        Me.tabPanel1.Controls.Add(Me.SplitButton10)
        Me.tabPanel1.Controls.Add(Me.SplitButton12)
        Me.tabPanel1.Controls.Add(Me.SplitButton12Alt)
        Me.tabPanel1.Controls.Add(Me.SplitButton13)
        Me.tabPanel1.Controls.Add(Me.SplitButton1Alt)
        Me.tabPanel1.Controls.Add(Me.SplitButton2)
        Me.tabPanel1.Controls.Add(Me.SplitButton22)
        Me.tabPanel1.Controls.Add(Me.SplitButton22Alt)
        Me.tabPanel1.Controls.Add(Me.SplitButton28)
        Me.tabPanel1.Controls.Add(Me.SplitButton2Alt)
        Me.tabPanel1.Controls.Add(Me.SplitButton3)
        Me.tabPanel1.Controls.Add(Me.SplitButton4)
        Me.tabPanel1.Controls.Add(Me.SplitButton40)
        Me.tabPanel1.Controls.Add(Me.SplitButton5)
        Me.tabPanel1.Controls.Add(Me.SplitButton56)
        Me.tabPanel1.Controls.Add(Me.SplitButton6)
        Me.tabPanel1.Controls.Add(Me.SplitButton7)
        Me.tabPanel1.Controls.Add(Me.SplitButton8)
        Me.tabPanel1.Controls.Add(Me.SplitButton9)
        Me.tabPanel1.Controls.Add(Me.SplitButtonFirst)
        Me.tabPanel1.Controls.Add(Me.SplitButtonSecond)
        Me.tabPanel1.Controls.Add(Me.StopButtonAlt)
        Me.tabPanel1.Controls.Add(Me.SunLineColorBtn)
        Me.tabPanel1.Controls.Add(Me.sunsplt)
        Me.tabPanel1.Controls.Add(Me.TextBox1)
        Me.tabPanel1.Controls.Add(Me.TextBox10)
        Me.tabPanel1.Controls.Add(Me.TextBox12)
        Me.tabPanel1.Controls.Add(Me.TextBox13)
        Me.tabPanel1.Controls.Add(Me.TextBox14)
        Me.tabPanel1.Controls.Add(Me.TextBox15)
        Me.tabPanel1.Controls.Add(Me.TextBox2)
        Me.tabPanel1.Controls.Add(Me.TextBox22)
        Me.tabPanel1.Controls.Add(Me.TextBox23)
        Me.tabPanel1.Controls.Add(Me.TextBox3)
        Me.tabPanel1.Controls.Add(Me.TextBox32)
        Me.tabPanel1.Controls.Add(Me.TextBox4)
        Me.tabPanel1.Controls.Add(Me.TextBox5)
        Me.tabPanel1.Controls.Add(Me.TextBox6)
        Me.tabPanel1.Controls.Add(Me.TextBox7)
        Me.tabPanel1.Controls.Add(Me.TextBox9)
        Me.tabPanel1.Controls.Add(Me.TextBoxLocationY)
        Me.tabPanel1.Controls.Add(Me.ThirdHeadingLine)
        Me.tabPanel1.Controls.Add(Me.TitlePanel)
        Me.tabPanel1.Controls.Add(Me.ToolbarPanel2)
        Me.tabPanel1.Controls.Add(Me.UpperCILineCheckBox)
        Me.tabPanel1.Controls.Add(Me.UpperLineCheckBox)
        Me.tabPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel1.Name = "tabPanel1"
        '
        'tabPage2
        '
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel2.Name = "tabPanel2"
        '
        'tabPage4
        '
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage4.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel4.Name = "tabPanel4"
        '
        'tabPage6
        '
        Me.tabPage6.Name = "tabPage6"
        Me.tabPage6.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel6.Name = "tabPanel6"
        '
        'tabPage7
        '
        Me.tabPage7.Name = "tabPage7"
        Me.tabPage7.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel7.Name = "tabPanel7"
        '
        'tabPage8
        '
        Me.tabPage8.Name = "tabPage8"
        Me.tabPage8.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel8.Name = "tabPanel8"
        '
        'tabPage9
        '
        Me.tabPage9.Name = "tabPage9"
        Me.tabPage9.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel9.Name = "tabPanel9"
        '
        'tabPage10
        '
        Me.tabPage10.Name = "tabPage10"
        Me.tabPage10.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel10.Name = "tabPanel10"
        '
        'tabPage11
        '
        Me.tabPage11.Name = "tabPage11"
        Me.tabPage11.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel11.Name = "tabPanel11"
        Me.panel4.Name = "panel4"
        Me.panel15.Name = "panel15"
        Me.panelSunflowers.Name = "panelSunflowers"
        Me.label190.Name = "label190"
        Me.label196.Name = "label196"
        Me.label197.Name = "label197"
        Me.label199.Name = "label199"
        Me.checkSunflowers.Name = "checkSunflowers"
        Me.checkLinRegYxLine.Name = "checkLinRegYxLine"
        Me.checkConnect.Name = "checkConnect"
        Me.checkSpline.Name = "checkSpline"
        Me.checkMedSmooth.Name = "checkMedSmooth"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.checkLegendNewColTrend.Name = "checkLegendNewColTrend"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinGLabVSpace.Maximum = 100000
        Me.spinGLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.spinTLabVSpace.Name = "spinTLabVSpace"
        Me.spinTLabVSpace.Maximum = 100000
        Me.spinTLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceTrend.Name = "checkLegendVSpaceTrend"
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
        Me.listBoxTrendLines.Name = "listBoxTrendLines"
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
        Me.btnLegendTitleLayoutTrend.Name = "btnLegendTitleLayoutTrend"
        Me.btnLegendTitleFontTrend.Name = "btnLegendTitleFontTrend"
        Me.textBoxLegendTitleTrend.Name = "textBoxLegendTitleTrend"
        Me.checkLegendTitleTrend.Name = "checkLegendTitleTrend"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.checkLoess.Name = "checkLoess"
        Me.checkPoly.Name = "checkPoly"
        Me.checkClLine.Name = "checkClLine"
        Me.checkPlLine.Name = "checkPlLine"
        Me.checkResids.Name = "checkResids"
        Me.panelBlueTop1.Name = "panelBlueTop1"
        Me.label1.Name = "label1"
        Me.label2.Name = "label2"
        Me.headingLine3.Name = "headingLine3"
        Me.headingUnderline27.Name = "headingUnderline27"
        Me.headingUnderline28.Name = "headingUnderline28"
        Me.label3.Name = "label3"
        Me.label4.Name = "label4"
        Me.comboBoxNc4.Name = "comboBoxNc4"
        Me.comboBoxNc5.Name = "comboBoxNc5"
        Me.label5.Name = "label5"
        Me.panel33.Name = "panel33"
        Me.checkBox2.Name = "checkBox2"
        Me.checkBox3.Name = "checkBox3"
        Me.comboBoxNc6.Name = "comboBoxNc6"
        Me.button1.Name = "button1"
        Me.panel35.Name = "panel35"
        Me.checkBox4.Name = "checkBox4"
        Me.checkBox5.Name = "checkBox5"
        Me.comboBoxNc7.Name = "comboBoxNc7"
        Me.button10.Name = "button10"
        Me.comboLegend.Name = "comboLegend"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnTitleTop1Font.Name = "btnTitleTop1Font"
        Me.checkLegend.Name = "checkLegend"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.btnTitleBottom2Font.Name = "btnTitleBottom2Font"
        Me.btnTitleTop2Font.Name = "btnTitleTop2Font"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.checkTitleBottom2.Name = "checkTitleBottom2"
        Me.checkTitleBottom1.Name = "checkTitleBottom1"
        Me.comboTitleTop1.Name = "comboTitleTop1"
        Me.btnTitleBottom1Font.Name = "btnTitleBottom1Font"
        Me.btnInteriorFill.Name = "btnInteriorFill"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.checkBoxPlotHort.Name = "checkBoxPlotHort"
        Me.checkBoxPlotVert.Name = "checkBoxPlotVert"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkMinorGridX.Name = "checkMinorGridX"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.checkDataBarsLeft.Name = "checkDataBarsLeft"
        Me.btnOrderDownHort.Name = "btnOrderDownHort"
        Me.btnOrderUpHort.Name = "btnOrderUpHort"
        Me.listBoxBorderOrderHort.Name = "listBoxBorderOrderHort"
        Me.btnPetalLine.Name = "btnPetalLine"
        Me.spinSunXBins.Name = "spinSunXBins"
        Me.spinSunXBins.Maximum = 100000
        Me.spinSunXBins.Minimum = -100000
        Me.spinSunYBins.Name = "spinSunYBins"
        Me.spinSunYBins.Maximum = 100000
        Me.spinSunYBins.Minimum = -100000
        Me.spinSunMaxPetals.Name = "spinSunMaxPetals"
        Me.spinSunMaxPetals.Maximum = 100000
        Me.spinSunMaxPetals.Minimum = -100000
        Me.spinSunZBins.Name = "spinSunZBins"
        Me.spinSunZBins.Maximum = 100000
        Me.spinSunZBins.Minimum = -100000
        Me.checkShowSymbols.Name = "checkShowSymbols"
        '
        'tabPage1Ctl
        '
        Me.tabPage1Ctl.Name = "tabPage1Ctl"
        Me.tabPage1Ctl.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage2Ctl
        '
        Me.tabPage2Ctl.Name = "tabPage2Ctl"
        Me.tabPage2Ctl.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage7Ctl
        '
        Me.tabPage7Ctl.Name = "tabPage7Ctl"
        Me.tabPage7Ctl.Size = New System.Drawing.Size(600, 450)
        Me.btnNumberMajorTicksX.Name = "btnNumberMajorTicksX"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.buttonNc7.Name = "buttonNc7"
        Me.dropDownScaleX.Name = "dropDownScaleX"
        Me.dropDownLogBaseX.Name = "dropDownLogBaseX"
        Me.dropDownLogFormatX.Name = "dropDownLogFormatX"
        Me.comboBottomLabel.Name = "comboBottomLabel"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.panelNc11.Name = "panelNc11"
        Me.btnRightLabelShift.Name = "btnRightLabelShift"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.panel3.Name = "panel3"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.panelNc34.Name = "panelNc34"
        Me.btnRightRefLabShift.Name = "btnRightRefLabShift"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.panelNc35.Name = "panelNc35"
        Me.btnTopRefLabShift.Name = "btnTopRefLabShift"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnBottomMinorTick.Name = "btnBottomMinorTick"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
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
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderLeft.Maximum = 100000
        Me.spinBorderLeft.Minimum = -100000
        Me.tabButton12.Name = "tabButton12"
        '
        'tabPage12
        '
        Me.tabPage12.Name = "tabPage12"
        Me.tabPage12.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel12.Name = "tabPanel12"
        Me.panelBlueBorder3.Name = "panelBlueBorder3"
        Me.panelNc40.Name = "panelNc40"
        Me.headingUnderline17.Name = "headingUnderline17"
        Me.labelNc29.Name = "labelNc29"
        Me.labelNc30.Name = "labelNc30"
        Me.labelNc31.Name = "labelNc31"
        Me.labelNc34.Name = "labelNc34"
        Me._dropDownScaleY.Name = "_dropDownScaleY"
        Me._dropDownLogBaseY.Name = "_dropDownLogBaseY"
        Me._dropDownLogFormatY.Name = "_dropDownLogFormatY"
        Me._btnNumberMinorTicksY.Name = "_btnNumberMinorTicksY"
        Me._btnLegendOrderDown.Name = "_btnLegendOrderDown"
        Me._btnLegendOrderUp.Name = "_btnLegendOrderUp"
        Me._btnLegendEntryOrderDown.Name = "_btnLegendEntryOrderDown"
        Me._btnLegendEntryOrderUp.Name = "_btnLegendEntryOrderUp"
        Me._listBoxLegendEntryOrder.Name = "_listBoxLegendEntryOrder"
        Me._btnDeleteLine.Name = "_btnDeleteLine"
        Me._btnDeleteSymbol.Name = "_btnDeleteSymbol"
        Me._btnDeleteComment.Name = "_btnDeleteComment"
        Me._btnPaintDown.Name = "_btnPaintDown"
        Me._btnPaintUp.Name = "_btnPaintUp"
        Me._listBoxDrawOrder.Name = "_listBoxDrawOrder"
        Me._btnPaintLast.Name = "_btnPaintLast"
        Me._btnPaintFirst.Name = "_btnPaintFirst"
        Me._comboXAxisMax.Name = "_comboXAxisMax"
        Me._comboXAxisMin.Name = "_comboXAxisMin"
        Me._comboYAxisMax.Name = "_comboYAxisMax"
        Me._comboYAxisMin.Name = "_comboYAxisMin"
        Me._comboXLineMax.Name = "_comboXLineMax"
        Me._comboXLineMin.Name = "_comboXLineMin"
        Me._comboYLineMax.Name = "_comboYLineMax"
        Me._comboYLineMin.Name = "_comboYLineMin"
        Me._comboYCrossesXLeft.Name = "_comboYCrossesXLeft"
        Me._comboYCrossesXRight.Name = "_comboYCrossesXRight"
        Me._comboXCrossesYTop.Name = "_comboXCrossesYTop"
        Me._comboXCrossesYBottom.Name = "_comboXCrossesYBottom"
        Me._comboXGrid2.Name = "_comboXGrid2"
        Me.LabelSlot55.Name = "LabelSlot55"
        Me.PanelSlot01.Name = "PanelSlot01"
        Me.HeadingSlot02.Name = "HeadingSlot02"
        Me.LabelSlot03.Name = "LabelSlot03"
        Me.PanelSlot04.Name = "PanelSlot04"
        Me.PanelSlot05.Name = "PanelSlot05"
        Me.PanelSlot06.Name = "PanelSlot06"
        Me.PanelSlot07.Name = "PanelSlot07"
        Me.PanelSlot08.Name = "PanelSlot08"
        Me.PanelSlot09.Name = "PanelSlot09"
        Me.PanelSlot10.Name = "PanelSlot10"
        Me.PanelSlot11.Name = "PanelSlot11"
        Me.PanelSlot12.Name = "PanelSlot12"
        Me.PanelSlot13.Name = "PanelSlot13"
        Me.PanelSlot14.Name = "PanelSlot14"
        Me.PanelSlot15.Name = "PanelSlot15"
        Me.PanelSlot16.Name = "PanelSlot16"
        Me.PanelSlot17.Name = "PanelSlot17"
        Me.PanelSlot18.Name = "PanelSlot18"
        Me.PanelSlot19.Name = "PanelSlot19"
        Me.PanelSlot20.Name = "PanelSlot20"
        Me.PanelSlot21.Name = "PanelSlot21"
        Me.PanelSlot22.Name = "PanelSlot22"
        Me.PanelSlot23.Name = "PanelSlot23"
        Me.PanelSlot24.Name = "PanelSlot24"
        Me.PanelSlot25.Name = "PanelSlot25"
        Me.PanelSlot26.Name = "PanelSlot26"
        Me.PanelSlot27.Name = "PanelSlot27"
        Me.PanelSlot28.Name = "PanelSlot28"
        Me.PanelSlot29.Name = "PanelSlot29"
        Me.PanelSlot30.Name = "PanelSlot30"
        Me.ButtonSlot31.Name = "ButtonSlot31"
        Me.ButtonSlot32.Name = "ButtonSlot32"
        Me.ButtonSlot33.Name = "ButtonSlot33"
        '
        'TabSlot34
        '
        Me.TabSlot34.Name = "TabSlot34"
        Me.TabSlot34.Size = New System.Drawing.Size(600, 450)
        '
        'TabSlot35
        '
        Me.TabSlot35.Name = "TabSlot35"
        Me.TabSlot35.Size = New System.Drawing.Size(600, 450)
        '
        'TabSlot36
        '
        Me.TabSlot36.Name = "TabSlot36"
        Me.TabSlot36.Size = New System.Drawing.Size(600, 450)
        Me.TopLabelSlot37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopLabelSlot37.Name = "TopLabelSlot37"
        Me.TopLabelSlot38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopLabelSlot38.Name = "TopLabelSlot38"
        Me.TopLabelSlot39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopLabelSlot39.Name = "TopLabelSlot39"
        Me.PanelSlot40.Name = "PanelSlot40"
        Me.HeadingSlot41.Name = "HeadingSlot41"
        Me.PanelSlot42.Name = "PanelSlot42"
        Me.HeadingSlot43.Name = "HeadingSlot43"
        Me.PanelSlot44.Name = "PanelSlot44"
        Me.HeadingSlot45.Name = "HeadingSlot45"
        Me.PanelSlot46.Name = "PanelSlot46"
        Me.HeadingSlot47.Name = "HeadingSlot47"
        Me.PanelSlot48.Name = "PanelSlot48"
        Me.HeadingSlot49.Name = "HeadingSlot49"
        Me.PanelSlot50.Name = "PanelSlot50"
        Me.HeadingSlot51.Name = "HeadingSlot51"
        Me.PanelSlot52.Name = "PanelSlot52"
        Me.HeadingSlot53.Name = "HeadingSlot53"
        Me.PanelSlot54.Name = "PanelSlot54"
        Me.checkLowerCiLine.Name = "checkLowerCiLine"
        Me.checkDiffCiFill.Name = "checkDiffCiFill"
        Me.checkLowerCiFill.Name = "checkLowerCiFill"
        Me.checkUpperLine.Name = "checkUpperLine"
        Me.checkUpperCiLine.Name = "checkUpperCiLine"
        Me.checkLowerLine.Name = "checkLowerLine"
        Me.checkDiffLine.Name = "checkDiffLine"
        Me.checkDiffCiLine.Name = "checkDiffCiLine"
        Me.btnLimitsFillFmt.Name = "btnLimitsFillFmt"
        Me.checkLimitsFill.Name = "checkLimitsFill"
        Me.checkCombineGroups.Name = "checkCombineGroups"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.spinGLabelSymbolSizeI.Maximum = 100000
        Me.spinGLabelSymbolSizeI.Minimum = -100000
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.panelNc120.Name = "panelNc120"
        Me.panelNc127.Name = "panelNc127"
        Me.headingUnderline25.Name = "headingUnderline25"
        Me.panelNc128.Name = "panelNc128"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.labelNc38.Name = "labelNc38"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.labelNc43.Name = "labelNc43"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.labelNc44.Name = "labelNc44"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.btnRefLine.Name = "btnRefLine"
        Me.btnAddLine.Name = "btnAddLine"
        Me.labelNc2.Name = "labelNc2"
        Me.labelNc3.Name = "labelNc3"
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
        'tabPage16Ctl
        '
        Me.tabPage16Ctl.Name = "tabPage16Ctl"
        Me.tabPage16Ctl.Size = New System.Drawing.Size(600, 450)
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
        Me.panelNc75.Name = "panelNc75"
        Me.panelNc13.Name = "panelNc13"
        Me.checkTLabelCustomLayout.Name = "checkTLabelCustomLayout"
        Me.checkTLabelCustomFont.Name = "checkTLabelCustomFont"
        Me.headingUnderline52.Name = "headingUnderline52"
        Me.panel9.Name = "panel9"
        Me.label187.Name = "label187"
        Me.headingUnderline56.Name = "headingUnderline56"
        Me.panel10.Name = "panel10"
        Me.labelNc40.Name = "labelNc40"
        Me.dropDownTLabelWidthSource.Name = "dropDownTLabelWidthSource"
        Me.label191.Name = "label191"
        Me.dropDownTLabelColorSource.Name = "dropDownTLabelColorSource"
        Me.btnTLabelShift.Name = "btnTLabelShift"
        Me.btnTLabelFont.Name = "btnTLabelFont"
        Me.headingUnderline57.Name = "headingUnderline57"
        Me.spinTLabelWidthI.Name = "spinTLabelWidthI"
        Me.spinTLabelWidthI.Maximum = 100000
        Me.spinTLabelWidthI.Minimum = -100000
        Me.btnTLabelShiftI.Name = "btnTLabelShiftI"
        Me.btnTLabelFontI.Name = "btnTLabelFontI"
        Me.spinTLabelLengthI.Name = "spinTLabelLengthI"
        Me.spinTLabelLengthI.Maximum = 100000
        Me.spinTLabelLengthI.Minimum = -100000
        Me.checkTLabelCustomLength.Name = "checkTLabelCustomLength"
        Me.checkTLabelCustomWidth.Name = "checkTLabelCustomWidth"
        Me.spinTLabelLength.Name = "spinTLabelLength"
        Me.spinTLabelLength.Maximum = 100000
        Me.spinTLabelLength.Minimum = -100000
        Me.label178.Name = "label178"
        Me.spinTLabelWidth.Name = "spinTLabelWidth"
        Me.spinTLabelWidth.Maximum = 100000
        Me.spinTLabelWidth.Minimum = -100000
        Me.panelNc76.Name = "panelNc76"
        Me.comboTrendLineLabel.Name = "comboTrendLineLabel"
        Me.label185.Name = "label185"
        '
        'tabPage17
        '
        Me.tabPage17.Name = "tabPage17"
        Me.tabPage17.Size = New System.Drawing.Size(600, 450)
        Me.panelNc78.Name = "panelNc78"
        '
        'tabPage18
        '
        Me.tabPage18.Name = "tabPage18"
        Me.tabPage18.Size = New System.Drawing.Size(600, 450)
        Me.panelNc82.Name = "panelNc82"
        Me.panelNc86.Name = "panelNc86"
        Me.panelNc85.Name = "panelNc85"
        Me.panelNc84.Name = "panelNc84"
        Me.panelNc90.Name = "panelNc90"
        Me.panelNc89.Name = "panelNc89"
        Me.panelNc88.Name = "panelNc88"
        Me.panelNc87.Name = "panelNc87"
        Me.panelNc91.Name = "panelNc91"
        Me.panelNc92.Name = "panelNc92"
        Me.panel13.Name = "panel13"
        Me.label202.Name = "label202"
        Me.dropDownVLabelColorSource.Name = "dropDownVLabelColorSource"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me._btnVLabelFont.Name = "_btnVLabelFont"
        Me._dropDownSLabelColorSource.Name = "_dropDownSLabelColorSource"
        Me._btnSLabelShift.Name = "_btnSLabelShift"
        Me._btnSLabelFont.Name = "_btnSLabelFont"
        Me._spinVLabelLengthI.Name = "_spinVLabelLengthI"
        Me._spinVLabelLengthI.Maximum = 100000
        Me._spinVLabelLengthI.Minimum = -100000
        Me._spinVLabelWidthI.Name = "_spinVLabelWidthI"
        Me._spinVLabelWidthI.Maximum = 100000
        Me._spinVLabelWidthI.Minimum = -100000
        Me._btnVLabelShiftI.Name = "_btnVLabelShiftI"
        Me._btnVLabelFontI.Name = "_btnVLabelFontI"
        Me._checkVLabCustomLength.Name = "_checkVLabCustomLength"
        Me._checkVLabCustomWidth.Name = "_checkVLabCustomWidth"
        Me._checkVLabCustomLayout.Name = "_checkVLabCustomLayout"
        Me._checkVLabCustomFont.Name = "_checkVLabCustomFont"
        Me._spinVLabelWidth.Name = "_spinVLabelWidth"
        Me._spinVLabelWidth.Maximum = 100000
        Me._spinVLabelWidth.Minimum = -100000
        Me._spinVLabelLength.Name = "_spinVLabelLength"
        Me._spinVLabelLength.Maximum = 100000
        Me._spinVLabelLength.Minimum = -100000
        Me._dropDownVLabelWidthSource.Name = "_dropDownVLabelWidthSource"
        Me._btnSLabelShiftI.Name = "_btnSLabelShiftI"
        Me._btnSLabelFontI.Name = "_btnSLabelFontI"
        Me._checkSLabCustomLayout.Name = "_checkSLabCustomLayout"
        Me._checkSLabCustomFont.Name = "_checkSLabCustomFont"
        Me._textBoxValueLineLabel.Name = "_textBoxValueLineLabel"
        Me._textBoxRefSymbolLabel.Name = "_textBoxRefSymbolLabel"
        Me._checkShowByGroups.Name = "_checkShowByGroups"
        Me._radio25.Name = "_radio25"
        Me._radio24.Name = "_radio24"
        Me._radio23.Name = "_radio23"
        Me._radio22.Name = "_radio22"
        Me._checkLegendSymbolDisplay.Name = "_checkLegendSymbolDisplay"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingAfter.Maximum = 100000
        Me.spinLegendSpacingAfter.Minimum = -100000
        Me.label216.Name = "label216"
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegendSpacingBefore.Maximum = 100000
        Me.spinLegendSpacingBefore.Minimum = -100000
        Me.label217.Name = "label217"
        Me.panelNc134.Name = "panelNc134"
        Me.headingUnderline65.Name = "headingUnderline65"
        Me.panelNc133.Name = "panelNc133"
        Me.headingUnderline64.Name = "headingUnderline64"
        Me.label218.Name = "label218"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginRight.Maximum = 100000
        Me.spinLegendMarginRight.Minimum = -100000
        Me.label219.Name = "label219"
        Me.label220.Name = "label220"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLegendMarginTop.Maximum = 100000
        Me.spinLegendMarginTop.Minimum = -100000
        Me.panelNc136.Name = "panelNc136"
        Me.headingUnderline67.Name = "headingUnderline67"
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.spinLegendMarginBottom.Maximum = 100000
        Me.spinLegendMarginBottom.Minimum = -100000
        Me.label229.Name = "label229"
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
        Me.labelNc64.Name = "labelNc64"
        Me.dropDownLegendUseSizeGrp.Name = "dropDownLegendUseSizeGrp"
        Me.labelNc41.Name = "labelNc41"
        Me.dropDownLegendDispSymGrp.Name = "dropDownLegendDispSymGrp"
        Me.labelNc65.Name = "labelNc65"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.panelNc137.Name = "panelNc137"
        Me.checkLegendNewColValue.Name = "checkLegendNewColValue"
        Me.checkLegendNewColRefSym.Name = "checkLegendNewColRefSym"
        Me.checkLegendShowGroups.Name = "checkLegendShowGroups"
        Me.panelNc135.Name = "panelNc135"
        Me.panelNc140.Name = "panelNc140"
        Me.label222.Name = "label222"
        Me.checkSLabelCustomSize.Name = "checkSLabelCustomSize"
        Me.dropDownLegendDispSymRefSym.Name = "dropDownLegendDispSymRefSym"
        Me.labelNc66.Name = "labelNc66"
        Me.dropDownLegendUseSizeRefSym.Name = "dropDownLegendUseSizeRefSym"
        Me.labelNc67.Name = "labelNc67"
        Me.label215.Name = "label215"
        Me.label221.Name = "label221"
        Me.spinSLabelSymbolSize.Name = "spinSLabelSymbolSize"
        Me.spinSLabelSymbolSize.Maximum = 100000
        Me.spinSLabelSymbolSize.Minimum = -100000
        Me.label203.Name = "label203"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.spinLegendMargSymText.Maximum = 100000
        Me.spinLegendMargSymText.Minimum = -100000
        Me.dropDownTLabelShowSymbols.Name = "dropDownTLabelShowSymbols"
        Me.label204.Name = "label204"
        Me.panelNc100.Name = "panelNc100"
        Me.dropDownLegendLabelOrder.Name = "dropDownLegendLabelOrder"
        Me.textBoxLegendSeparator.Name = "textBoxLegendSeparator"
        Me.label223.Name = "label223"
        Me.dropDownNumLegendColumns.Name = "dropDownNumLegendColumns"
        Me.label230.Name = "label230"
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
        'TabPage_1
        '
        Me.TabPage_1.Controls.Add(Me.tabPanel1)
        Me.TabPage_1.Controls.Add(Me.TabPanel_1)
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_1.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_1.Name = "TabPanel_1"
        '
        'TabPage_2
        '
        Me.TabPage_2.Controls.Add(Me.tabPanel2)
        Me.TabPage_2.Controls.Add(Me.TabPanel_2)
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_2.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_2.Name = "TabPanel_2"
        '
        'TabPage_4
        '
        Me.TabPage_4.Controls.Add(Me.tabPanel4)
        Me.TabPage_4.Controls.Add(Me.TabPanel_4)
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_4.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_4.Name = "TabPanel_4"
        '
        'TabPage_6
        '
        Me.TabPage_6.Controls.Add(Me.tabPanel6)
        Me.TabPage_6.Controls.Add(Me.TabPanel_6)
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_6.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_6.Name = "TabPanel_6"
        '
        'TabPage_7
        '
        Me.TabPage_7.Controls.Add(Me.tabPanel7)
        Me.TabPage_7.Controls.Add(Me.TabPanel_7)
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_7.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_7.Name = "TabPanel_7"
        '
        'TabPage_8
        '
        Me.TabPage_8.Controls.Add(Me.tabPanel8)
        Me.TabPage_8.Controls.Add(Me.TabPanel_8)
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_8.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_8.Name = "TabPanel_8"
        '
        'TabPage_9
        '
        Me.TabPage_9.Controls.Add(Me.tabPanel9)
        Me.TabPage_9.Controls.Add(Me.TabPanel_9)
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPage_9.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_9.Name = "TabPanel_9"
        '
        'TabPage_10
        '
        Me.TabPage_10.Controls.Add(Me.tabPanel10)
        Me.TabPage_10.Controls.Add(Me.TabPanel_10)
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_10.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_10.Name = "TabPanel_10"
        '
        'TabPage_11
        '
        Me.TabPage_11.Controls.Add(Me.tabPanel11)
        Me.TabPage_11.Controls.Add(Me.TabPanel_11)
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_11.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.Panel_Sunflowers.Name = "Panel_Sunflowers"
        Me.Check_Sunflowers.Name = "Check_Sunflowers"
        Me.Check_LinRegYXLine.Name = "Check_LinRegYXLine"
        Me.Check_Connect.Name = "Check_Connect"
        Me.Check_Spline.Name = "Check_Spline"
        Me.Check_MedSmooth.Name = "Check_MedSmooth"
        Me.Check_LOESS.Name = "Check_LOESS"
        Me.Check_Poly.Name = "Check_Poly"
        Me.Check_CLLine.Name = "Check_CLLine"
        Me.Check_PLLine.Name = "Check_PLLine"
        Me.Check_Resids.Name = "Check_Resids"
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
        Me.Check_BoxPlotHort.Name = "Check_BoxPlotHort"
        Me.Check_BoxPlotVert.Name = "Check_BoxPlotVert"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MinorGridX.Name = "Check_MinorGridX"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Check_DataBarsLeft.Name = "Check_DataBarsLeft"
        Me.Check_DataBarsRight.Name = "Check_DataBarsRight"
        Me.Check_DataBarsTop.Name = "Check_DataBarsTop"
        Me.Check_DataBarsBottom.Name = "Check_DataBarsBottom"
        Me.Check_DataTicksLeft.Name = "Check_DataTicksLeft"
        Me.Check_DataLinesLeft.Name = "Check_DataLinesLeft"
        Me.Check_DataLinesTop.Name = "Check_DataLinesTop"
        Me.Check_DotPlotHort.Name = "Check_DotPlotHort"
        Me.Check_DotPlotVert.Name = "Check_DotPlotVert"
        Me.Check_HMean.Name = "Check_HMean"
        Me.Check_VMean.Name = "Check_VMean"
        Me.Panel49.Name = "Panel49"
        Me.Panel48.Name = "Panel48"
        Me.Check_DataLinesRight.Name = "Check_DataLinesRight"
        Me.Check_DataLinesBottom.Name = "Check_DataLinesBottom"
        Me.PanelNC7.Name = "PanelNC7"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Btn_TopAxisLabelFont.Name = "Btn_TopAxisLabelFont"
        Me.Combo_TopLabel.Name = "Combo_TopLabel"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Panel50.Name = "Panel50"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Btn_TopMinorTick.Name = "Btn_TopMinorTick"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.Btn_DataTicksTop.Name = "Btn_DataTicksTop"
        Me.Check_DataTicksTop.Name = "Check_DataTicksTop"
        Me.Btn_DataTicksLeft.Name = "Btn_DataTicksLeft"
        Me.Check_DataTicksRight.Name = "Check_DataTicksRight"
        Me.Check_DataTicksBottom.Name = "Check_DataTicksBottom"
        '
        'TabPage_5
        '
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
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Check_TickLabelsRight.Name = "Check_TickLabelsRight"
        Me.Check_TickLabelsLeft.Name = "Check_TickLabelsLeft"
        Me.Check_BottomLine.Name = "Check_BottomLine"
        Me.Check_TopLine.Name = "Check_TopLine"
        Me.Check_TickLabelsBottom.Name = "Check_TickLabelsBottom"
        Me.Check_TickLabelsTop.Name = "Check_TickLabelsTop"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Check_MinorTicksBottom.Name = "Check_MinorTicksBottom"
        Me.Check_MinorTicksTop.Name = "Check_MinorTicksTop"
        Me.Check_TopLabel.Name = "Check_TopLabel"
        Me.PanelNC19.Name = "PanelNC19"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_GridMinorH.Name = "Btn_GridMinorH"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_LinRegYXLineFmt.Name = "Btn_LinRegYXLineFmt"
        Me.Btn_HMean.Name = "Btn_HMean"
        Me.Btn_VMean.Name = "Btn_VMean"
        Me.Btn_Connect.Name = "Btn_Connect"
        Me.Btn_Spline.Name = "Btn_Spline"
        Me.Btn_MedSmooth.Name = "Btn_MedSmooth"
        Me.Btn_LOESS.Name = "Btn_LOESS"
        Me.Btn_PolyLine.Name = "Btn_PolyLine"
        Me.Btn_CLLineFmt.Name = "Btn_CLLineFmt"
        Me.Btn_PLLineFmt.Name = "Btn_PLLineFmt"
        Me.Btn_ResidsFmt.Name = "Btn_ResidsFmt"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.PanelNC27.Name = "PanelNC27"
        Me.PanelNC17.Name = "PanelNC17"
        Me.PanelNC33.Name = "PanelNC33"
        Me.Label56.Name = "Label56"
        Me.Label16.Name = "Label16"
        Me.HeadingUnderline35.Name = "HeadingUnderline35"
        Me.PanelNC30.Name = "PanelNC30"
        Me.HeadingUnderline34.Name = "HeadingUnderline34"
        Me.PanelNC21.Name = "PanelNC21"
        Me.HeadingUnderline33.Name = "HeadingUnderline33"
        Me.Label141.Name = "Label141"
        Me.Label144.Name = "Label144"
        Me.Btn_TopLabelShift.Name = "Btn_TopLabelShift"
        Me.Btn_LeftLabelShift.Name = "Btn_LeftLabelShift"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LeftRefLabShift.Name = "Btn_LeftRefLabShift"
        Me.Btn_BottomRefLabShift.Name = "Btn_BottomRefLabShift"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Panel1.Name = "Panel1"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.PanelNC9.Name = "PanelNC9"
        Me.Btn_BottomLabelShift.Name = "Btn_BottomLabelShift"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_RightLabelShift.Name = "Btn_RightLabelShift"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
        Me.Btn_RightRefLabShift.Name = "Btn_RightRefLabShift"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Btn_TopRefLabShift.Name = "Btn_TopRefLabShift"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_BottomMinorTick.Name = "Btn_BottomMinorTick"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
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
        Me.TabPage_12.Controls.Add(Me.tabPanel12)
        Me.TabPage_12.Controls.Add(Me.TabPanel_12)
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_12.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.PanelNC10.Name = "PanelNC10"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.LabelNC6.Name = "LabelNC6"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC36.Name = "PanelNC36"
        Me.PanelNC26.Name = "PanelNC26"
        Me.PanelNC25.Name = "PanelNC25"
        Me.PanelNC14.Name = "PanelNC14"
        Me.PanelNC44.Name = "PanelNC44"
        Me.PanelNC42.Name = "PanelNC42"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC52.Name = "PanelNC52"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC50.Name = "PanelNC50"
        Me.PanelNC49.Name = "PanelNC49"
        Me.PanelNC54.Name = "PanelNC54"
        Me.PanelNC53.Name = "PanelNC53"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC65.Name = "PanelNC65"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC63.Name = "PanelNC63"
        Me.TabButton_15.Name = "TabButton_15"
        Me.TabButton_14.Name = "TabButton_14"
        Me.TabButton_13.Name = "TabButton_13"
        '
        'TabPage_13
        '
        Me.TabPage_13.Controls.Add(Me.TabPanel_13)
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_13.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_14
        '
        Me.TabPage_14.Controls.Add(Me.TabPanel_14)
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_14.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_15
        '
        Me.TabPage_15.Controls.Add(Me.TabPanel_15)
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
        Me.PanelNC23.Name = "PanelNC23"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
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
        Me.LabelNC10.Name = "LabelNC10"
        Me.PanelNC106.Name = "PanelNC106"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC16.Name = "LabelNC16"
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
        Me.Panel7.Name = "Panel7"
        Me.Spin_ExNumGroups.Name = "Spin_ExNumGroups"
        Me.Spin_ExNumGroups.Maximum = 100000
        Me.Spin_ExNumGroups.Minimum = -100000
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.Label169.Name = "Label169"
        Me.Panel8.Name = "Panel8"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.TabControlNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC1.Name = "TabControlNC1"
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
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_AddLine.Name = "Btn_AddLine"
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
        Me.TabPage16.Controls.Add(Me.tabPanel16)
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
        Me.Check_TLabelCustomLayout.Name = "Check_TLabelCustomLayout"
        Me.Check_TLabelCustomFont.Name = "Check_TLabelCustomFont"
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.Btn_TLabelShift.Name = "Btn_TLabelShift"
        Me.Btn_TLabelFont.Name = "Btn_TLabelFont"
        Me.Spin_TLabelWidthI.Name = "Spin_TLabelWidthI"
        Me.Spin_TLabelWidthI.Maximum = 100000
        Me.Spin_TLabelWidthI.Minimum = -100000
        Me.Btn_TLabelShiftI.Name = "Btn_TLabelShiftI"
        Me.Btn_TLabelFontI.Name = "Btn_TLabelFontI"
        Me.Spin_TLabelLengthI.Name = "Spin_TLabelLengthI"
        Me.Spin_TLabelLengthI.Maximum = 100000
        Me.Spin_TLabelLengthI.Minimum = -100000
        Me.Check_TLabelCustomLength.Name = "Check_TLabelCustomLength"
        Me.Check_TLabelCustomWidth.Name = "Check_TLabelCustomWidth"
        Me.Spin_TLabelLength.Name = "Spin_TLabelLength"
        Me.Spin_TLabelLength.Maximum = 100000
        Me.Spin_TLabelLength.Minimum = -100000
        Me.Spin_TLabelWidth.Name = "Spin_TLabelWidth"
        Me.Spin_TLabelWidth.Maximum = 100000
        Me.Spin_TLabelWidth.Minimum = -100000
        Me.Combo_TrendLineLabel.Name = "Combo_TrendLineLabel"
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
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_22.Name = "Radio_22"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Spin_LegendSpacingAfter.Maximum = 100000
        Me.Spin_LegendSpacingAfter.Minimum = -100000
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Spin_LegendSpacingBefore.Maximum = 100000
        Me.Spin_LegendSpacingBefore.Minimum = -100000
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginRight.Maximum = 100000
        Me.Spin_LegendMarginRight.Minimum = -100000
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMarginTop.Maximum = 100000
        Me.Spin_LegendMarginTop.Minimum = -100000
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegendMarginBottom.Maximum = 100000
        Me.Spin_LegendMarginBottom.Minimum = -100000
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
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendShowGroups.Name = "Check_LegendShowGroups"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_SLabelSymbolSizeI.Maximum = 100000
        Me.Spin_SLabelSymbolSizeI.Minimum = -100000
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSize.Maximum = 100000
        Me.Spin_SLabelSymbolSize.Minimum = -100000
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendMargSymText.Maximum = 100000
        Me.Spin_LegendMargSymText.Minimum = -100000
        Me.DropDown_TLabelShowSymbols.Name = "DropDown_TLabelShowSymbols"
        Me.DropDown_LegendLabelOrder.Name = "DropDown_LegendLabelOrder"
        Me.TextBox_LegendSeparator.Name = "TextBox_LegendSeparator"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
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
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.PanelNC141.Name = "PanelNC141"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_GLabVSpace.Maximum = 100000
        Me.Spin_GLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.PanelNC142.Name = "PanelNC142"
        Me.Spin_TLabVSpace.Name = "Spin_TLabVSpace"
        Me.Spin_TLabVSpace.Maximum = 100000
        Me.Spin_TLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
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
        Me.Label225.Name = "Label225"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Spin_LegendMargBetweenRows.Maximum = 100000
        Me.Spin_LegendMargBetweenRows.Minimum = -100000
        Me.Label174.Name = "Label174"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.PanelNC97.Name = "PanelNC97"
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
        Me.PanelNC114.Name = "PanelNC114"
        Me.Btn_LegendTitleLayoutTrend.Name = "Btn_LegendTitleLayoutTrend"
        Me.Btn_LegendTitleFontTrend.Name = "Btn_LegendTitleFontTrend"
        Me.TextBox_LegendTitleTrend.Name = "TextBox_LegendTitleTrend"
        Me.Check_LegendTitleTrend.Name = "Check_LegendTitleTrend"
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
        Me.Btn_DataTicksBottom.Name = "Btn_DataTicksBottom"
        Me.Btn_DataTicksRight.Name = "Btn_DataTicksRight"
        Me.PanelNC145.Name = "PanelNC145"
        Me.PanelNC146.Name = "PanelNC146"
        Me.PanelNC132.Name = "PanelNC132"
        Me.PanelNC138.Name = "PanelNC138"
        Me.PanelNC147.Name = "PanelNC147"
        Me.PanelNC150.Name = "PanelNC150"
        Me.PanelNC149.Name = "PanelNC149"
        Me.PanelNC148.Name = "PanelNC148"
        Me.Btn_DataRefLinesBottom.Name = "Btn_DataRefLinesBottom"
        Me.Btn_DataRefLinesRight.Name = "Btn_DataRefLinesRight"
        Me.Btn_DataRefLinesTop.Name = "Btn_DataRefLinesTop"
        Me.Btn_DataRefLinesLeft.Name = "Btn_DataRefLinesLeft"
        Me.Label9.Name = "Label9"
        Me.PanelNC55.Name = "PanelNC55"
        Me.Btn_DataBarsBottom.Name = "Btn_DataBarsBottom"
        Me.PanelNC56.Name = "PanelNC56"
        Me.Btn_DataBarsTop.Name = "Btn_DataBarsTop"
        Me.PanelNC151.Name = "PanelNC151"
        Me.Btn_DataBarsLeft.Name = "Btn_DataBarsLeft"
        Me.PanelNC152.Name = "PanelNC152"
        Me.Btn_DataBarsRight.Name = "Btn_DataBarsRight"
        Me.Label10.Name = "Label10"
        Me.Btn_BoxPlotVert.Name = "Btn_BoxPlotVert"
        Me.Btn_BoxPlotHort.Name = "Btn_BoxPlotHort"
        Me.Btn_DotPlotHort.Name = "Btn_DotPlotHort"
        Me.Btn_DotPlotVert.Name = "Btn_DotPlotVert"
        Me.Panel19.Name = "Panel19"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.Btn_HistoHort.Name = "Btn_HistoHort"
        Me.Check_HistoVert.Name = "Check_HistoVert"
        Me.Check_HistoHort.Name = "Check_HistoHort"
        Me.Btn_HistoVert.Name = "Btn_HistoVert"
        Me.PanelNC12.Name = "PanelNC12"
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC58.Name = "PanelNC58"
        Me.PanelNC57.Name = "PanelNC57"
        Me.PanelNC60.Name = "PanelNC60"
        Me.PanelNC59.Name = "PanelNC59"
        Me.PanelNC155.Name = "PanelNC155"
        Me.Btn_DTraceHort.Name = "Btn_DTraceHort"
        Me.PanelNC156.Name = "PanelNC156"
        Me.Btn_DTraceVert.Name = "Btn_DTraceVert"
        Me.Check_DTraceVert.Name = "Check_DTraceVert"
        Me.Check_DTraceHort.Name = "Check_DTraceHort"
        Me.Panel21.Name = "Panel21"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.Btn_OrderDownVert.Name = "Btn_OrderDownVert"
        Me.Btn_OrderUpVert.Name = "Btn_OrderUpVert"
        Me.ListBox_BorderOrderVert.Name = "ListBox_BorderOrderVert"
        Me.LabelNC37.Name = "LabelNC37"
        Me.LabelNC39.Name = "LabelNC39"
        Me.Btn_OrderDownHort.Name = "Btn_OrderDownHort"
        Me.Btn_OrderUpHort.Name = "Btn_OrderUpHort"
        Me.ListBox_BorderOrderHort.Name = "ListBox_BorderOrderHort"
        Me.Label6.Name = "Label6"
        Me.Btn_PetalLine.Name = "Btn_PetalLine"
        Me.Spin_SunXBins.Name = "Spin_SunXBins"
        Me.Spin_SunXBins.Maximum = 100000
        Me.Spin_SunXBins.Minimum = -100000
        Me.Spin_SunYBins.Name = "Spin_SunYBins"
        Me.Spin_SunYBins.Maximum = 100000
        Me.Spin_SunYBins.Minimum = -100000
        Me.Spin_SunMaxPetals.Name = "Spin_SunMaxPetals"
        Me.Spin_SunMaxPetals.Maximum = 100000
        Me.Spin_SunMaxPetals.Minimum = -100000
        Me.Spin_SunZBins.Name = "Spin_SunZBins"
        Me.Spin_SunZBins.Maximum = 100000
        Me.Spin_SunZBins.Minimum = -100000
        Me.Check_ShowSymbols.Name = "Check_ShowSymbols"
        Me.PanelNC159.Name = "PanelNC159"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.Panel6.Name = "Panel6"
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
        Me.PanelNC45.Name = "PanelNC45"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        Me.Label22.Name = "Label22"
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        Me.Label104.Name = "Label104"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.PanelNC4.Name = "PanelNC4"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC1.Name = "LabelNC1"
        Me.PanelNC16.Name = "PanelNC16"
        Me.HeadingUnderline13.Name = "HeadingUnderline13"
        Me.LabelNC9.Name = "LabelNC9"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.DropDown_ScaleX.Name = "DropDown_ScaleX"
        Me.PanelNC41.Name = "PanelNC41"
        Me.Label50.Name = "Label50"
        Me.DropDown_LogBaseX.Name = "DropDown_LogBaseX"
        Me.DropDown_LogFormatX.Name = "DropDown_LogFormatX"
        Me.Label153.Name = "Label153"
        Me.LabelNC18.Name = "LabelNC18"
        Me.PanelNC18.Name = "PanelNC18"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.PanelNC20.Name = "PanelNC20"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.LabelNC17.Name = "LabelNC17"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.PanelNC29.Name = "PanelNC29"
        Me.Label47.Name = "Label47"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.Label51.Name = "Label51"
        Me.LabelNC19.Name = "LabelNC19"
        Me.LabelNC20.Name = "LabelNC20"
        Me.LabelNC21.Name = "LabelNC21"
        Me.PanelNC43.Name = "PanelNC43"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.Panel17.Name = "Panel17"
        Me.HeadingUnderline16.Name = "HeadingUnderline16"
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
        Me.Combo_XAxisMin.Name = "Combo_XAxisMin"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.Combo_XLineMax.Name = "Combo_XLineMax"
        Me.Combo_XLineMin.Name = "Combo_XLineMin"
        Me.Combo_YLineMax.Name = "Combo_YLineMax"
        Me.Combo_YLineMin.Name = "Combo_YLineMin"
        Me.Combo_YCrossesXLeft.Name = "Combo_YCrossesXLeft"
        Me.Combo_YCrossesXRight.Name = "Combo_YCrossesXRight"
        Me.Combo_XCrossesYTop.Name = "Combo_XCrossesYTop"
        Me.Combo_XCrossesYBottom.Name = "Combo_XCrossesYBottom"
        Me.Combo_XGrid2.Name = "Combo_XGrid2"
        Me.Combo_YGrid2.Name = "Combo_YGrid2"
        Me.Combo_YGrid1.Name = "Combo_YGrid1"
        Me.Combo_XGrid1.Name = "Combo_XGrid1"
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC25.Name = "LabelNC25"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.Check_ExXIntsOnly.Name = "Check_ExXIntsOnly"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.LabelNC32.Name = "LabelNC32"
        Me.Spin_ExNumPoints.Name = "Spin_ExNumPoints"
        Me.Spin_ExNumPoints.Maximum = 100000
        Me.Spin_ExNumPoints.Minimum = -100000
        Me.LabelNC35.Name = "LabelNC35"
        Me.Combo_ExXMax.Name = "Combo_ExXMax"
        Me.LabelNC36.Name = "LabelNC36"
        Me.Combo_ExXMin.Name = "Combo_ExXMin"
        Me.LabelNC52.Name = "LabelNC52"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.LabelNC60.Name = "LabelNC60"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.PanelNC24.Name = "PanelNC24"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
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
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Symbols.Name = "Btn_Symbols"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.Btn_ConBandLineFmt.Name = "Btn_ConBandLineFmt"
        Me.Check_ConBandLine.Name = "Check_ConBandLine"
        Me.Btn_OrthReg.Name = "Btn_OrthReg"
        Me.Check_OrthReg.Name = "Check_OrthReg"
        Me.Btn_LinRegXY.Name = "Btn_LinRegXY"
        Me.Check_LinRegXY.Name = "Check_LinRegXY"
        Me.Btn_ProbEllipLineFmt.Name = "Btn_ProbEllipLineFmt"
        Me.Check_ProbEllipLine.Name = "Check_ProbEllipLine"
        Me.Btn_ProbEllipFillFmt.Name = "Btn_ProbEllipFillFmt"
        Me.Check_ProbEllipFill.Name = "Check_ProbEllipFill"
        Me.Btn_ConBandFillFmt.Name = "Btn_ConBandFillFmt"
        Me.Check_ConBandFill.Name = "Check_ConBandFill"
        Me.Btn_PLFillFmt.Name = "Btn_PLFillFmt"
        Me.Btn_CLFillFmt.Name = "Btn_CLFillFmt"
        Me.Check_CLFill.Name = "Check_CLFill"
        Me.Check_PLFill.Name = "Check_PLFill"
        Me.PanelNC22.Name = "PanelNC22"
        Me.HeadingUnderline23.Name = "HeadingUnderline23"
        Me.Spin_AlphaPL.Name = "Spin_AlphaPL"
        Me.Spin_AlphaPL.Maximum = 100000
        Me.Spin_AlphaPL.Minimum = -100000
        Me.Spin_NumCalc.Name = "Spin_NumCalc"
        Me.Spin_NumCalc.Maximum = 100000
        Me.Spin_NumCalc.Minimum = -100000
        Me.Label8.Name = "Label8"
        Me.Spin_AlphaCL.Name = "Spin_AlphaCL"
        Me.Spin_AlphaCL.Maximum = 100000
        Me.Spin_AlphaCL.Minimum = -100000
        Me.Spin_AlphaConBand.Name = "Spin_AlphaConBand"
        Me.Spin_AlphaConBand.Maximum = 100000
        Me.Spin_AlphaConBand.Minimum = -100000
        Me.Spin_AlphaProbEllip.Name = "Spin_AlphaProbEllip"
        Me.Spin_AlphaProbEllip.Maximum = 100000
        Me.Spin_AlphaProbEllip.Minimum = -100000
        Me.LabelNC74.Name = "LabelNC74"
        Me.Btn_RobRegQ.Name = "Btn_RobRegQ"
        Me.Check_RobRegM.Name = "Check_RobRegM"
        Me.Check_RobRegQ.Name = "Check_RobRegQ"
        Me.Btn_RobRegM.Name = "Btn_RobRegM"
        Me.Spin_PolyOrder.Name = "Spin_PolyOrder"
        Me.Spin_PolyOrder.Maximum = 100000
        Me.Spin_PolyOrder.Minimum = -100000
        Me.LabelNC68.Name = "LabelNC68"
        Me.LabelNC63.Name = "LabelNC63"
        Me.DropDown_ConnectionOrder.Name = "DropDown_ConnectionOrder"
        Me.Spin_RowsInSmooth.Name = "Spin_RowsInSmooth"
        Me.Spin_RowsInSmooth.Maximum = 100000
        Me.Spin_RowsInSmooth.Minimum = -100000
        Me.Label7.Name = "Label7"
        Me.Spin_LoessRobIter.Name = "Spin_LoessRobIter"
        Me.Spin_LoessRobIter.Maximum = 100000
        Me.Spin_LoessRobIter.Minimum = -100000
        Me.Spin_CalcFracLoess.Name = "Spin_CalcFracLoess"
        Me.Spin_CalcFracLoess.Maximum = 100000
        Me.Spin_CalcFracLoess.Minimum = -100000
        Me.Spin_NumCalcLoess.Name = "Spin_NumCalcLoess"
        Me.Spin_NumCalcLoess.Maximum = 100000
        Me.Spin_NumCalcLoess.Minimum = -100000
        Me.Label11.Name = "Label11"
        Me.Label13.Name = "Label13"
        Me.Label15.Name = "Label15"
        Me.PanelNC162.Name = "PanelNC162"
        Me.PanelNC165.Name = "PanelNC165"
        Me.PanelNC164.Name = "PanelNC164"
        Me.Label17.Name = "Label17"
        Me.PanelNC163.Name = "PanelNC163"
        Me.Check_RemoveIntercept.Name = "Check_RemoveIntercept"
        Me.PanelNC169.Name = "PanelNC169"
        Me.Btn_LinRegYXFillFmt.Name = "Btn_LinRegYXFillFmt"
        Me.Check_LinRegYXFill.Name = "Check_LinRegYXFill"
        Me.Btn_MedSmoothFill.Name = "Btn_MedSmoothFill"
        Me.Check_MedSmoothFill.Name = "Check_MedSmoothFill"
        Me.Btn_SplineFill.Name = "Btn_SplineFill"
        Me.Check_SplineFill.Name = "Check_SplineFill"
        Me.Btn_LoessFill.Name = "Btn_LoessFill"
        Me.Check_LoessFill.Name = "Check_LoessFill"
        Me.Btn_PolyFill.Name = "Btn_PolyFill"
        Me.Check_PolyFill.Name = "Check_PolyFill"
        Me.PanelNC173.Name = "PanelNC173"
        Me.PanelNC172.Name = "PanelNC172"
        Me.PanelNC171.Name = "PanelNC171"
        Me.PanelNC170.Name = "PanelNC170"
        Me.PanelNC174.Name = "PanelNC174"
        Me.Btn_ConnectFill.Name = "Btn_ConnectFill"
        Me.Check_ConnectFill.Name = "Check_ConnectFill"
        Me.DropDown_FillToLoess.Name = "DropDown_FillToLoess"
        Me.DropDown_FillToConnect.Name = "DropDown_FillToConnect"
        Me.DropDown_FillToPoly.Name = "DropDown_FillToPoly"
        Me.DropDown_FillToLinReg.Name = "DropDown_FillToLinReg"
        Me.DropDown_FillToMedSmooth.Name = "DropDown_FillToMedSmooth"
        Me.DropDown_FillToSpline.Name = "DropDown_FillToSpline"
        Me.Spin_LoessPolyOrder.Name = "Spin_LoessPolyOrder"
        Me.Spin_LoessPolyOrder.Maximum = 100000
        Me.Spin_LoessPolyOrder.Minimum = -100000
        Me.Spin_SplineDerivatives.Name = "Spin_SplineDerivatives"
        Me.Spin_SplineDerivatives.Maximum = 100000
        Me.Spin_SplineDerivatives.Minimum = -100000
        Me.Panel_RefLineSingle.Name = "Panel_RefLineSingle"
        Me.Btn_Line45.Name = "Btn_Line45"
        Me.Check_Line45.Name = "Check_Line45"
        Me.DropDown_Line45Fill.Name = "DropDown_Line45Fill"
        Me.Check_Line45Fill.Name = "Check_Line45Fill"
        Me.Btn_Line45Fill.Name = "Btn_Line45Fill"
        Me.Spin_Line45FillTransparency.Name = "Spin_Line45FillTransparency"
        Me.Spin_Line45FillTransparency.Maximum = 100000
        Me.Spin_Line45FillTransparency.Minimum = -100000
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.Check_DataLabelSizeOverride.Name = "Check_DataLabelSizeOverride"
        Me.Check_DataLabelColorOverride.Name = "Check_DataLabelColorOverride"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Btn_UpperCILineFmt.Name = "Btn_UpperCILineFmt"
        Me.Btn_DiffLineFmt.Name = "Btn_DiffLineFmt"
        Me.Btn_UpperLineFmt.Name = "Btn_UpperLineFmt"
        Me.Btn_LowerCILineFmt.Name = "Btn_LowerCILineFmt"
        Me.Btn_LowerLineFmt.Name = "Btn_LowerLineFmt"
        Me.Btn_DiffCILineFmt.Name = "Btn_DiffCILineFmt"
        Me.Btn_LowerCIFillFmt.Name = "Btn_LowerCIFillFmt"
        Me.Btn_DiffCIFillFmt.Name = "Btn_DiffCIFillFmt"
        Me.Btn_UpperCIFillFmt.Name = "Btn_UpperCIFillFmt"
        Me.Check_UpperCIFill.Name = "Check_UpperCIFill"
        Me.Check_LowerCILine.Name = "Check_LowerCILine"
        Me.Check_DiffCIFill.Name = "Check_DiffCIFill"
        Me.Check_LowerCIFill.Name = "Check_LowerCIFill"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.Check_UpperLine.Name = "Check_UpperLine"
        Me.Check_UpperCILine.Name = "Check_UpperCILine"
        Me.Check_LowerLine.Name = "Check_LowerLine"
        Me.Check_DiffLine.Name = "Check_DiffLine"
        Me.Check_DiffCILine.Name = "Check_DiffCILine"
        Me.Btn_LimitsFillFmt.Name = "Btn_LimitsFillFmt"
        Me.Check_LimitsFill.Name = "Check_LimitsFill"
        Me.Check_CombineGroups.Name = "Check_CombineGroups"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.btnDataTicksBottom.Name = "btnDataTicksBottom"
        Me.btnDataTicksRight.Name = "btnDataTicksRight"
        Me.btnDataRefLinesBottom.Name = "btnDataRefLinesBottom"
        Me.btnDataRefLinesRight.Name = "btnDataRefLinesRight"
        Me.btnDataRefLinesTop.Name = "btnDataRefLinesTop"
        Me.btnDataRefLinesLeft.Name = "btnDataRefLinesLeft"
        Me.btnDataBarsBottom.Name = "btnDataBarsBottom"
        Me.btnDataBarsTop.Name = "btnDataBarsTop"
        Me.btnDataBarsLeft.Name = "btnDataBarsLeft"
        Me.btnDataBarsRight.Name = "btnDataBarsRight"
        Me.btnBoxPlotVert.Name = "btnBoxPlotVert"
        Me.btnBoxPlotHort.Name = "btnBoxPlotHort"
        Me.btnDotPlotHort.Name = "btnDotPlotHort"
        Me.btnDotPlotVert.Name = "btnDotPlotVert"
        Me.btnHistoHort.Name = "btnHistoHort"
        Me.checkHistoVert.Name = "checkHistoVert"
        Me.checkHistoHort.Name = "checkHistoHort"
        Me.btnHistoVert.Name = "btnHistoVert"
        Me.btnDTraceHort.Name = "btnDTraceHort"
        Me.btnDTraceVert.Name = "btnDTraceVert"
        Me.checkDTraceVert.Name = "checkDTraceVert"
        Me.checkDTraceHort.Name = "checkDTraceHort"
        Me.btnOrderDownVert.Name = "btnOrderDownVert"
        Me.btnOrderUpVert.Name = "btnOrderUpVert"
        Me.listBoxBorderOrderVert.Name = "listBoxBorderOrderVert"
        Me.checkMinorTicksBottom.Name = "checkMinorTicksBottom"
        Me.checkMinorTicksTop.Name = "checkMinorTicksTop"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnGridMinorH.Name = "btnGridMinorH"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnLinRegYxLineFmt.Name = "btnLinRegYxLineFmt"
        Me.btnHMean.Name = "btnHMean"
        Me.btnVMean.Name = "btnVMean"
        Me.btnConnect.Name = "btnConnect"
        Me.btnSpline.Name = "btnSpline"
        Me.btnMedSmooth.Name = "btnMedSmooth"
        Me.btnLoess.Name = "btnLoess"
        Me.btnPolyLine.Name = "btnPolyLine"
        Me.btnClLineFmt.Name = "btnClLineFmt"
        Me.btnPlLineFmt.Name = "btnPlLineFmt"
        Me.btnResidsFmt.Name = "btnResidsFmt"
        Me.btnTopLabelShift.Name = "btnTopLabelShift"
        Me.btnLeftLabelShift.Name = "btnLeftLabelShift"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.btnLeftRefLabShift.Name = "btnLeftRefLabShift"
        Me.btnBottomRefLabShift.Name = "btnBottomRefLabShift"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.btnBottomLabelShift.Name = "btnBottomLabelShift"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.checkExXIntsOnly.Name = "checkExXIntsOnly"
        Me.checkExYIntsOnly.Name = "checkExYIntsOnly"
        Me.spinExNumPoints.Name = "spinExNumPoints"
        Me.spinExNumPoints.Maximum = 100000
        Me.spinExNumPoints.Minimum = -100000
        Me.comboExXMax.Name = "comboExXMax"
        Me.comboExXMin.Name = "comboExXMin"
        Me.comboExYMax.Name = "comboExYMax"
        Me.comboExYMin.Name = "comboExYMin"
        Me.btnExNewData.Name = "btnExNewData"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkInteriorFill.Name = "checkInteriorFill"
        Me.panelPicBox.Name = "panelPicBox"
        Me.checkExActualSize.Name = "checkExActualSize"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.btnExHide.Name = "btnExHide"
        Me.tabButton16.Name = "tabButton16"
        Me.tabPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel16.Name = "tabPanel16"
        Me.spinIntTransparency.Name = "spinIntTransparency"
        Me.spinIntTransparency.Maximum = 100000
        Me.spinIntTransparency.Minimum = -100000
        Me.spinBgTransparency.Name = "spinBgTransparency"
        Me.spinBgTransparency.Maximum = 100000
        Me.spinBgTransparency.Minimum = -100000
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
        Me.Button11.Name = "Button11"
        Me.CheckBox01.Name = "CheckBox01"
        Me.Button01.Name = "Button01"
        Me.Button02.Name = "Button02"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox03.Name = "CheckBox03"
        Me.Panel01.Name = "Panel01"
        Me.HeadingUnderline01.Name = "HeadingUnderline01"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox01.Maximum = 100000
        Me.SpinBox01.Minimum = -100000
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox02.Maximum = 100000
        Me.SpinBox02.Minimum = -100000
        Me.Label01.Name = "Label01"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox03.Maximum = 100000
        Me.SpinBox03.Minimum = -100000
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox04.Maximum = 100000
        Me.SpinBox04.Minimum = -100000
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox05.Maximum = 100000
        Me.SpinBox05.Minimum = -100000
        Me.Label02.Name = "Label02"
        Me.Button03.Name = "Button03"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox05.Name = "CheckBox05"
        Me.Button04.Name = "Button04"
        Me.SpinBox06.Name = "SpinBox06"
        Me.SpinBox06.Maximum = 100000
        Me.SpinBox06.Minimum = -100000
        Me.Label03.Name = "Label03"
        Me.Label04.Name = "Label04"
        Me.ComboBox01.Name = "ComboBox01"
        Me.SpinBox07.Name = "SpinBox07"
        Me.SpinBox07.Maximum = 100000
        Me.SpinBox07.Minimum = -100000
        Me.Label05.Name = "Label05"
        Me.SpinBox08.Name = "SpinBox08"
        Me.SpinBox08.Maximum = 100000
        Me.SpinBox08.Minimum = -100000
        Me.SpinBox09.Name = "SpinBox09"
        Me.SpinBox09.Maximum = 100000
        Me.SpinBox09.Minimum = -100000
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox10.Maximum = 100000
        Me.SpinBox10.Minimum = -100000
        Me.Label06.Name = "Label06"
        Me.Label07.Name = "Label07"
        Me.Label08.Name = "Label08"
        Me.Panel02.Name = "Panel02"
        Me.Panel03.Name = "Panel03"
        Me.Panel04.Name = "Panel04"
        Me.Label09.Name = "Label09"
        Me.Panel05.Name = "Panel05"
        Me.CheckBox06.Name = "CheckBox06"
        Me.Panel06.Name = "Panel06"
        Me.Button05.Name = "Button05"
        Me.CheckBox07.Name = "CheckBox07"
        Me.Button06.Name = "Button06"
        Me.CheckBox08.Name = "CheckBox08"
        Me.Button07.Name = "Button07"
        Me.CheckBox09.Name = "CheckBox09"
        Me.Button08.Name = "Button08"
        Me.CheckBox10.Name = "CheckBox10"
        Me.Button09.Name = "Button09"
        Me.CheckBox11.Name = "CheckBox11"
        Me.Panel07.Name = "Panel07"
        Me.Panel08.Name = "Panel08"
        Me.Panel09.Name = "Panel09"
        Me.CheckBox12.Name = "CheckBox12"
        Me.ScaleSpinBox.Name = "ScaleSpinBox"
        Me.ScaleSpinBox.Maximum = 100000
        Me.ScaleSpinBox.Minimum = -100000
        Me.TitleLabel.Name = "TitleLabel"
        Me.PlotPanel.Name = "PlotPanel"
        Me.AxisSpinBox.Name = "AxisSpinBox"
        Me.AxisSpinBox.Maximum = 100000
        Me.AxisSpinBox.Minimum = -100000
        Me.MainHeadingUnderline.Name = "MainHeadingUnderline"
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.LegendPanel.Name = "LegendPanel"
        Me.SubHeadingUnderline.Name = "SubHeadingUnderline"
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.Name = "MainTabControl"
        '
        'DataTabPage
        '
        Me.DataTabPage.Name = "DataTabPage"
        Me.DataTabPage.Size = New System.Drawing.Size(600, 450)
        '
        'StyleTabPage
        '
        Me.StyleTabPage.Name = "StyleTabPage"
        Me.StyleTabPage.Size = New System.Drawing.Size(600, 450)
        Me.ControlPanel.Name = "ControlPanel"
        Me.FooterPanel.Name = "FooterPanel"
        '
        'AxesTabPage
        '
        Me.AxesTabPage.Name = "AxesTabPage"
        Me.AxesTabPage.Size = New System.Drawing.Size(600, 450)
        Me.RadioLinear.Name = "RadioLinear"
        Me.RadioLog.Name = "RadioLog"
        Me.RadioDate.Name = "RadioDate"
        Me.RadioScatter.Name = "RadioScatter"
        Me.RadioLine.Name = "RadioLine"
        Me.RadioBar.Name = "RadioBar"
        Me.RadioArea.Name = "RadioArea"
        Me.RadioPie.Name = "RadioPie"
        Me.RadioStep.Name = "RadioStep"
        Me.RadioBubble.Name = "RadioBubble"
        Me.RadioDot.Name = "RadioDot"
        Me.RadioRegression.Name = "RadioRegression"
        Me.RadioSmooth.Name = "RadioSmooth"
        Me.RadioHistogram.Name = "RadioHistogram"
        Me.RadioBox.Name = "RadioBox"
        Me.RadioViolin.Name = "RadioViolin"
        Me.RadioRose.Name = "RadioRose"
        Me.RadioCandle.Name = "RadioCandle"
        Me.RadioFunnel.Name = "RadioFunnel"
        Me.RadioRadar.Name = "RadioRadar"
        Me.RadioContour.Name = "RadioContour"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.MarginSpinBox.Name = "MarginSpinBox"
        Me.MarginSpinBox.Maximum = 100000
        Me.MarginSpinBox.Minimum = -100000
        Me.checkDataBarsRight.Name = "checkDataBarsRight"
        Me.checkDataBarsTop.Name = "checkDataBarsTop"
        Me.checkDataBarsBottom.Name = "checkDataBarsBottom"
        Me.checkDataTicksLeft.Name = "checkDataTicksLeft"
        Me.checkDataLinesLeft.Name = "checkDataLinesLeft"
        Me.checkDataLinesTop.Name = "checkDataLinesTop"
        Me.checkDotPlotHort.Name = "checkDotPlotHort"
        Me.checkDotPlotVert.Name = "checkDotPlotVert"
        Me.checkHMean.Name = "checkHMean"
        Me.checkVMean.Name = "checkVMean"
        Me.checkDataLinesRight.Name = "checkDataLinesRight"
        Me.checkDataLinesBottom.Name = "checkDataLinesBottom"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.btnTopMinorTick.Name = "btnTopMinorTick"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.btnDataTicksTop.Name = "btnDataTicksTop"
        Me.checkDataTicksTop.Name = "checkDataTicksTop"
        Me.btnDataTicksLeft.Name = "btnDataTicksLeft"
        Me.checkDataTicksRight.Name = "checkDataTicksRight"
        Me.checkDataTicksBottom.Name = "checkDataTicksBottom"
        '
        'tabPage5
        '
        Me.tabPage5.Controls.Add(Me.TabPanel_5)
        Me.tabPage5.Controls.Add(Me.tabPanel5)
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.Size = New System.Drawing.Size(600, 450)
        Me.tabButton11.Name = "tabButton11"
        Me.tabPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel5.Name = "tabPanel5"
        '
        'tabPage3
        '
        Me.tabPage3.Controls.Add(Me.TabPanel_3)
        Me.tabPage3.Controls.Add(Me.tabPanel3)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel3.Name = "tabPanel3"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.checkTopLine.Name = "checkTopLine"
        Me.checkTickLabelsBottom.Name = "checkTickLabelsBottom"
        Me.checkTickLabelsTop.Name = "checkTickLabelsTop"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.ApplyButtonAlt.Name = "ApplyButtonAlt"
        Me.AxisY1LineColorBtn.Name = "AxisY1LineColorBtn"
        Me.AxisY1RtLineColorBtn.Name = "AxisY1RtLineColorBtn"
        Me.AxisY2LineColorBtn.Name = "AxisY2LineColorBtn"
        Me.BgFillBtn.Name = "BgFillBtn"
        Me.BgLineColorBtn.Name = "BgLineColorBtn"
        Me.BoxXLineColorBtn.Name = "BoxXLineColorBtn"
        Me.bPlotSplit.Name = "bPlotSplit"
        Me.BrowseButtonAlt.Name = "BrowseButtonAlt"
        Me.Button10Alt.Name = "Button10Alt"
        Me.Button10Extra.Name = "Button10Extra"
        Me.Button110.Name = "Button110"
        Me.Button111.Name = "Button111"
        Me.Button11Alt.Name = "Button11Alt"
        Me.Button12.Name = "Button12"
        Me.Button122.Name = "Button122"
        Me.Button12Alt.Name = "Button12Alt"
        Me.Button13.Name = "Button13"
        Me.Button13Alt.Name = "Button13Alt"
        Me.Button14.Name = "Button14"
        Me.Button14Alt.Name = "Button14Alt"
        Me.Button15.Name = "Button15"
        Me.Button15Alt.Name = "Button15Alt"
        Me.Button16.Name = "Button16"
        Me.Button162.Name = "Button162"
        Me.Button16Alt.Name = "Button16Alt"
        Me.Button17.Name = "Button17"
        Me.Button17Alt.Name = "Button17Alt"
        Me.Button18.Name = "Button18"
        Me.Button182.Name = "Button182"
        Me.Button18Alt.Name = "Button18Alt"
        Me.Button19.Name = "Button19"
        Me.Button19Alt.Name = "Button19Alt"
        Me.Button1Alt.Name = "Button1Alt"
        Me.Button2.Name = "Button2"
        Me.Button20.Name = "Button20"
        Me.Button20Alt.Name = "Button20Alt"
        Me.Button21.Name = "Button21"
        Me.Button21Alt.Name = "Button21Alt"
        Me.Button22.Name = "Button22"
        Me.Button22Alt.Name = "Button22Alt"
        Me.Button23.Name = "Button23"
        Me.Button24.Name = "Button24"
        Me.Button26.Name = "Button26"
        Me.Button27.Name = "Button27"
        Me.Button28.Name = "Button28"
        Me.Button29.Name = "Button29"
        Me.Button2Alt.Name = "Button2Alt"
        Me.Button3.Name = "Button3"
        Me.Button30.Name = "Button30"
        Me.Button31.Name = "Button31"
        Me.Button32.Name = "Button32"
        Me.Button322.Name = "Button322"
        Me.Button32Alt.Name = "Button32Alt"
        Me.Button33.Name = "Button33"
        Me.Button34.Name = "Button34"
        Me.Button35.Name = "Button35"
        Me.Button3Alt.Name = "Button3Alt"
        Me.Button4.Name = "Button4"
        Me.Button42.Name = "Button42"
        Me.Button42Alt.Name = "Button42Alt"
        Me.Button43.Name = "Button43"
        Me.Button44.Name = "Button44"
        Me.Button46.Name = "Button46"
        Me.Button4Alt.Name = "Button4Alt"
        Me.Button5.Name = "Button5"
        Me.Button52.Name = "Button52"
        Me.Button52Alt.Name = "Button52Alt"
        Me.Button53.Name = "Button53"
        Me.Button54.Name = "Button54"
        Me.Button55.Name = "Button55"
        Me.Button56.Name = "Button56"
        Me.Button5Alt.Name = "Button5Alt"
        Me.Button6.Name = "Button6"
        Me.Button62.Name = "Button62"
        Me.Button63.Name = "Button63"
        Me.Button64.Name = "Button64"
        Me.Button66.Name = "Button66"
        Me.Button6Alt.Name = "Button6Alt"
        Me.Button7.Name = "Button7"
        Me.Button72.Name = "Button72"
        Me.Button73.Name = "Button73"
        Me.Button74.Name = "Button74"
        Me.Button7Alt.Name = "Button7Alt"
        Me.Button8.Name = "Button8"
        Me.Button82.Name = "Button82"
        Me.Button822.Name = "Button822"
        Me.Button83.Name = "Button83"
        Me.Button84.Name = "Button84"
        Me.Button85.Name = "Button85"
        Me.Button86.Name = "Button86"
        Me.Button862.Name = "Button862"
        Me.Button87.Name = "Button87"
        Me.Button88.Name = "Button88"
        Me.Button8Alt.Name = "Button8Alt"
        Me.Button9.Name = "Button9"
        Me.Button90.Name = "Button90"
        Me.Button92.Name = "Button92"
        Me.Button93.Name = "Button93"
        Me.Button94.Name = "Button94"
        Me.Button96.Name = "Button96"
        Me.Button98.Name = "Button98"
        Me.Button9Alt.Name = "Button9Alt"
        Me.ButtonNC10.Name = "ButtonNC10"
        Me.ButtonNC11.Name = "ButtonNC11"
        Me.ButtonNC12.Name = "ButtonNC12"
        Me.ButtonNC13.Name = "ButtonNC13"
        Me.ButtonNC14.Name = "ButtonNC14"
        Me.ButtonNC15.Name = "ButtonNC15"
        Me.ButtonNC16.Name = "ButtonNC16"
        Me.ButtonNC17.Name = "ButtonNC17"
        Me.ButtonNC18.Name = "ButtonNC18"
        Me.ButtonNC19.Name = "ButtonNC19"
        Me.ButtonNc1Extra.Name = "ButtonNc1Extra"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.ButtonNc2Extra.Name = "ButtonNc2Extra"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.ButtonNC3Alt.Name = "ButtonNC3Alt"
        Me.ButtonNc3Extra.Name = "ButtonNc3Extra"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.ButtonNC4Alt.Name = "ButtonNC4Alt"
        Me.ButtonNc4Extra.Name = "ButtonNc4Extra"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ButtonNC5Alt.Name = "ButtonNC5Alt"
        Me.ButtonNc5Extra.Name = "ButtonNc5Extra"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.ButtonNC6Alt.Name = "ButtonNC6Alt"
        Me.ButtonNc6Extra.Name = "ButtonNc6Extra"
        Me.ButtonNC7Alt.Name = "ButtonNC7Alt"
        Me.ButtonNc7Extra.Name = "ButtonNc7Extra"
        Me.ButtonNC8.Name = "ButtonNC8"
        Me.ButtonNC9.Name = "ButtonNC9"
        Me.ButtonSlot19.Name = "ButtonSlot19"
        Me.ButtonSlot24.Name = "ButtonSlot24"
        Me.ButtonSlot25.Name = "ButtonSlot25"
        Me.ButtonSlot27.Name = "ButtonSlot27"
        Me.ButtonSlot28.Name = "ButtonSlot28"
        Me.ButtonSlot30.Name = "ButtonSlot30"
        Me.ButtonSlot34.Name = "ButtonSlot34"
        Me.ButtonSlot35.Name = "ButtonSlot35"
        Me.ButtonSlot39.Name = "ButtonSlot39"
        Me.ButtonSlot40.Name = "ButtonSlot40"
        Me.CancelButton2.Name = "CancelButton2"
        Me.CancelButtonAlt.Name = "CancelButtonAlt"
        Me.cFLSplit.Name = "cFLSplit"
        Me.CheckBox01Extra.Name = "CheckBox01Extra"
        Me.CheckBox02Extra.Name = "CheckBox02Extra"
        Me.CheckBox03Extra.Name = "CheckBox03Extra"
        Me.CheckBox04Extra.Name = "CheckBox04Extra"
        Me.CheckBox05Extra.Name = "CheckBox05Extra"
        Me.CheckBox06Extra.Name = "CheckBox06Extra"
        Me.CheckBox07Extra.Name = "CheckBox07Extra"
        Me.CheckBox08Extra.Name = "CheckBox08Extra"
        Me.CheckBox09Extra.Name = "CheckBox09Extra"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox100.Name = "CheckBox100"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox10Alt.Name = "CheckBox10Alt"
        Me.CheckBox10Extra.Name = "CheckBox10Extra"
        Me.CheckBox11Alt.Name = "CheckBox11Alt"
        Me.CheckBox11Extra.Name = "CheckBox11Extra"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox12Alt.Name = "CheckBox12Alt"
        Me.CheckBox12Extra.Name = "CheckBox12Extra"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox13Alt.Name = "CheckBox13Alt"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox142.Name = "CheckBox142"
        Me.CheckBox14Alt.Name = "CheckBox14Alt"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15Alt.Name = "CheckBox15Alt"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18Alt.Name = "CheckBox18Alt"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox1Alt.Name = "CheckBox1Alt"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox202.Name = "CheckBox202"
        Me.CheckBox20Alt.Name = "CheckBox20Alt"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21Alt.Name = "CheckBox21Alt"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox222.Name = "CheckBox222"
        Me.CheckBox222Alt.Name = "CheckBox222Alt"
        Me.CheckBox22Alt.Name = "CheckBox22Alt"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23Alt.Name = "CheckBox23Alt"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24Alt.Name = "CheckBox24Alt"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25Alt.Name = "CheckBox25Alt"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26Alt.Name = "CheckBox26Alt"
        Me.CheckBox2Alt.Name = "CheckBox2Alt"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32Alt.Name = "CheckBox32Alt"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox332.Name = "CheckBox332"
        Me.CheckBox33Alt.Name = "CheckBox33Alt"
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox3Alt.Name = "CheckBox3Alt"
        Me.CheckBox410.Name = "CheckBox410"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42Alt.Name = "CheckBox42Alt"
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox442.Name = "CheckBox442"
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox452.Name = "CheckBox452"
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox49.Name = "CheckBox49"
        Me.CheckBox4Alt.Name = "CheckBox4Alt"
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox522.Name = "CheckBox522"
        Me.CheckBox52Alt.Name = "CheckBox52Alt"
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox532.Name = "CheckBox532"
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox58.Name = "CheckBox58"
        Me.CheckBox5Alt.Name = "CheckBox5Alt"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox622.Name = "CheckBox622"
        Me.CheckBox62Alt.Name = "CheckBox62Alt"
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox68.Name = "CheckBox68"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox72Alt.Name = "CheckBox72Alt"
        Me.CheckBox74.Name = "CheckBox74"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBoxFirst.Name = "CheckBoxFirst"
        Me.CheckBoxNC1.Name = "CheckBoxNC1"
        Me.CheckBoxNc1Extra.Name = "CheckBoxNc1Extra"
        Me.CheckBoxNC2.Name = "CheckBoxNC2"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.CheckBoxSecond.Name = "CheckBoxSecond"
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox3.Name = "CheckedListBox3"
        Me.CheckedListBox4.Name = "CheckedListBox4"
        Me.CheckedListBox5.Name = "CheckedListBox5"
        Me.CheckedListBox6.Name = "CheckedListBox6"
        Me.CheckedListBox7.Name = "CheckedListBox7"
        Me.CloseButtonAlt.Name = "CloseButtonAlt"
        Me.CombineGroupsCheckBox.Name = "CombineGroupsCheckBox"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12Alt.Name = "ComboBox12Alt"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox1Alt.Name = "ComboBox1Alt"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox28.Name = "ComboBox28"
        Me.ComboBox2Alt.Name = "ComboBox2Alt"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox36.Name = "ComboBox36"
        Me.ComboBox362.Name = "ComboBox362"
        Me.ComboBox3Alt.Name = "ComboBox3Alt"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox40.Name = "ComboBox40"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox4Alt.Name = "ComboBox4Alt"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox5Alt.Name = "ComboBox5Alt"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox62.Name = "ComboBox62"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox82.Name = "ComboBox82"
        Me.ComboBoxNc1.Name = "ComboBoxNc1"
        Me.ComboBoxNc1Extra.Name = "ComboBoxNc1Extra"
        Me.ComboBoxNc2.Name = "ComboBoxNc2"
        Me.ComboBoxNc2Extra.Name = "ComboBoxNc2Extra"
        Me.ComboBoxNc3.Name = "ComboBoxNc3"
        Me.ComboBoxNc3Extra.Name = "ComboBoxNc3Extra"
        Me.ComboBoxNC5Alt.Name = "ComboBoxNC5Alt"
        Me.ComboBoxNC8.Name = "ComboBoxNC8"
        Me.ComboBoxNC9.Name = "ComboBoxNC9"
        Me.ComboBoxSlot09.Name = "ComboBoxSlot09"
        Me.ComboBoxSlot12.Name = "ComboBoxSlot12"
        Me.ComboBoxSlot13.Name = "ComboBoxSlot13"
        Me.ComboBoxSlot42.Name = "ComboBoxSlot42"
        Me.ComboBoxSlot43.Name = "ComboBoxSlot43"
        Me.ComboBoxSlot44.Name = "ComboBoxSlot44"
        Me.ComboBoxSlot45.Name = "ComboBoxSlot45"
        Me.ComboBoxSlot46.Name = "ComboBoxSlot46"
        Me.ComboBoxSlot47.Name = "ComboBoxSlot47"
        Me.ComboBoxSlot48.Name = "ComboBoxSlot48"
        Me.ComboBoxSlot49.Name = "ComboBoxSlot49"
        Me.ComboBoxSlot50.Name = "ComboBoxSlot50"
        Me.ComboBoxSlot51.Name = "ComboBoxSlot51"
        Me.ComboBoxSlot52.Name = "ComboBoxSlot52"
        Me.ComboBoxSlot53.Name = "ComboBoxSlot53"
        Me.ComboBoxSlot54.Name = "ComboBoxSlot54"
        Me.ComboBoxSlot55.Name = "ComboBoxSlot55"
        Me.DiffCIFillCheckBox.Name = "DiffCIFillCheckBox"
        Me.DiffCILineCheckBox.Name = "DiffCILineCheckBox"
        Me.DiffLineCheckBox.Name = "DiffLineCheckBox"
        Me.EnableCheckBoxAlt.Name = "EnableCheckBoxAlt"
        Me.ExportButton2.Name = "ExportButton2"
        Me.ExtraSymbolYTextBox.Name = "ExtraSymbolYTextBox"
        Me.FifthHeadingLine.Name = "FifthHeadingLine"
        Me.FooterBorderPanel.Name = "FooterBorderPanel"
        Me.GridXMajorLineColorBtn.Name = "GridXMajorLineColorBtn"
        Me.GridXMinorLineColorBtn.Name = "GridXMinorLineColorBtn"
        Me.GridY1MajorLineColorBtn.Name = "GridY1MajorLineColorBtn"
        Me.GridY1MinorLineColorBtn.Name = "GridY1MinorLineColorBtn"
        Me.GridY2MajorLineColorBtn.Name = "GridY2MajorLineColorBtn"
        Me.GridY2MinorLineColorBtn.Name = "GridY2MinorLineColorBtn"
        Me.GridY3MajorLineColorBtn.Name = "GridY3MajorLineColorBtn"
        Me.GridY3MinorLineColorBtn.Name = "GridY3MinorLineColorBtn"
        Me.ImportButton.Name = "ImportButton"
        Me.ImportButtonAlt.Name = "ImportButtonAlt"
        Me.lBMdSplit.Name = "lBMdSplit"
        Me.lBMSplit.Name = "lBMSplit"
        Me.lDsplitma.Name = "lDsplitma"
        Me.lDSplitMi.Name = "lDSplitMi"
        Me.LeftPanelAlt.Name = "LeftPanelAlt"
        Me.LegendFillBtn.Name = "LegendFillBtn"
        Me.LegendLineColorBtn.Name = "LegendLineColorBtn"
        Me.lEMdSplit.Name = "lEMdSplit"
        Me.lEMSplit.Name = "lEMSplit"
        Me.LimitsFillButton.Name = "LimitsFillButton"
        Me.LimitsFillCheckBox.Name = "LimitsFillCheckBox"
        Me.Line45CheckBox.Name = "Line45CheckBox"
        Me.Line45ColorBtn.Name = "Line45ColorBtn"
        Me.Line45FillBtn.Name = "Line45FillBtn"
        Me.LineAnylvl.Name = "LineAnylvl"
        Me.LineComboBox.Name = "LineComboBox"
        Me.LineFillBtn.Name = "LineFillBtn"
        Me.LineLineColorBtn.Name = "LineLineColorBtn"
        Me.ListBox1.Name = "ListBox1"
        Me.ListBoxNc1.Name = "ListBoxNc1"
        Me.ListBoxSlot29.Name = "ListBoxSlot29"
        Me.ListBoxSlot36.Name = "ListBoxSlot36"
        Me.LoadButton.Name = "LoadButton"
        Me.LoadButtonAlt.Name = "LoadButtonAlt"
        Me.LogScaleCheckBoxAlt.Name = "LogScaleCheckBoxAlt"
        Me.LowerCIFillCheckBox.Name = "LowerCIFillCheckBox"
        Me.LowerCILineCheckBox.Name = "LowerCILineCheckBox"
        Me.LowerLineCheckBox.Name = "LowerLineCheckBox"
        Me.lSplit.Name = "lSplit"
        Me.lSplitA.Name = "lSplitA"
        Me.lSplitD.Name = "lSplitD"
        Me.lSplitT.Name = "lSplitT"
        Me.lSplitX.Name = "lSplitX"
        Me.lSplitY.Name = "lSplitY"
        Me.lymajorSplitX.Name = "lymajorSplitX"
        Me.lyMinorSplit.Name = "lyMinorSplit"
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Size = New System.Drawing.Size(957, 790)
        Me.MainSplitContainer.SplitterDistance = 400
        Me.ModeComboBox.Name = "ModeComboBox"
        Me.ModeComboBoxAlt.Name = "ModeComboBoxAlt"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.OrangeButton.Name = "OrangeButton"
        Me.Panel103.Name = "Panel103"
        Me.Panel10Alt.Name = "Panel10Alt"
        Me.Panel10Extra.Name = "Panel10Extra"
        Me.Panel112.Name = "Panel112"
        Me.Panel113.Name = "Panel113"
        Me.Panel114.Name = "Panel114"
        Me.Panel11Alt.Name = "Panel11Alt"
        Me.Panel11Extra.Name = "Panel11Extra"
        Me.Panel122.Name = "Panel122"
        Me.Panel122Alt.Name = "Panel122Alt"
        Me.Panel123.Name = "Panel123"
        Me.Panel124.Name = "Panel124"
        Me.Panel125.Name = "Panel125"
        Me.Panel12Alt.Name = "Panel12Alt"
        Me.Panel13Alt.Name = "Panel13Alt"
        Me.Panel142.Name = "Panel142"
        Me.Panel14Alt.Name = "Panel14Alt"
        Me.Panel152.Name = "Panel152"
        Me.Panel153.Name = "Panel153"
        Me.Panel16Alt.Name = "Panel16Alt"
        Me.Panel17Alt.Name = "Panel17Alt"
        Me.Panel18.Name = "Panel18"
        Me.Panel192.Name = "Panel192"
        Me.Panel20.Name = "Panel20"
        Me.Panel202.Name = "Panel202"
        Me.Panel23.Name = "Panel23"
        Me.Panel25.Name = "Panel25"
        Me.Panel27.Name = "Panel27"
        Me.Panel32.Name = "Panel32"
        Me.Panel34.Name = "Panel34"
        Me.Panel36.Name = "Panel36"
        Me.Panel3Alt.Name = "Panel3Alt"
        Me.Panel43.Name = "Panel43"
        Me.Panel44.Name = "Panel44"
        Me.Panel45.Name = "Panel45"
        Me.Panel52.Name = "Panel52"
        Me.Panel54.Name = "Panel54"
        Me.Panel55.Name = "Panel55"
        Me.Panel56.Name = "Panel56"
        Me.Panel62.Name = "Panel62"
        Me.Panel63.Name = "Panel63"
        Me.Panel64.Name = "Panel64"
        Me.Panel642.Name = "Panel642"
        Me.Panel65.Name = "Panel65"
        Me.Panel6Alt.Name = "Panel6Alt"
        Me.Panel70.Name = "Panel70"
        Me.Panel72.Name = "Panel72"
        Me.Panel73.Name = "Panel73"
        Me.Panel74.Name = "Panel74"
        Me.Panel82.Name = "Panel82"
        Me.Panel82Alt.Name = "Panel82Alt"
        Me.Panel83.Name = "Panel83"
        Me.Panel88.Name = "Panel88"
        Me.Panel89.Name = "Panel89"
        Me.Panel92.Name = "Panel92"
        Me.Panel93.Name = "Panel93"
        Me.Panel9Alt.Name = "Panel9Alt"
        Me.PanelCurved84.Name = "PanelCurved84"
        Me.PanelCurved85.Name = "PanelCurved85"
        Me.PanelSecond.Name = "PanelSecond"
        Me.PanelThird.Name = "PanelThird"
        Me.PictureBox78.Name = "PictureBox78"
        Me.PictureBox79.Name = "PictureBox79"
        Me.PrimaryButton.Name = "PrimaryButton"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RefYTextBox.Name = "RefYTextBox"
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton2.Name = "ResetButton2"
        Me.RunButtonAlt.Name = "RunButtonAlt"
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButtonAlt.Name = "SaveButtonAlt"
        Me.ShowAxesCheckBoxAlt.Name = "ShowAxesCheckBoxAlt"
        Me.ShowGridCheckBox2.Name = "ShowGridCheckBox2"
        Me.ShowGridCheckBoxAlt.Name = "ShowGridCheckBoxAlt"
        Me.ShowLabelsCheckBox.Name = "ShowLabelsCheckBox"
        Me.ShowLegendCheckBox2.Name = "ShowLegendCheckBox2"
        Me.ShowLegendCheckBoxAlt.Name = "ShowLegendCheckBoxAlt"
        Me.ShowTrendCheckBox.Name = "ShowTrendCheckBox"
        Me.ShowValuesCheckBox.Name = "ShowValuesCheckBox"
        Me.SideSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SideSplitContainer.Name = "SideSplitContainer"
        Me.SideSplitContainer.Size = New System.Drawing.Size(957, 790)
        Me.SideSplitContainer.SplitterDistance = 400
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Maximum = 100000
        Me.SpinBox1.Minimum = -100000
        Me.SpinBox10Extra.Name = "SpinBox10Extra"
        Me.SpinBox10Extra.Maximum = 100000
        Me.SpinBox10Extra.Minimum = -100000
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox11.Maximum = 100000
        Me.SpinBox11.Minimum = -100000
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Maximum = 100000
        Me.SpinBox12.Minimum = -100000
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox13.Maximum = 100000
        Me.SpinBox13.Minimum = -100000
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox14.Maximum = 100000
        Me.SpinBox14.Minimum = -100000
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox15.Maximum = 100000
        Me.SpinBox15.Minimum = -100000
        Me.SpinBox18.Name = "SpinBox18"
        Me.SpinBox18.Maximum = 100000
        Me.SpinBox18.Minimum = -100000
        Me.SpinBox1Alt.Name = "SpinBox1Alt"
        Me.SpinBox1Alt.Maximum = 100000
        Me.SpinBox1Alt.Minimum = -100000
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Maximum = 100000
        Me.SpinBox2.Minimum = -100000
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox22.Maximum = 100000
        Me.SpinBox22.Minimum = -100000
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox23.Maximum = 100000
        Me.SpinBox23.Minimum = -100000
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox24.Maximum = 100000
        Me.SpinBox24.Minimum = -100000
        Me.SpinBox242.Name = "SpinBox242"
        Me.SpinBox242.Maximum = 100000
        Me.SpinBox242.Minimum = -100000
        Me.SpinBox2Alt.Name = "SpinBox2Alt"
        Me.SpinBox2Alt.Maximum = 100000
        Me.SpinBox2Alt.Minimum = -100000
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Maximum = 100000
        Me.SpinBox3.Minimum = -100000
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox32.Maximum = 100000
        Me.SpinBox32.Minimum = -100000
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox33.Maximum = 100000
        Me.SpinBox33.Minimum = -100000
        Me.SpinBox34.Name = "SpinBox34"
        Me.SpinBox34.Maximum = 100000
        Me.SpinBox34.Minimum = -100000
        Me.SpinBox3Alt.Name = "SpinBox3Alt"
        Me.SpinBox3Alt.Maximum = 100000
        Me.SpinBox3Alt.Minimum = -100000
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Maximum = 100000
        Me.SpinBox4.Minimum = -100000
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox42.Maximum = 100000
        Me.SpinBox42.Minimum = -100000
        Me.SpinBox422.Name = "SpinBox422"
        Me.SpinBox422.Maximum = 100000
        Me.SpinBox422.Minimum = -100000
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox43.Maximum = 100000
        Me.SpinBox43.Minimum = -100000
        Me.SpinBox44.Name = "SpinBox44"
        Me.SpinBox44.Maximum = 100000
        Me.SpinBox44.Minimum = -100000
        Me.SpinBox4Alt.Name = "SpinBox4Alt"
        Me.SpinBox4Alt.Maximum = 100000
        Me.SpinBox4Alt.Minimum = -100000
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox5.Maximum = 100000
        Me.SpinBox5.Minimum = -100000
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox52.Maximum = 100000
        Me.SpinBox52.Minimum = -100000
        Me.SpinBox53.Name = "SpinBox53"
        Me.SpinBox53.Maximum = 100000
        Me.SpinBox53.Minimum = -100000
        Me.SpinBox5Alt.Name = "SpinBox5Alt"
        Me.SpinBox5Alt.Maximum = 100000
        Me.SpinBox5Alt.Minimum = -100000
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox6.Maximum = 100000
        Me.SpinBox6.Minimum = -100000
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox7.Maximum = 100000
        Me.SpinBox7.Minimum = -100000
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox8.Maximum = 100000
        Me.SpinBox8.Minimum = -100000
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox9.Maximum = 100000
        Me.SpinBox9.Minimum = -100000
        Me.SpinBoxFifth.Name = "SpinBoxFifth"
        Me.SpinBoxFifth.Maximum = 100000
        Me.SpinBoxFifth.Minimum = -100000
        Me.SpinBoxFirst.Name = "SpinBoxFirst"
        Me.SpinBoxFirst.Maximum = 100000
        Me.SpinBoxFirst.Minimum = -100000
        Me.SpinBoxFourth.Name = "SpinBoxFourth"
        Me.SpinBoxFourth.Maximum = 100000
        Me.SpinBoxFourth.Minimum = -100000
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.SpinBoxNC1.Maximum = 100000
        Me.SpinBoxNC1.Minimum = -100000
        Me.SpinBoxNc1Extra.Name = "SpinBoxNc1Extra"
        Me.SpinBoxNc1Extra.Maximum = 100000
        Me.SpinBoxNc1Extra.Minimum = -100000
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.SpinBoxNC2.Maximum = 100000
        Me.SpinBoxNC2.Minimum = -100000
        Me.SpinBoxNc2Extra.Name = "SpinBoxNc2Extra"
        Me.SpinBoxNc2Extra.Maximum = 100000
        Me.SpinBoxNc2Extra.Minimum = -100000
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.SpinBoxNC3.Maximum = 100000
        Me.SpinBoxNC3.Minimum = -100000
        Me.SpinBoxNc3Extra.Name = "SpinBoxNc3Extra"
        Me.SpinBoxNc3Extra.Maximum = 100000
        Me.SpinBoxNc3Extra.Minimum = -100000
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.SpinBoxNC4.Maximum = 100000
        Me.SpinBoxNC4.Minimum = -100000
        Me.SpinBoxNc4Extra.Name = "SpinBoxNc4Extra"
        Me.SpinBoxNc4Extra.Maximum = 100000
        Me.SpinBoxNc4Extra.Minimum = -100000
        Me.SpinBoxSecond.Name = "SpinBoxSecond"
        Me.SpinBoxSecond.Maximum = 100000
        Me.SpinBoxSecond.Minimum = -100000
        Me.SpinBoxSeventh.Name = "SpinBoxSeventh"
        Me.SpinBoxSeventh.Maximum = 100000
        Me.SpinBoxSeventh.Minimum = -100000
        Me.SpinBoxSixth.Name = "SpinBoxSixth"
        Me.SpinBoxSixth.Maximum = 100000
        Me.SpinBoxSixth.Minimum = -100000
        Me.SpinBoxThird.Name = "SpinBoxThird"
        Me.SpinBoxThird.Maximum = 100000
        Me.SpinBoxThird.Minimum = -100000
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton12Alt.Name = "SplitButton12Alt"
        Me.SplitButton13.Name = "SplitButton13"
        Me.SplitButton1Alt.Name = "SplitButton1Alt"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton22Alt.Name = "SplitButton22Alt"
        Me.SplitButton28.Name = "SplitButton28"
        Me.SplitButton2Alt.Name = "SplitButton2Alt"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton40.Name = "SplitButton40"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton56.Name = "SplitButton56"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton8.Name = "SplitButton8"
        Me.SplitButton9.Name = "SplitButton9"
        Me.SplitButtonFirst.Name = "SplitButtonFirst"
        Me.SplitButtonSecond.Name = "SplitButtonSecond"
        Me.SplitContainer72.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer72.Name = "SplitContainer72"
        Me.SplitContainer72.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer72.SplitterDistance = 400
        '
        'SplitContainer73
        '
        Me.SplitContainer73.Panel2.Controls.Add(Me.tabControl1)
        Me.SplitContainer73.Panel2.Controls.Add(Me.TabControlNC1)
        Me.SplitContainer73.Panel2.Controls.Add(Me.TabControlNC2)
        Me.SplitContainer73.Panel2.Controls.Add(Me.MainTabControl)
        Me.SplitContainer73.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer73.Name = "SplitContainer73"
        Me.SplitContainer73.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer73.SplitterDistance = 400
        Me.StopButtonAlt.Name = "StopButtonAlt"
        Me.SunLineColorBtn.Name = "SunLineColorBtn"
        Me.sunsplt.Name = "sunsplt"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBoxLocationY.Name = "TextBoxLocationY"
        Me.ThirdHeadingLine.Name = "ThirdHeadingLine"
        Me.TitlePanel.Name = "TitlePanel"
        Me.ToolbarPanel2.Name = "ToolbarPanel2"
        Me.UpperCILineCheckBox.Name = "UpperCILineCheckBox"
        Me.UpperLineCheckBox.Name = "UpperLineCheckBox"
        '
        'BAPlotFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 790)
        Me.Controls.Add(Me.panelFormBack1)
        Me.Name = "BAPlotFrm"
        Me.SplitContainer73.Panel1.ResumeLayout(False)
        Me.SplitContainer73.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer73, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer73.ResumeLayout(False)
        Me.tabPage3.ResumeLayout(False)
        Me.tabPage5.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage_15.ResumeLayout(False)
        Me.TabPage_14.ResumeLayout(False)
        Me.TabPage_13.ResumeLayout(False)
        Me.TabPage_12.ResumeLayout(False)
        Me.TabPage_11.ResumeLayout(False)
        Me.TabPage_10.ResumeLayout(False)
        Me.TabPage_9.ResumeLayout(False)
        Me.TabPage_8.ResumeLayout(False)
        Me.TabPage_7.ResumeLayout(False)
        Me.TabPage_6.ResumeLayout(False)
        Me.TabPage_4.ResumeLayout(False)
        Me.TabPage_2.ResumeLayout(False)
        Me.TabPage_1.ResumeLayout(False)
        Me.tabPanel1.ResumeLayout(False)
        Me.tabControl1.ResumeLayout(False)
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainer1.ResumeLayout(False)
        Me.panelFormBack1.ResumeLayout(False)
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.MenuItem68})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.MenuItem68.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
