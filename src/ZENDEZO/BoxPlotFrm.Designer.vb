Namespace ZENDEZO
Partial Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _activeOrangeButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()
    Private _deleteMetaFile As Boolean = False
    Private _dataLimitsChanged As Integer = 0
    Private _isReady As Boolean = False
    Private _groupLabels(8) As String
    Private _itemIndexMap(8) As Integer
    Private _boxLabIndexes(16) As Integer
    Private _isOutlierShown As Boolean = False
    Private _isGridVisible As Boolean = False
    Private _errBarPhase As Integer = 1
    Private _backgroundState As Integer = 0
    Private _pendingRefresh As Integer = 0
    Private _dataCollection As Collection = New Collection()
    Private _activeSegmentCount As Integer = 0
    Private _suppressUpdates As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not _components Is Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

#End Region

    Friend WithEvents Button As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button052 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button062 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button072 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button082 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button092 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button110 As RenlevoControls.ButtonNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button143 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents Button153 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button172 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button27 As RenlevoControls.ButtonNC
    Friend WithEvents Button31 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button332 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button342 As RenlevoControls.ButtonNC
    Friend WithEvents Button35 As RenlevoControls.ButtonNC
    Friend WithEvents Button36 As RenlevoControls.ButtonNC
    Friend WithEvents Button362 As RenlevoControls.ButtonNC
    Friend WithEvents Button37 As RenlevoControls.ButtonNC
    Friend WithEvents Button39 As RenlevoControls.ButtonNC
    Friend WithEvents Button41 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button44 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl01 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl08 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl100 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl32 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl33 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl44 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl52 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl53 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl64 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl66 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl78 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl80 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl98 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC56 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC58 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC74 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC76 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrange01 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange1 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange12 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange2 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange3 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange4 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange5 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange52 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonSlot03 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot04 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot07 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot08 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot192 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot23 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot232 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot24 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot29 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot30 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot302 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot34 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot342 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot35 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot36 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot37 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot38 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot39 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot41 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot42 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot422 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot45 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot46 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot49 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot492 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot50 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot502 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot82 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox052 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox053 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox062 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox063 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox072 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox073 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox082 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox092 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox112 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox113 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox133 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox142 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox152 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox162 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox172 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox202 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox212 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox222 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox232 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox262 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox27 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox38 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox382 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox39 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox40 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox44 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox46 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox48 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl27 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl34 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl41 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl56 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl70 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl74 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl76 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl84 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC48 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC63 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC66 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC68 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC84 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC86 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC88 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot100 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedList1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox09 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox49 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox50 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxControl58 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckReverseSubgroupOrder As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox122 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox222 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox26 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox34 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox35 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox40 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl106 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl20 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl31 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl35 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl46 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl462 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl47 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl49 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl96 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC106 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC36 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC44 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC78 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot104 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot108 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot26 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot41 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot48 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot54 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot88 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot92 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot96 As RenlevoControls.ComboBoxNC
    Friend WithEvents GroupComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingLine51 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderlineSlot33 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderlineSlot39 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelControl04 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl11 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl18 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl29 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl43 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl48 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl502 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl7 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl82 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl9 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot36 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot37 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot52 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot62 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot7 As RenlevoControls.LabelNC
    Friend WithEvents LabelSlot94 As RenlevoControls.LabelNC
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox2 As RenlevoControls.ListBoxNC
    Friend WithEvents Panel012 As RenlevoControls.PanelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Panel042 As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel110 As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel132 As RenlevoControls.PanelNC
    Friend WithEvents Panel133 As RenlevoControls.PanelNC
    Friend WithEvents Panel162 As RenlevoControls.PanelNC
    Friend WithEvents Panel17 As RenlevoControls.PanelNC
    Friend WithEvents Panel172 As RenlevoControls.PanelNC
    Friend WithEvents Panel19 As RenlevoControls.PanelNC
    Friend WithEvents Panel192 As RenlevoControls.PanelNC
    Friend WithEvents Panel202 As RenlevoControls.PanelNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents Panel24 As RenlevoControls.PanelNC
    Friend WithEvents Panel30 As RenlevoControls.PanelNC
    Friend WithEvents Panel34 As RenlevoControls.PanelNC
    Friend WithEvents Panel41 As RenlevoControls.PanelNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl03 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl10 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl102 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl11 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl16 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl17 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl2 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl22 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl28 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl382 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl4 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl42 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl422 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl44 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl5 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl60 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl62 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl7 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl9 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC152 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC162 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC322 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC522 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC54 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC93 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC94 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot02 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot06 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot102 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot14 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot20 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot21 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot27 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot43 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot48 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot6 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot7 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot82 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot9 As RenlevoControls.PanelNC
    Friend WithEvents RadioButton01 As RenlevoControls.RadioButtonNC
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
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonControl1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonControl2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot34 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot36 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot38 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot40 As RenlevoControls.RadioButtonNC
    Friend WithEvents RectangleShape As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents SpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox022 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox122 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox53 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox55 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl07 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl142 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl21 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC100 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC64 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC70 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC96 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot162 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot38 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot442 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot48 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot68 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot74 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot78 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot80 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot82 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot84 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot86 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton26 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton29 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton30 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton32 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton9 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonControl30 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot29 As RenlevoControls.SplitButton
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox19 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox23 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox37 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox45 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxControl48 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxControl68 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC40 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC60 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot11 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot12 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot13 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot23 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot25 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot47 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot51 As RenlevoControls.TextBoxNC

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._btnAddComment = New RenlevoControls.ButtonNC()
        Me._btnAddSymbol = New RenlevoControls.ButtonNC()
        Me._btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me._btnCommentFont = New RenlevoControls.ButtonNC()
        Me._btnDeleteComment = New RenlevoControls.ButtonNC()
        Me._btnDeleteLine = New RenlevoControls.ButtonNC()
        Me._btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me._btnGLabelFont = New RenlevoControls.ButtonNC()
        Me._btnGLabelShift = New RenlevoControls.ButtonNC()
        Me._btnGridBetweenX = New RenlevoControls.SplitButton()
        Me._btnRefSym = New RenlevoControls.SplitButton()
        Me._btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me._btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnTTitleFont = New RenlevoControls.ButtonNC()
        Me._btnTTitleLayout = New RenlevoControls.ButtonNC()
        Me._btnVLabelFont = New RenlevoControls.ButtonNC()
        Me._btnVLabelShift = New RenlevoControls.ButtonNC()
        Me._checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me._checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me._checkGridBetweenX = New RenlevoControls.CheckBoxNC()
        Me._checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me._checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me._checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._comboGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._comboLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me._comboLogBaseY = New RenlevoControls.ComboBoxNC()
        Me._comboLogFormatY = New RenlevoControls.ComboBoxNC()
        Me._comboScaleY = New RenlevoControls.ComboBoxNC()
        Me._comboTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me._comboTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me._comboVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me._comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me._comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me._comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me._comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me._comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me._comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me._comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me._comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me._comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me._comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me._comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me._comboYLineMax = New RenlevoControls.ComboBoxNC()
        Me._comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me._currentTabPage = New System.Windows.Forms.TabPage()
        Me._label15 = New RenlevoControls.LabelNC()
        Me._label17 = New RenlevoControls.LabelNC()
        Me._label19 = New RenlevoControls.LabelNC()
        Me._label1b = New RenlevoControls.LabelNC()
        Me._label20b = New RenlevoControls.LabelNC()
        Me._label21 = New RenlevoControls.LabelNC()
        Me._label22b = New RenlevoControls.LabelNC()
        Me._label23b = New RenlevoControls.LabelNC()
        Me._label24b = New RenlevoControls.LabelNC()
        Me._label25 = New RenlevoControls.LabelNC()
        Me._label27 = New RenlevoControls.LabelNC()
        Me._label2b = New RenlevoControls.LabelNC()
        Me._label33 = New RenlevoControls.LabelNC()
        Me._label3b = New RenlevoControls.LabelNC()
        Me._label46 = New RenlevoControls.LabelNC()
        Me._label47b = New RenlevoControls.LabelNC()
        Me._label48 = New RenlevoControls.LabelNC()
        Me._label49 = New RenlevoControls.LabelNC()
        Me._label50 = New RenlevoControls.LabelNC()
        Me._label51b = New RenlevoControls.LabelNC()
        Me._label53 = New RenlevoControls.LabelNC()
        Me._label55 = New RenlevoControls.LabelNC()
        Me._label57 = New RenlevoControls.LabelNC()
        Me._label59 = New RenlevoControls.LabelNC()
        Me._label71 = New RenlevoControls.LabelNC()
        Me._label73 = New RenlevoControls.LabelNC()
        Me._label87 = New RenlevoControls.LabelNC()
        Me._label9 = New RenlevoControls.LabelNC()
        Me._listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me._listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me._listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me._panel20 = New RenlevoControls.PanelNC()
        Me._panel29 = New RenlevoControls.PanelNC()
        Me._panel2b = New RenlevoControls.PanelNC()
        Me._panel5b = New RenlevoControls.PanelNC()
        Me._panelConnectBetweenGroups = New RenlevoControls.PanelNC()
        Me._panelConnectWithinGroups = New RenlevoControls.PanelNC()
        Me._radioOrientHort = New RenlevoControls.RadioButtonNC()
        Me._radioOrientVert = New RenlevoControls.RadioButtonNC()
        Me._spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me._spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me._spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me._spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me._spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._tabPage16b = New System.Windows.Forms.TabPage()
        Me._tabPage17b = New System.Windows.Forms.TabPage()
        Me._textBoxComment = New RenlevoControls.TextBoxNC()
        Me._textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me._textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me._textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me._textBoxTSeparator = New RenlevoControls.TextBoxNC()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.AxisLabel = New RenlevoControls.LabelNC()
        Me.AxisPanel = New RenlevoControls.PanelNC()
        Me.AxisTitlePanel = New RenlevoControls.PanelLabelTop()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.BoxHeading = New RenlevoControls.HeadingUnderline()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.Btn_Connect25 = New RenlevoControls.SplitButton()
        Me.Btn_Connect50 = New RenlevoControls.SplitButton()
        Me.Btn_Connect75 = New RenlevoControls.SplitButton()
        Me.Btn_ConnectBetween25 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectBetween50 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectBetween75 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectMeans = New RenlevoControls.SplitButton()
        Me.Btn_ConnectWithin25 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectWithin50 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectWithin75 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectWithinMeans = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DensityBorder = New RenlevoControls.ButtonNC()
        Me.Btn_DensityFill = New RenlevoControls.ButtonNC()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarBorder = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarFill = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarLine = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_FormatBorderBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatBorderTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatCrossbarBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatCrossbarTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatDataOverlay = New RenlevoControls.ButtonNC()
        Me.Btn_FormatFillBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatFillTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatMedianLine = New RenlevoControls.ButtonNC()
        Me.Btn_FormatMedianSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_FormatOutlierMildBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatOutlierMildTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatOutlierSevereBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatOutlierSevereTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatWhiskerBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatWhiskerTop = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_Grid25 = New RenlevoControls.ButtonNC()
        Me.Btn_Grid50 = New RenlevoControls.ButtonNC()
        Me.Btn_Grid75 = New RenlevoControls.ButtonNC()
        Me.Btn_GridBetweenX = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_HistoBorder = New RenlevoControls.ButtonNC()
        Me.Btn_HistoFill = New RenlevoControls.ButtonNC()
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Btn_LayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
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
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.Btn_PLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_PLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_PlabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_PLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat01 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat02 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat03 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat04 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat05 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat06 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat07 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat08 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat09 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat10 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat11 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat12 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat13 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat14 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat15 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileOutlineFormat = New RenlevoControls.ButtonNC()
        Me.Btn_PTitleFont = New RenlevoControls.ButtonNC()
        Me.Btn_PTitleLayout = New RenlevoControls.ButtonNC()
        Me.Btn_RawDataSymbols = New RenlevoControls.ButtonNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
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
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_TTitleFont = New RenlevoControls.ButtonNC()
        Me.Btn_TTitleLayout = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnConnect25 = New RenlevoControls.SplitButton()
        Me.btnConnect50 = New RenlevoControls.SplitButton()
        Me.btnConnect75 = New RenlevoControls.SplitButton()
        Me.btnConnectBetween25 = New RenlevoControls.ButtonNC()
        Me.btnConnectBetween50 = New RenlevoControls.ButtonNC()
        Me.btnConnectBetween75 = New RenlevoControls.ButtonNC()
        Me.btnConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me.btnConnectMeans = New RenlevoControls.SplitButton()
        Me.btnConnectWithin25 = New RenlevoControls.ButtonNC()
        Me.btnConnectWithin50 = New RenlevoControls.ButtonNC()
        Me.btnConnectWithin75 = New RenlevoControls.ButtonNC()
        Me.btnConnectWithinMeans = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDensityBorder = New RenlevoControls.ButtonNC()
        Me.btnDensityFill = New RenlevoControls.ButtonNC()
        Me.btnErrorBarBorder = New RenlevoControls.ButtonNC()
        Me.btnErrorBarFill = New RenlevoControls.ButtonNC()
        Me.btnErrorBarLine = New RenlevoControls.ButtonNC()
        Me.btnErrorBarSymbol = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnFormatBorderBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatBorderTop = New RenlevoControls.ButtonNC()
        Me.btnFormatCrossbarBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatCrossbarTop = New RenlevoControls.ButtonNC()
        Me.btnFormatDataOverlay = New RenlevoControls.ButtonNC()
        Me.btnFormatFillBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatFillTop = New RenlevoControls.ButtonNC()
        Me.btnFormatMedianLine = New RenlevoControls.ButtonNC()
        Me.btnFormatMedianSymbol = New RenlevoControls.ButtonNC()
        Me.btnFormatOutlierMildBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatOutlierMildTop = New RenlevoControls.ButtonNC()
        Me.btnFormatOutlierSevereBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatOutlierSevereTop = New RenlevoControls.ButtonNC()
        Me.btnFormatWhiskerBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatWhiskerTop = New RenlevoControls.ButtonNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnGrid25 = New RenlevoControls.ButtonNC()
        Me.btnGrid50 = New RenlevoControls.ButtonNC()
        Me.btnGrid75 = New RenlevoControls.ButtonNC()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnHistoBorder = New RenlevoControls.ButtonNC()
        Me.btnHistoFill = New RenlevoControls.ButtonNC()
        Me.btnInteriorFill = New RenlevoControls.SplitButton()
        Me.btnLayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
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
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.btnPLabelFont = New RenlevoControls.ButtonNC()
        Me.btnPLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnPlabelShift = New RenlevoControls.ButtonNC()
        Me.btnPLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat01 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat02 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat03 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat04 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat05 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat13 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat14 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat15 = New RenlevoControls.ButtonNC()
        Me.btnPtileOutlineFormat = New RenlevoControls.ButtonNC()
        Me.btnPTitleFont = New RenlevoControls.ButtonNC()
        Me.btnPTitleLayout = New RenlevoControls.ButtonNC()
        Me.btnRawDataSymbols = New RenlevoControls.ButtonNC()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnSLabelFont = New RenlevoControls.ButtonNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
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
        Me.btnTLabelFont = New RenlevoControls.ButtonNC()
        Me.btnTLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Button = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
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
        Me.button1 = New RenlevoControls.ButtonNC()
        Me.button10 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button110 = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button143 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.Button153 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button172 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button27 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button31 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button332 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button342 = New RenlevoControls.ButtonNC()
        Me.Button35 = New RenlevoControls.ButtonNC()
        Me.Button36 = New RenlevoControls.ButtonNC()
        Me.Button362 = New RenlevoControls.ButtonNC()
        Me.Button37 = New RenlevoControls.ButtonNC()
        Me.Button39 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button41 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button44 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.ButtonControl01 = New RenlevoControls.ButtonNC()
        Me.ButtonControl08 = New RenlevoControls.ButtonNC()
        Me.ButtonControl1 = New RenlevoControls.ButtonNC()
        Me.ButtonControl100 = New RenlevoControls.ButtonNC()
        Me.ButtonControl15 = New RenlevoControls.ButtonNC()
        Me.ButtonControl2 = New RenlevoControls.ButtonNC()
        Me.ButtonControl22 = New RenlevoControls.ButtonNC()
        Me.ButtonControl28 = New RenlevoControls.ButtonNC()
        Me.ButtonControl3 = New RenlevoControls.ButtonNC()
        Me.ButtonControl32 = New RenlevoControls.ButtonNC()
        Me.ButtonControl33 = New RenlevoControls.ButtonNC()
        Me.ButtonControl4 = New RenlevoControls.ButtonNC()
        Me.ButtonControl44 = New RenlevoControls.ButtonNC()
        Me.ButtonControl52 = New RenlevoControls.ButtonNC()
        Me.ButtonControl53 = New RenlevoControls.ButtonNC()
        Me.ButtonControl64 = New RenlevoControls.ButtonNC()
        Me.ButtonControl66 = New RenlevoControls.ButtonNC()
        Me.ButtonControl78 = New RenlevoControls.ButtonNC()
        Me.ButtonControl80 = New RenlevoControls.ButtonNC()
        Me.ButtonControl98 = New RenlevoControls.ButtonNC()
        Me.ButtonNC = New RenlevoControls.ButtonNC()
        Me.buttonNC1 = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ButtonNC56 = New RenlevoControls.ButtonNC()
        Me.ButtonNC58 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.ButtonNC7 = New RenlevoControls.ButtonNC()
        Me.ButtonNC74 = New RenlevoControls.ButtonNC()
        Me.ButtonNC76 = New RenlevoControls.ButtonNC()
        Me.ButtonNC8 = New RenlevoControls.ButtonNC()
        Me.ButtonNC9 = New RenlevoControls.ButtonNC()
        Me.ButtonOrange01 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange1 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange12 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange2 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange3 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange4 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange5 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange52 = New RenlevoControls.ButtonOrange()
        Me.ButtonSlot03 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot04 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot07 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot08 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot1 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot10 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot11 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot12 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot13 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot18 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot19 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot192 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot2 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot20 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot22 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot23 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot232 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot24 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot28 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot29 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot3 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot30 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot302 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot34 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot342 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot35 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot36 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot37 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot38 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot39 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot4 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot41 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot42 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot422 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot45 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot46 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot49 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot492 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot5 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot50 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot502 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot6 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot7 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot8 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot82 = New RenlevoControls.ButtonNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.ChartTab = New System.Windows.Forms.TabPage()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLine = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxBorderBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxBorderTop = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxFillBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxFillTop = New RenlevoControls.CheckBoxNC()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectBetween25 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectBetween50 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectBetween75 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectWithin25 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectWithin50 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectWithin75 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectWithinMeans = New RenlevoControls.CheckBoxNC()
        Me.Check_CrossbarBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_CrossbarTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_Density = New RenlevoControls.CheckBoxNC()
        Me.Check_DensityBorder = New RenlevoControls.CheckBoxNC()
        Me.Check_DensityFill = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlot = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBar = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarBorder = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarCrossBar = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarSymbol = New RenlevoControls.CheckBoxNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.Check_FenceBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_FenceTop = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_Grid25 = New RenlevoControls.CheckBoxNC()
        Me.Check_Grid50 = New RenlevoControls.CheckBoxNC()
        Me.Check_Grid75 = New RenlevoControls.CheckBoxNC()
        Me.Check_GridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.Check_Histo = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoBorder = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoFill = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorLines = New RenlevoControls.CheckBoxNC()
        Me.Check_Jitter = New RenlevoControls.CheckBoxNC()
        Me.Check_JitterErrBarRawData = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowSegments = New RenlevoControls.CheckBoxNC()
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
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MedianLine = New RenlevoControls.CheckBoxNC()
        Me.Check_MedianSymbol = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_Notched = New RenlevoControls.CheckBoxNC()
        Me.Check_NumSections = New RenlevoControls.CheckBoxNC()
        Me.Check_OutliersMildBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_OutliersMildTop = New RenlevoControls.CheckBoxNC()
        Me.Check_OutliersSevereBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_OutliersSevereTop = New RenlevoControls.CheckBoxNC()
        Me.Check_OverlayAddedPlots = New RenlevoControls.CheckBoxNC()
        Me.Check_OverlaySubgroups = New RenlevoControls.CheckBoxNC()
        Me.Check_PFont = New RenlevoControls.CheckBoxNC()
        Me.Check_PLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_PLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_PNewCol = New RenlevoControls.CheckBoxNC()
        Me.Check_PSize = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile01 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile02 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile03 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile04 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile05 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile06 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile07 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile08 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile09 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile10 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile11 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile12 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile13 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile14 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile15 = New RenlevoControls.CheckBoxNC()
        Me.Check_PtileOutline = New RenlevoControls.CheckBoxNC()
        Me.Check_PTitle = New RenlevoControls.CheckBoxNC()
        Me.Check_PVSpace = New RenlevoControls.CheckBoxNC()
        Me.Check_ReverseGroupOrder = New RenlevoControls.CheckBoxNC()
        Me.Check_ReverseSubgroupOrder = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowBoxPlot = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowBySegment = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowPtile = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowRawDataSymbols = New RenlevoControls.CheckBoxNC()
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
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox052 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox053 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox062 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox063 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox072 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox073 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox082 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox092 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox112 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox113 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox133 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox142 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox152 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox162 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox172 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.checkBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox202 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox212 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox222 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox232 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox262 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.checkBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox38 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox382 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox39 = New RenlevoControls.CheckBoxNC()
        Me.checkBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox40 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox44 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox45 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox46 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox48 = New RenlevoControls.CheckBoxNC()
        Me.checkBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.checkBoxBorderBottom = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl27 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl41 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl45 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl56 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl70 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl74 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl76 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl84 = New RenlevoControls.CheckBoxNC()
        Me.checkBoxFillBottom = New RenlevoControls.CheckBoxNC()
        Me.checkBoxFillTop = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC48 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC63 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC66 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC68 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC84 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC86 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC88 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot100 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot9 = New RenlevoControls.CheckBoxNC()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetween25 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetween50 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetween75 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithin25 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithin50 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithin75 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithinMeans = New RenlevoControls.CheckBoxNC()
        Me.checkCrossbarBottom = New RenlevoControls.CheckBoxNC()
        Me.checkCrossbarTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.checkDensity = New RenlevoControls.CheckBoxNC()
        Me.checkDensityBorder = New RenlevoControls.CheckBoxNC()
        Me.checkDensityFill = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlot = New RenlevoControls.CheckBoxNC()
        Me.CheckedList1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList3 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList4 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox09 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox49 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox50 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxControl58 = New System.Windows.Forms.CheckedListBox()
        Me.checkErrorBar = New RenlevoControls.CheckBoxNC()
        Me.checkErrorBarBorder = New RenlevoControls.CheckBoxNC()
        Me.checkErrorBarCrossBar = New RenlevoControls.CheckBoxNC()
        Me.checkErrorBarFill = New RenlevoControls.CheckBoxNC()
        Me.checkErrorBarLine = New RenlevoControls.CheckBoxNC()
        Me.checkErrorBarSymbol = New RenlevoControls.CheckBoxNC()
        Me.checkFenceBottom = New RenlevoControls.CheckBoxNC()
        Me.checkFenceTop = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.checkGrid25 = New RenlevoControls.CheckBoxNC()
        Me.checkGrid50 = New RenlevoControls.CheckBoxNC()
        Me.checkGrid75 = New RenlevoControls.CheckBoxNC()
        Me.checkHisto = New RenlevoControls.CheckBoxNC()
        Me.checkHistoBorder = New RenlevoControls.CheckBoxNC()
        Me.checkHistoFill = New RenlevoControls.CheckBoxNC()
        Me.checkInteriorLines = New RenlevoControls.CheckBoxNC()
        Me.checkJitter = New RenlevoControls.CheckBoxNC()
        Me.checkJitterErrBarRawData = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowSegments = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkMedianLine = New RenlevoControls.CheckBoxNC()
        Me.checkMedianSymbol = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkNotched = New RenlevoControls.CheckBoxNC()
        Me.checkNumSections = New RenlevoControls.CheckBoxNC()
        Me.checkOutliersMildBottom = New RenlevoControls.CheckBoxNC()
        Me.checkOutliersSevereBottom = New RenlevoControls.CheckBoxNC()
        Me.checkOverlayAddedPlots = New RenlevoControls.CheckBoxNC()
        Me.checkOverlaySubgroups = New RenlevoControls.CheckBoxNC()
        Me.checkPFont = New RenlevoControls.CheckBoxNC()
        Me.checkPLabel = New RenlevoControls.CheckBoxNC()
        Me.checkPLayout = New RenlevoControls.CheckBoxNC()
        Me.checkPNewCol = New RenlevoControls.CheckBoxNC()
        Me.checkPSize = New RenlevoControls.CheckBoxNC()
        Me.checkPtile01 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile02 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile03 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile04 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile12 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile13 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile14 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile15 = New RenlevoControls.CheckBoxNC()
        Me.checkPtileOutline = New RenlevoControls.CheckBoxNC()
        Me.checkPTitle = New RenlevoControls.CheckBoxNC()
        Me.checkPVSpace = New RenlevoControls.CheckBoxNC()
        Me.checkReverseGroupOrder = New RenlevoControls.CheckBoxNC()
        Me.CheckReverseSubgroupOrder = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkShowBoxPlot = New RenlevoControls.CheckBoxNC()
        Me.checkShowBySegment = New RenlevoControls.CheckBoxNC()
        Me.checkShowPtile = New RenlevoControls.CheckBoxNC()
        Me.checkShowRawDataSymbols = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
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
        Me.checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.CloseButton2 = New RenlevoControls.ButtonOrange()
        Me.Combo_BinInterval = New RenlevoControls.ComboBoxNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorBarConfLevel = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorBarMultiplier = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorYPercentileHigh = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorYPercentileLow = New RenlevoControls.ComboBoxNC()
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
        Me.Combo_XCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboBinInterval = New RenlevoControls.ComboBoxNC()
        Me.comboBinNumber = New RenlevoControls.ComboBoxNC()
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
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox122 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox222 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox26 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox34 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox35 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox40 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl106 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl20 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl31 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl35 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl46 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl462 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl47 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl49 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl96 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC106 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC36 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC44 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNC6 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNC7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC78 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot104 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot108 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot26 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot41 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot48 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot54 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot88 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot92 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot96 = New RenlevoControls.ComboBoxNC()
        Me.comboCenterType = New RenlevoControls.ComboBoxNC()
        Me.comboDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.comboDensityShape = New RenlevoControls.ComboBoxNC()
        Me.comboDensitySmoothType = New RenlevoControls.ComboBoxNC()
        Me.comboErrorBarConfLevel = New RenlevoControls.ComboBoxNC()
        Me.comboErrorBarDirection = New RenlevoControls.ComboBoxNC()
        Me.comboErrorBarMultiplier = New RenlevoControls.ComboBoxNC()
        Me.comboErrorBarType = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYPercentileHigh = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYPercentileLow = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYTypeMedian = New RenlevoControls.ComboBoxNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.comboHistoShape = New RenlevoControls.ComboBoxNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.comboLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.comboLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.comboLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.comboLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.comboLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.comboLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.comboNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.comboPDisplayAs = New RenlevoControls.ComboBoxNC()
        Me.comboPLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.comboPLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.comboPLabelShowSeg = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape01 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape02 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape03 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape04 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape13 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape14 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape15 = New RenlevoControls.ComboBoxNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.comboSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.comboTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.comboVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.ContentSplit = New System.Windows.Forms.SplitContainer()
        Me.ContentSplitter = New System.Windows.Forms.SplitContainer()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTableMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.DataPanel = New RenlevoControls.PanelNC()
        Me.DataTab = New System.Windows.Forms.TabPage()
        Me.DecimalsSpin = New RenlevoControls.SpinBoxNC()
        Me.DropDown_BinIntervalType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_CenterType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.DropDown_DensityShape = New RenlevoControls.ComboBoxNC()
        Me.DropDown_DensitySmoothType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorBarDirection = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorBarType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorYTypeMedian = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_HistoShape = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PDisplayAs = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PLabelShowSeg = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape01 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape02 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape03 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape04 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape05 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape06 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape07 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape08 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape09 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape10 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape11 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape12 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape13 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape14 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape15 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.ExportCsvMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportPdfMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportPngMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.FifthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.FirstMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FooterBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FooterPanel2 = New RenlevoControls.PanelLabelTop()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.FourthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupComboBox = New RenlevoControls.ComboBoxNC()
        Me.GroupComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.HeaderBandPanel = New RenlevoControls.PanelBlueTop()
        Me.HeaderBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.HeaderBorderPanel2 = New RenlevoControls.PanelBlueBorder()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.HeadingLine11 = New RenlevoControls.HeadingLine()
        Me.headingLine12 = New RenlevoControls.HeadingLine()
        Me.HeadingLine13 = New RenlevoControls.HeadingLine()
        Me.HeadingLine14 = New RenlevoControls.HeadingLine()
        Me.HeadingLine15 = New RenlevoControls.HeadingLine()
        Me.HeadingLine16 = New RenlevoControls.HeadingLine()
        Me.HeadingLine2 = New RenlevoControls.HeadingLine()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.headingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine51 = New RenlevoControls.HeadingLine()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingLine9 = New RenlevoControls.HeadingLine()
        Me.HeadingRule = New RenlevoControls.HeadingLine()
        Me.headingUnderline = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline49 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline53 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline54 = New RenlevoControls.HeadingUnderline()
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
        Me.headingUnderline66 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline68 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline69 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline71 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline73 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineLeft = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineOne = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineRight = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineSlot33 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineSlot39 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineTwo = New RenlevoControls.HeadingUnderline()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideButton = New RenlevoControls.ButtonOrange()
        Me.HideOutliersMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HintTooltip = New System.Windows.Forms.ToolTip()
        Me.ImportButton = New RenlevoControls.ButtonOrange()
        Me.InfoTab = New System.Windows.Forms.TabPage()
        Me.IqrLabel = New RenlevoControls.LabelNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.label100 = New RenlevoControls.LabelNC()
        Me.label101 = New RenlevoControls.LabelNC()
        Me.label103 = New RenlevoControls.LabelNC()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.label1072 = New RenlevoControls.LabelNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.label109 = New RenlevoControls.LabelNC()
        Me.label10b = New RenlevoControls.LabelNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.label110 = New RenlevoControls.LabelNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.label111b = New RenlevoControls.LabelNC()
        Me.label112 = New RenlevoControls.LabelNC()
        Me.label113 = New RenlevoControls.LabelNC()
        Me.label114 = New RenlevoControls.LabelNC()
        Me.label115 = New RenlevoControls.LabelNC()
        Me.label116 = New RenlevoControls.LabelNC()
        Me.label117 = New RenlevoControls.LabelNC()
        Me.label118 = New RenlevoControls.LabelNC()
        Me.label119 = New RenlevoControls.LabelNC()
        Me.label11b = New RenlevoControls.LabelNC()
        Me.label12 = New RenlevoControls.LabelNC()
        Me.label120 = New RenlevoControls.LabelNC()
        Me.label121 = New RenlevoControls.LabelNC()
        Me.label122 = New RenlevoControls.LabelNC()
        Me.label124 = New RenlevoControls.LabelNC()
        Me.label13 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Label146 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.label14b = New RenlevoControls.LabelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label151 = New RenlevoControls.LabelNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Label160 = New RenlevoControls.LabelNC()
        Me.Label161 = New RenlevoControls.LabelNC()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Label170 = New RenlevoControls.LabelNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.label174 = New RenlevoControls.LabelNC()
        Me.Label176 = New RenlevoControls.LabelNC()
        Me.label177 = New RenlevoControls.LabelNC()
        Me.Label178 = New RenlevoControls.LabelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.label18 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.Label185 = New RenlevoControls.LabelNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.Label187 = New RenlevoControls.LabelNC()
        Me.Label191 = New RenlevoControls.LabelNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.label203 = New RenlevoControls.LabelNC()
        Me.Label204 = New RenlevoControls.LabelNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.label215 = New RenlevoControls.LabelNC()
        Me.Label216 = New RenlevoControls.LabelNC()
        Me.Label217 = New RenlevoControls.LabelNC()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.label22 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.label221 = New RenlevoControls.LabelNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.Label223 = New RenlevoControls.LabelNC()
        Me.Label225 = New RenlevoControls.LabelNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.label23 = New RenlevoControls.LabelNC()
        Me.label230 = New RenlevoControls.LabelNC()
        Me.label231 = New RenlevoControls.LabelNC()
        Me.label24 = New RenlevoControls.LabelNC()
        Me.label26 = New RenlevoControls.LabelNC()
        Me.label28 = New RenlevoControls.LabelNC()
        Me.label29 = New RenlevoControls.LabelNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.label30 = New RenlevoControls.LabelNC()
        Me.label31 = New RenlevoControls.LabelNC()
        Me.label32 = New RenlevoControls.LabelNC()
        Me.label34 = New RenlevoControls.LabelNC()
        Me.label35 = New RenlevoControls.LabelNC()
        Me.label37 = New RenlevoControls.LabelNC()
        Me.label39 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.label40 = New RenlevoControls.LabelNC()
        Me.label41 = New RenlevoControls.LabelNC()
        Me.label42 = New RenlevoControls.LabelNC()
        Me.label42b = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.label43b = New RenlevoControls.LabelNC()
        Me.label45 = New RenlevoControls.LabelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.label4b = New RenlevoControls.LabelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.label52 = New RenlevoControls.LabelNC()
        Me.label54 = New RenlevoControls.LabelNC()
        Me.label56 = New RenlevoControls.LabelNC()
        Me.label58 = New RenlevoControls.LabelNC()
        Me.label5b = New RenlevoControls.LabelNC()
        Me.label6 = New RenlevoControls.LabelNC()
        Me.label60 = New RenlevoControls.LabelNC()
        Me.label62 = New RenlevoControls.LabelNC()
        Me.label63 = New RenlevoControls.LabelNC()
        Me.label64 = New RenlevoControls.LabelNC()
        Me.label65 = New RenlevoControls.LabelNC()
        Me.label66 = New RenlevoControls.LabelNC()
        Me.label67 = New RenlevoControls.LabelNC()
        Me.label68 = New RenlevoControls.LabelNC()
        Me.label69 = New RenlevoControls.LabelNC()
        Me.label7 = New RenlevoControls.LabelNC()
        Me.label70 = New RenlevoControls.LabelNC()
        Me.label74 = New RenlevoControls.LabelNC()
        Me.label76 = New RenlevoControls.LabelNC()
        Me.label77 = New RenlevoControls.LabelNC()
        Me.label78 = New RenlevoControls.LabelNC()
        Me.label8 = New RenlevoControls.LabelNC()
        Me.label80 = New RenlevoControls.LabelNC()
        Me.label81 = New RenlevoControls.LabelNC()
        Me.label82 = New RenlevoControls.LabelNC()
        Me.label83 = New RenlevoControls.LabelNC()
        Me.label84 = New RenlevoControls.LabelNC()
        Me.label85 = New RenlevoControls.LabelNC()
        Me.label88 = New RenlevoControls.LabelNC()
        Me.label89 = New RenlevoControls.LabelNC()
        Me.label90 = New RenlevoControls.LabelNC()
        Me.label91 = New RenlevoControls.LabelNC()
        Me.label92 = New RenlevoControls.LabelNC()
        Me.label93 = New RenlevoControls.LabelNC()
        Me.label94 = New RenlevoControls.LabelNC()
        Me.label95 = New RenlevoControls.LabelNC()
        Me.label96 = New RenlevoControls.LabelNC()
        Me.label97 = New RenlevoControls.LabelNC()
        Me.label98 = New RenlevoControls.LabelNC()
        Me.Label_BoxPlotWidth = New RenlevoControls.LabelNC()
        Me.Label_DensityPlotWidth = New RenlevoControls.LabelNC()
        Me.Label_DotPlotWidth = New RenlevoControls.LabelNC()
        Me.Label_ErrBarPlotWidth = New RenlevoControls.LabelNC()
        Me.Label_HistogramWidth = New RenlevoControls.LabelNC()
        Me.Label_Perc1 = New RenlevoControls.LabelNC()
        Me.Label_Perc2 = New RenlevoControls.LabelNC()
        Me.Label_PercentilePlotWidth = New RenlevoControls.LabelNC()
        Me.Label_Ptile01 = New RenlevoControls.LabelNC()
        Me.Label_Ptile02 = New RenlevoControls.LabelNC()
        Me.Label_Ptile03 = New RenlevoControls.LabelNC()
        Me.Label_Ptile04 = New RenlevoControls.LabelNC()
        Me.Label_Ptile05 = New RenlevoControls.LabelNC()
        Me.Label_Ptile06 = New RenlevoControls.LabelNC()
        Me.Label_Ptile07 = New RenlevoControls.LabelNC()
        Me.Label_Ptile08 = New RenlevoControls.LabelNC()
        Me.Label_Ptile09 = New RenlevoControls.LabelNC()
        Me.Label_Ptile10 = New RenlevoControls.LabelNC()
        Me.Label_Ptile11 = New RenlevoControls.LabelNC()
        Me.Label_Ptile12 = New RenlevoControls.LabelNC()
        Me.Label_Ptile13 = New RenlevoControls.LabelNC()
        Me.Label_Ptile14 = New RenlevoControls.LabelNC()
        Me.Label_Ptile15 = New RenlevoControls.LabelNC()
        Me.Label_YCenter = New RenlevoControls.LabelNC()
        Me.labelBoxPlotWidth = New RenlevoControls.LabelNC()
        Me.LabelControl04 = New RenlevoControls.LabelNC()
        Me.LabelControl11 = New RenlevoControls.LabelNC()
        Me.LabelControl18 = New RenlevoControls.LabelNC()
        Me.LabelControl29 = New RenlevoControls.LabelNC()
        Me.LabelControl43 = New RenlevoControls.LabelNC()
        Me.LabelControl48 = New RenlevoControls.LabelNC()
        Me.LabelControl502 = New RenlevoControls.LabelNC()
        Me.LabelControl7 = New RenlevoControls.LabelNC()
        Me.LabelControl82 = New RenlevoControls.LabelNC()
        Me.LabelControl9 = New RenlevoControls.LabelNC()
        Me.labelDensityPlotWidth = New RenlevoControls.LabelNC()
        Me.labelDotPlotWidth = New RenlevoControls.LabelNC()
        Me.labelErrBarPlotWidth = New RenlevoControls.LabelNC()
        Me.LabelFive = New RenlevoControls.LabelNC()
        Me.LabelFour = New RenlevoControls.LabelNC()
        Me.labelHistogramWidth = New RenlevoControls.LabelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.LabelNC100 = New RenlevoControls.LabelNC()
        Me.LabelNC101 = New RenlevoControls.LabelNC()
        Me.LabelNC103 = New RenlevoControls.LabelNC()
        Me.LabelNC107 = New RenlevoControls.LabelNC()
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
        Me.LabelNC124 = New RenlevoControls.LabelNC()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC14 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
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
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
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
        Me.LabelNC69 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.LabelNC71 = New RenlevoControls.LabelNC()
        Me.LabelNC72 = New RenlevoControls.LabelNC()
        Me.LabelNC73 = New RenlevoControls.LabelNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.LabelNC77 = New RenlevoControls.LabelNC()
        Me.LabelNC78 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC80 = New RenlevoControls.LabelNC()
        Me.LabelNC81 = New RenlevoControls.LabelNC()
        Me.LabelNC82 = New RenlevoControls.LabelNC()
        Me.LabelNC83 = New RenlevoControls.LabelNC()
        Me.LabelNC84 = New RenlevoControls.LabelNC()
        Me.LabelNC85 = New RenlevoControls.LabelNC()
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
        Me.LabelOne = New RenlevoControls.LabelNC()
        Me.labelPerc1 = New RenlevoControls.LabelNC()
        Me.labelPerc2 = New RenlevoControls.LabelNC()
        Me.labelPercentilePlotWidth = New RenlevoControls.LabelNC()
        Me.labelPtile01 = New RenlevoControls.LabelNC()
        Me.labelPtile02 = New RenlevoControls.LabelNC()
        Me.labelPtile03 = New RenlevoControls.LabelNC()
        Me.labelPtile04 = New RenlevoControls.LabelNC()
        Me.labelPtile13 = New RenlevoControls.LabelNC()
        Me.labelPtile14 = New RenlevoControls.LabelNC()
        Me.labelPtile15 = New RenlevoControls.LabelNC()
        Me.LabelSix = New RenlevoControls.LabelNC()
        Me.LabelSlot36 = New RenlevoControls.LabelNC()
        Me.LabelSlot37 = New RenlevoControls.LabelNC()
        Me.LabelSlot52 = New RenlevoControls.LabelNC()
        Me.LabelSlot62 = New RenlevoControls.LabelNC()
        Me.LabelSlot7 = New RenlevoControls.LabelNC()
        Me.LabelSlot94 = New RenlevoControls.LabelNC()
        Me.LabelThree = New RenlevoControls.LabelNC()
        Me.LabelTwo = New RenlevoControls.LabelNC()
        Me.labelYCenter = New RenlevoControls.LabelNC()
        Me.LegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.LegendTab = New System.Windows.Forms.TabPage()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.ListBox2 = New RenlevoControls.ListBoxNC()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_Percentiles = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxPercentiles = New System.Windows.Forms.CheckedListBox()
        Me.LogScaleBox = New RenlevoControls.CheckBoxNC()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.MaxLabel = New RenlevoControls.LabelNC()
        Me.MaxSpin = New RenlevoControls.SpinBoxNC()
        Me.MeanLabel = New RenlevoControls.LabelNC()
        Me.MedianCheckBox = New RenlevoControls.CheckBoxNC()
        Me.MedianHeading = New RenlevoControls.HeadingUnderline()
        Me.MedianLabel = New RenlevoControls.LabelNC()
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MinHeading = New RenlevoControls.HeadingUnderline()
        Me.MinSpin = New RenlevoControls.SpinBoxNC()
        Me.NotchCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.NotePanel = New RenlevoControls.PanelLabelTop()
        Me.NotesTab = New System.Windows.Forms.TabPage()
        Me.NotesTextBox = New System.Windows.Forms.RichTextBox()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.OptionsTab = New System.Windows.Forms.TabPage()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.OutlierCheckBox = New RenlevoControls.CheckBoxNC()
        Me.OutlierHeading = New RenlevoControls.HeadingUnderline()
        Me.Panel012 = New RenlevoControls.PanelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Panel042 = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.panel106 = New RenlevoControls.PanelNC()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.Panel110 = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.Panel133 = New RenlevoControls.PanelNC()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.panel15 = New RenlevoControls.PanelNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Panel162 = New RenlevoControls.PanelNC()
        Me.Panel17 = New RenlevoControls.PanelNC()
        Me.Panel172 = New RenlevoControls.PanelNC()
        Me.Panel19 = New RenlevoControls.PanelNC()
        Me.Panel192 = New RenlevoControls.PanelNC()
        Me.panel2 = New RenlevoControls.PanelNC()
        Me.Panel202 = New RenlevoControls.PanelNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.panel23 = New RenlevoControls.PanelNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.panel28 = New RenlevoControls.PanelNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Panel30 = New RenlevoControls.PanelNC()
        Me.panel31 = New RenlevoControls.PanelNC()
        Me.panel32 = New RenlevoControls.PanelNC()
        Me.panel33 = New RenlevoControls.PanelNC()
        Me.Panel34 = New RenlevoControls.PanelNC()
        Me.panel35 = New RenlevoControls.PanelNC()
        Me.panel37 = New RenlevoControls.PanelNC()
        Me.panel38 = New RenlevoControls.PanelNC()
        Me.panel39 = New RenlevoControls.PanelNC()
        Me.panel3b = New RenlevoControls.PanelNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Panel41 = New RenlevoControls.PanelNC()
        Me.panel45 = New RenlevoControls.PanelNC()
        Me.panel46 = New RenlevoControls.PanelNC()
        Me.panel47 = New RenlevoControls.PanelNC()
        Me.panel48 = New RenlevoControls.PanelNC()
        Me.panel4b = New RenlevoControls.PanelNC()
        Me.panel5 = New RenlevoControls.PanelNC()
        Me.panel50 = New RenlevoControls.PanelNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.panel61 = New RenlevoControls.PanelNC()
        Me.panel62 = New RenlevoControls.PanelNC()
        Me.panel63 = New RenlevoControls.PanelNC()
        Me.panel64 = New RenlevoControls.PanelNC()
        Me.panel65 = New RenlevoControls.PanelNC()
        Me.panel69 = New RenlevoControls.PanelNC()
        Me.panel6b = New RenlevoControls.PanelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.panel74 = New RenlevoControls.PanelNC()
        Me.panel77 = New RenlevoControls.PanelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.Panel_BoxPlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Panel_Center = New RenlevoControls.PanelNC()
        Me.Panel_ConnectBetweenGroups = New RenlevoControls.PanelNC()
        Me.Panel_ConnectWithinGroups = New RenlevoControls.PanelNC()
        Me.Panel_DensityPlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_DotPlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_ErrBarPlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_GroupGap = New RenlevoControls.PanelNC()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Panel_HistogramWidth = New RenlevoControls.PanelNC()
        Me.Panel_PercentilePlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Panel_PlotGap = New RenlevoControls.PanelNC()
        Me.Panel_Ptile01 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile02 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile03 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile04 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile05 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile06 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile07 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile08 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile09 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile10 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile11 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile12 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile13 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile14 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile15 = New RenlevoControls.PanelNC()
        Me.Panel_RawDataInfo = New RenlevoControls.PanelNC()
        Me.Panel_SubgroupGap = New RenlevoControls.PanelNC()
        Me.Panel_WhiskerBelowMedian = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.panelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.panelBoxPlotWidth = New RenlevoControls.PanelNC()
        Me.panelCenter = New RenlevoControls.PanelNC()
        Me.PanelControl03 = New RenlevoControls.PanelNC()
        Me.PanelControl10 = New RenlevoControls.PanelNC()
        Me.PanelControl102 = New RenlevoControls.PanelNC()
        Me.PanelControl11 = New RenlevoControls.PanelNC()
        Me.PanelControl16 = New RenlevoControls.PanelNC()
        Me.PanelControl17 = New RenlevoControls.PanelNC()
        Me.PanelControl2 = New RenlevoControls.PanelNC()
        Me.PanelControl22 = New RenlevoControls.PanelNC()
        Me.PanelControl28 = New RenlevoControls.PanelNC()
        Me.PanelControl382 = New RenlevoControls.PanelNC()
        Me.PanelControl4 = New RenlevoControls.PanelNC()
        Me.PanelControl42 = New RenlevoControls.PanelNC()
        Me.PanelControl422 = New RenlevoControls.PanelNC()
        Me.PanelControl44 = New RenlevoControls.PanelNC()
        Me.PanelControl5 = New RenlevoControls.PanelNC()
        Me.PanelControl60 = New RenlevoControls.PanelNC()
        Me.PanelControl62 = New RenlevoControls.PanelNC()
        Me.PanelControl7 = New RenlevoControls.PanelNC()
        Me.PanelControl9 = New RenlevoControls.PanelNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.panelDensityPlotWidth = New RenlevoControls.PanelNC()
        Me.panelDotPlotWidth = New RenlevoControls.PanelNC()
        Me.panelErrBarPlotWidth = New RenlevoControls.PanelNC()
        Me.PanelFive = New RenlevoControls.PanelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelFour = New RenlevoControls.PanelNC()
        Me.panelGroupGap = New RenlevoControls.PanelNC()
        Me.panelHistogramWidth = New RenlevoControls.PanelNC()
        Me.panelJitterOptions = New RenlevoControls.PanelNC()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.panelNC10 = New RenlevoControls.PanelNC()
        Me.PanelNC100 = New RenlevoControls.PanelNC()
        Me.panelNC101 = New RenlevoControls.PanelNC()
        Me.panelNC103 = New RenlevoControls.PanelNC()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.PanelNC116 = New RenlevoControls.PanelNC()
        Me.panelNC117 = New RenlevoControls.PanelNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.panelNC120 = New RenlevoControls.PanelNC()
        Me.PanelNC121 = New RenlevoControls.PanelNC()
        Me.PanelNC124 = New RenlevoControls.PanelNC()
        Me.PanelNC125 = New RenlevoControls.PanelNC()
        Me.PanelNC126 = New RenlevoControls.PanelNC()
        Me.PanelNC127 = New RenlevoControls.PanelNC()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.PanelNC129 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.PanelNC131 = New RenlevoControls.PanelNC()
        Me.panelNC132 = New RenlevoControls.PanelNC()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.PanelNC137 = New RenlevoControls.PanelNC()
        Me.panelNC138 = New RenlevoControls.PanelNC()
        Me.panelNC139 = New RenlevoControls.PanelNC()
        Me.panelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.PanelNC146 = New RenlevoControls.PanelNC()
        Me.panelNC147 = New RenlevoControls.PanelNC()
        Me.PanelNC148 = New RenlevoControls.PanelNC()
        Me.panelNC149 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC150 = New RenlevoControls.PanelNC()
        Me.PanelNC151 = New RenlevoControls.PanelNC()
        Me.PanelNC152 = New RenlevoControls.PanelNC()
        Me.PanelNC153 = New RenlevoControls.PanelNC()
        Me.PanelNC156 = New RenlevoControls.PanelNC()
        Me.panelNC157 = New RenlevoControls.PanelNC()
        Me.panelNC158 = New RenlevoControls.PanelNC()
        Me.panelNC159 = New RenlevoControls.PanelNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.PanelNC162 = New RenlevoControls.PanelNC()
        Me.PanelNC165 = New RenlevoControls.PanelNC()
        Me.PanelNC169 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.panelNC171 = New RenlevoControls.PanelNC()
        Me.PanelNC173 = New RenlevoControls.PanelNC()
        Me.panelNC176 = New RenlevoControls.PanelNC()
        Me.PanelNC178 = New RenlevoControls.PanelNC()
        Me.panelNC18 = New RenlevoControls.PanelNC()
        Me.PanelNC181 = New RenlevoControls.PanelNC()
        Me.PanelNC182 = New RenlevoControls.PanelNC()
        Me.PanelNC183 = New RenlevoControls.PanelNC()
        Me.panelNC186 = New RenlevoControls.PanelNC()
        Me.PanelNC187 = New RenlevoControls.PanelNC()
        Me.PanelNC1888 = New RenlevoControls.PanelNC()
        Me.PanelNC189 = New RenlevoControls.PanelNC()
        Me.panelNC19 = New RenlevoControls.PanelNC()
        Me.PanelNC190 = New RenlevoControls.PanelNC()
        Me.panelNC191 = New RenlevoControls.PanelNC()
        Me.PanelNC192 = New RenlevoControls.PanelNC()
        Me.PanelNC193 = New RenlevoControls.PanelNC()
        Me.PanelNC194 = New RenlevoControls.PanelNC()
        Me.panelNC195 = New RenlevoControls.PanelNC()
        Me.PanelNC196 = New RenlevoControls.PanelNC()
        Me.PanelNC1979 = New RenlevoControls.PanelNC()
        Me.PanelNC1981 = New RenlevoControls.PanelNC()
        Me.PanelNC199 = New RenlevoControls.PanelNC()
        Me.PanelNC1992 = New RenlevoControls.PanelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.PanelNC200 = New RenlevoControls.PanelNC()
        Me.panelNC201 = New RenlevoControls.PanelNC()
        Me.PanelNC202 = New RenlevoControls.PanelNC()
        Me.PanelNC204 = New RenlevoControls.PanelNC()
        Me.PanelNC205 = New RenlevoControls.PanelNC()
        Me.PanelNC209 = New RenlevoControls.PanelNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.panelNC212 = New RenlevoControls.PanelNC()
        Me.panelNC213 = New RenlevoControls.PanelNC()
        Me.panelNC215 = New RenlevoControls.PanelNC()
        Me.panelNC218 = New RenlevoControls.PanelNC()
        Me.panelNC22 = New RenlevoControls.PanelNC()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.panelNC24 = New RenlevoControls.PanelNC()
        Me.panelNC25 = New RenlevoControls.PanelNC()
        Me.panelNC26 = New RenlevoControls.PanelNC()
        Me.panelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC322 = New RenlevoControls.PanelNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.panelNC34 = New RenlevoControls.PanelNC()
        Me.panelNC35 = New RenlevoControls.PanelNC()
        Me.panelNC36 = New RenlevoControls.PanelNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.panelNC40 = New RenlevoControls.PanelNC()
        Me.PanelNC41 = New RenlevoControls.PanelNC()
        Me.panelNC43 = New RenlevoControls.PanelNC()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.PanelNC522 = New RenlevoControls.PanelNC()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.panelNC7 = New RenlevoControls.PanelNC()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.panelNC72 = New RenlevoControls.PanelNC()
        Me.PanelNC73 = New RenlevoControls.PanelNC()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.panelNC92 = New RenlevoControls.PanelNC()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.PanelNC991 = New RenlevoControls.PanelNC()
        Me.PanelNC997 = New RenlevoControls.PanelNC()
        Me.PanelOne = New RenlevoControls.PanelNC()
        Me.panelPercentilePlotWidth = New RenlevoControls.PanelNC()
        Me.panelPlotGap = New RenlevoControls.PanelNC()
        Me.panelPtile01 = New RenlevoControls.PanelNC()
        Me.panelPtile02 = New RenlevoControls.PanelNC()
        Me.panelPtile03 = New RenlevoControls.PanelNC()
        Me.panelPtile04 = New RenlevoControls.PanelNC()
        Me.panelPtile13 = New RenlevoControls.PanelNC()
        Me.panelPtile14 = New RenlevoControls.PanelNC()
        Me.panelPtile15 = New RenlevoControls.PanelNC()
        Me.panelRawDataInfo = New RenlevoControls.PanelNC()
        Me.PanelSix = New RenlevoControls.PanelNC()
        Me.PanelSlot02 = New RenlevoControls.PanelNC()
        Me.PanelSlot06 = New RenlevoControls.PanelNC()
        Me.PanelSlot102 = New RenlevoControls.PanelNC()
        Me.PanelSlot14 = New RenlevoControls.PanelNC()
        Me.PanelSlot20 = New RenlevoControls.PanelNC()
        Me.PanelSlot21 = New RenlevoControls.PanelNC()
        Me.PanelSlot27 = New RenlevoControls.PanelNC()
        Me.PanelSlot43 = New RenlevoControls.PanelNC()
        Me.PanelSlot48 = New RenlevoControls.PanelNC()
        Me.PanelSlot6 = New RenlevoControls.PanelNC()
        Me.PanelSlot7 = New RenlevoControls.PanelNC()
        Me.PanelSlot82 = New RenlevoControls.PanelNC()
        Me.PanelSlot9 = New RenlevoControls.PanelNC()
        Me.panelSubgroupGap = New RenlevoControls.PanelNC()
        Me.PanelThree = New RenlevoControls.PanelNC()
        Me.PanelTwo = New RenlevoControls.PanelNC()
        Me.panelWhiskerBelowMedian = New RenlevoControls.PanelNC()
        Me.PicBox = New RenlevoControls.PictureBoxNC()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.PrecisionSpin = New RenlevoControls.SpinBoxNC()
        Me.PreviewPictureBox = New RenlevoControls.PictureBoxNC()
        Me.PrintButton = New RenlevoControls.ButtonOrange()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Q1Label = New RenlevoControls.LabelNC()
        Me.Q3Label = New RenlevoControls.LabelNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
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
        Me.Radio_BinAuto = New RenlevoControls.RadioButtonNC()
        Me.Radio_BinCount = New RenlevoControls.RadioButtonNC()
        Me.Radio_BinInterval = New RenlevoControls.RadioButtonNC()
        Me.Radio_CrossbarBorderBottom = New RenlevoControls.RadioButtonNC()
        Me.Radio_CrossbarBorderTop = New RenlevoControls.RadioButtonNC()
        Me.Radio_CrossbarCustomBottom = New RenlevoControls.RadioButtonNC()
        Me.Radio_CrossbarCustomTop = New RenlevoControls.RadioButtonNC()
        Me.Radio_ErrorBarLineBorder = New RenlevoControls.RadioButtonNC()
        Me.Radio_ErrorBarLineCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_IWidth_Auto = New RenlevoControls.RadioButtonNC()
        Me.Radio_IWidth_Pcnt = New RenlevoControls.RadioButtonNC()
        Me.Radio_MedianBorder = New RenlevoControls.RadioButtonNC()
        Me.Radio_MedianCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_MethodClassical = New RenlevoControls.RadioButtonNC()
        Me.Radio_OrientHort = New RenlevoControls.RadioButtonNC()
        Me.Radio_OrientVert = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerBorderBottom = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerBorderTop = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerCustomBottom = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerCustomTop = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerMethodPercentile = New RenlevoControls.RadioButtonNC()
        Me.radioBinAuto = New RenlevoControls.RadioButtonNC()
        Me.radioBinInterval = New RenlevoControls.RadioButtonNC()
        Me.radioBinNumber = New RenlevoControls.RadioButtonNC()
        Me.RadioButton01 = New RenlevoControls.RadioButtonNC()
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
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonControl1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonControl2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonEight = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonEighteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonEleven = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFifteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFive = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFour = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFourteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNine = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNineteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonOne = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSeven = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSeventeen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSix = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSixteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot34 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot36 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot38 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot40 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonThirteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonThree = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwelve = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwenty = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwentyOne = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwo = New RenlevoControls.RadioButtonNC()
        Me.radioCrossbarBorderBottom = New RenlevoControls.RadioButtonNC()
        Me.radioCrossbarBorderTop = New RenlevoControls.RadioButtonNC()
        Me.radioCrossbarCustomBottom = New RenlevoControls.RadioButtonNC()
        Me.radioCrossbarCustomTop = New RenlevoControls.RadioButtonNC()
        Me.radioErrorBarLineBorder = New RenlevoControls.RadioButtonNC()
        Me.radioErrorBarLineCustom = New RenlevoControls.RadioButtonNC()
        Me.radioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.radioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.radioIWidthAuto = New RenlevoControls.RadioButtonNC()
        Me.radioIWidthPcnt = New RenlevoControls.RadioButtonNC()
        Me.radioMedianBorder = New RenlevoControls.RadioButtonNC()
        Me.radioMedianCustom = New RenlevoControls.RadioButtonNC()
        Me.radioMethodClassical = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerBorderBottom = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerBorderTop = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerCustomBottom = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerCustomTop = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerMethodPercentile = New RenlevoControls.RadioButtonNC()
        Me.RectangleShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RefreshButton = New RenlevoControls.ButtonOrange()
        Me.RenderWorker = New System.ComponentModel.BackgroundWorker()
        Me.RenderWorker.WorkerSupportsCancellation = True
        Me.ResetButton = New RenlevoControls.ButtonOrange()
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonOrange()
        Me.SaveDataMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSplitButton = New RenlevoControls.SplitButton()
        Me.ScaleSpin = New RenlevoControls.SpinBoxNC()
        Me.ScaleTab = New System.Windows.Forms.TabPage()
        Me.SecondMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShowAxisMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowButton = New RenlevoControls.ButtonOrange()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowGridMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowLegendMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowMeanMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowMedianMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowOutliersBox = New RenlevoControls.CheckBoxNC()
        Me.ShowTitleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.SideSplitter = New System.Windows.Forms.SplitContainer()
        Me.SourcePanel = New RenlevoControls.PanelLabelTop()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BinCount = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_BoxPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DensityNumCalcs = New RenlevoControls.SpinBoxNC()
        Me.Spin_DensityPcntData = New RenlevoControls.SpinBoxNC()
        Me.Spin_DensityPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_ErrBarRawDataPercentJitter = New RenlevoControls.SpinBoxNC()
        Me.Spin_ErrorBarCrossbarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_ErrorBarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_GapAddedPlots = New RenlevoControls.SpinBoxNC()
        Me.Spin_GapGroup = New RenlevoControls.SpinBoxNC()
        Me.Spin_GapSubgroup = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_HistoPercentWidth = New RenlevoControls.SpinBoxNC()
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
        Me.Spin_MaxUniques = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumGrp1s = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumGrp2s = New RenlevoControls.SpinBoxNC()
        Me.Spin_PctWidthBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_PctWidthTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_PercentJitterWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_PLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_PPSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_PPSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit01 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit02 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit03 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit04 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit05 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit06 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit07 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit08 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit09 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit10 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit11 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit12 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit13 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit14 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit15 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtilePercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth01 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth02 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth03 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth04 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth05 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth06 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth07 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth08 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth09 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth10 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth11 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth12 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth13 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth14 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth15 = New RenlevoControls.SpinBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_SevereIQR = New RenlevoControls.SpinBoxNC()
        Me.Spin_SeverePercentile = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_TickLengthBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_TickLengthTop = New RenlevoControls.SpinBoxNC()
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
        Me.Spin_WhiskerIQR = New RenlevoControls.SpinBoxNC()
        Me.Spin_WhiskerPercentile = New RenlevoControls.SpinBoxNC()
        Me.spinBinCount = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.SpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox022 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox122 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox31 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.spinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox53 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox55 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl07 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl142 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl21 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC100 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC64 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC70 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC96 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxOne = New RenlevoControls.SpinBoxNC()
        Me.spinBoxPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot162 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot38 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot442 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot48 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot68 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot74 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot78 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot80 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot82 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot84 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot86 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxTwo = New RenlevoControls.SpinBoxNC()
        Me.spinDensityNumCalcs = New RenlevoControls.SpinBoxNC()
        Me.spinDensityPcntData = New RenlevoControls.SpinBoxNC()
        Me.spinDensityPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinErrBarRawDataPercentJitter = New RenlevoControls.SpinBoxNC()
        Me.spinErrorBarCrossbarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinErrorBarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinGapAddedPlots = New RenlevoControls.SpinBoxNC()
        Me.spinGapGroup = New RenlevoControls.SpinBoxNC()
        Me.spinGapSubgroup = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinHistoPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.spinLegendOption = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinMaxUniques = New RenlevoControls.SpinBoxNC()
        Me.spinNumGrp2s = New RenlevoControls.SpinBoxNC()
        Me.spinPctWidthBottom = New RenlevoControls.SpinBoxNC()
        Me.spinPctWidthTop = New RenlevoControls.SpinBoxNC()
        Me.spinPercentJitterWidth = New RenlevoControls.SpinBoxNC()
        Me.spinPLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinPPSize = New RenlevoControls.SpinBoxNC()
        Me.spinPPSizeI = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit01 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit02 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit03 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit04 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit13 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit14 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit15 = New RenlevoControls.SpinBoxNC()
        Me.spinPtilePercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth01 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth02 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth03 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth04 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth13 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth14 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth15 = New RenlevoControls.SpinBoxNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinSeverePercentile = New RenlevoControls.SpinBoxNC()
        Me.spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.spinTickLengthBottom = New RenlevoControls.SpinBoxNC()
        Me.spinTickLengthTop = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinWhiskerPercentile = New RenlevoControls.SpinBoxNC()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton26 = New RenlevoControls.SplitButton()
        Me.SplitButton29 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton30 = New RenlevoControls.SplitButton()
        Me.SplitButton32 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitButtonControl30 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot29 = New RenlevoControls.SplitButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.StatisticsTab = New System.Windows.Forms.TabPage()
        Me.StatsPanel = New RenlevoControls.PanelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.SubtitlePanel = New RenlevoControls.PanelLabelTop()
        Me.SummaryPanel = New RenlevoControls.PanelNC()
        Me.SummaryTab = New System.Windows.Forms.TabPage()
        Me.tabButton1 = New RenlevoControls.ButtonOrange()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabButton15 = New RenlevoControls.ButtonOrange()
        Me.tabButton17 = New RenlevoControls.ButtonOrange()
        Me.tabButton18 = New RenlevoControls.ButtonOrange()
        Me.tabButton2 = New RenlevoControls.ButtonOrange()
        Me.tabButton4 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabButton_14 = New RenlevoControls.ButtonOrange()
        Me.TabButton_15 = New RenlevoControls.ButtonOrange()
        Me.TabButton_16 = New RenlevoControls.ButtonOrange()
        Me.TabButton_17 = New RenlevoControls.ButtonOrange()
        Me.TabButton_18 = New RenlevoControls.ButtonOrange()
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
        Me.tabControlNC2 = New RenlevoControls.TabControlNC()
        Me.tabLabel5 = New RenlevoControls.LabelNC()
        Me.TableContextMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tabPage10 = New System.Windows.Forms.TabPage()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.tabPage13 = New System.Windows.Forms.TabPage()
        Me.tabPage15 = New System.Windows.Forms.TabPage()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.tabPage17 = New System.Windows.Forms.TabPage()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.tabPage1b = New System.Windows.Forms.TabPage()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.tabPage2b = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.tabPage3b = New System.Windows.Forms.TabPage()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.tabPage5b = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.tabPage7b = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabPage_0 = New System.Windows.Forms.TabPage()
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
        Me.TabPageOne = New System.Windows.Forms.TabPage()
        Me.TabPageTwo = New System.Windows.Forms.TabPage()
        Me.tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel17 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel18 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_16 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_17 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_18 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox19 = New RenlevoControls.TextBoxNC()
        Me.TextBox23 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox37 = New RenlevoControls.TextBoxNC()
        Me.TextBox45 = New RenlevoControls.TextBoxNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox_BinIntMin = New RenlevoControls.TextBoxNC()
        Me.TextBox_BinNumMax = New RenlevoControls.TextBoxNC()
        Me.TextBox_BinNumMin = New RenlevoControls.TextBoxNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.TextBox_PLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_PSeparator = New RenlevoControls.TextBoxNC()
        Me.TextBox_PTitle = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBox_TSeparator = New RenlevoControls.TextBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxBinIntMin = New RenlevoControls.TextBoxNC()
        Me.textBoxBinNumMax = New RenlevoControls.TextBoxNC()
        Me.textBoxBinNumMin = New RenlevoControls.TextBoxNC()
        Me.TextBoxControl48 = New RenlevoControls.TextBoxNC()
        Me.TextBoxControl68 = New RenlevoControls.TextBoxNC()
        Me.TextBoxFour = New RenlevoControls.TextBoxNC()
        Me.textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC40 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC60 = New RenlevoControls.TextBoxNC()
        Me.TextBoxOne = New RenlevoControls.TextBoxNC()
        Me.textBoxPLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxPSeparator = New RenlevoControls.TextBoxNC()
        Me.textBoxPTitle = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot11 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot12 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot13 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot23 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot25 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot47 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot51 = New RenlevoControls.TextBoxNC()
        Me.TextBoxThree = New RenlevoControls.TextBoxNC()
        Me.TextBoxTwo = New RenlevoControls.TextBoxNC()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.ThirdMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.timer1 = New System.Windows.Forms.Timer()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.TitleLabel2 = New RenlevoControls.LabelNC()
        Me.TitlePanel = New RenlevoControls.PanelLabelTop()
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
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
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
        Me.ValuePanel = New RenlevoControls.PanelLabelTop()
        Me.VariableComboBox = New RenlevoControls.ComboBoxNC()
        Me.WhiskerSpin = New RenlevoControls.SpinBoxNC()
        Me.WhiskerSpinBox = New RenlevoControls.SpinBoxNC()
        Me.WidthSpin = New RenlevoControls.SpinBoxNC()
        Me.WidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.XAxisLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.YAxisLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.ZoomInMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        Me._btnAddComment.Name = "_btnAddComment"
        Me._btnAddSymbol.Name = "_btnAddSymbol"
        Me._btnBackgroundFrame.Name = "_btnBackgroundFrame"
        Me._btnCommentFont.Name = "_btnCommentFont"
        Me._btnDeleteComment.Name = "_btnDeleteComment"
        Me._btnDeleteLine.Name = "_btnDeleteLine"
        Me._btnDeleteSymbol.Name = "_btnDeleteSymbol"
        Me._btnGLabelFont.Name = "_btnGLabelFont"
        Me._btnGLabelShift.Name = "_btnGLabelShift"
        Me._btnGridBetweenX.Name = "_btnGridBetweenX"
        Me._btnRefSym.Name = "_btnRefSym"
        Me._btnTLabelFontI.Name = "_btnTLabelFontI"
        Me._btnTLabelShiftI.Name = "_btnTLabelShiftI"
        Me._btnTTitleFont.Name = "_btnTTitleFont"
        Me._btnTTitleLayout.Name = "_btnTTitleLayout"
        Me._btnVLabelFont.Name = "_btnVLabelFont"
        Me._btnVLabelShift.Name = "_btnVLabelShift"
        Me._checkBackgroundFill.Name = "_checkBackgroundFill"
        Me._checkBackgroundFrame.Name = "_checkBackgroundFrame"
        Me._checkGridBetweenX.Name = "_checkGridBetweenX"
        Me._checkInteriorFill.Name = "_checkInteriorFill"
        Me._checkLegendNewColTrend.Name = "_checkLegendNewColTrend"
        Me._checkLegendTitleTrend.Name = "_checkLegendTitleTrend"
        Me._checkLegendVSpaceTrend.Name = "_checkLegendVSpaceTrend"
        Me._checkShowByGroups.Name = "_checkShowByGroups"
        Me._checkTLabelCustomFont.Name = "_checkTLabelCustomFont"
        Me._checkTLabelCustomLayout.Name = "_checkTLabelCustomLayout"
        Me._checkTLabelCustomLength.Name = "_checkTLabelCustomLength"
        Me._checkTLabelCustomWidth.Name = "_checkTLabelCustomWidth"
        Me._comboGLabelColorSource.Name = "_comboGLabelColorSource"
        Me._comboLegendLabelOrder.Name = "_comboLegendLabelOrder"
        Me._comboLogBaseY.Name = "_comboLogBaseY"
        Me._comboLogFormatY.Name = "_comboLogFormatY"
        Me._comboScaleY.Name = "_comboScaleY"
        Me._comboTLabelShowSymbols.Name = "_comboTLabelShowSymbols"
        Me._comboTLabelWidthSource.Name = "_comboTLabelWidthSource"
        Me._comboTrendLineLabel.Name = "_comboTrendLineLabel"
        Me._comboVLabelColorSource.Name = "_comboVLabelColorSource"
        Me._comboXCrossesYBottom.Name = "_comboXCrossesYBottom"
        Me._comboXCrossesYTop.Name = "_comboXCrossesYTop"
        Me._comboXGrid1.Name = "_comboXGrid1"
        Me._comboXGrid2.Name = "_comboXGrid2"
        Me._comboXLineMax.Name = "_comboXLineMax"
        Me._comboXLineMin.Name = "_comboXLineMin"
        Me._comboYAxisMax.Name = "_comboYAxisMax"
        Me._comboYAxisMin.Name = "_comboYAxisMin"
        Me._comboYCrossesXLeft.Name = "_comboYCrossesXLeft"
        Me._comboYCrossesXRight.Name = "_comboYCrossesXRight"
        Me._comboYGrid1.Name = "_comboYGrid1"
        Me._comboYGrid2.Name = "_comboYGrid2"
        Me._comboYLineMax.Name = "_comboYLineMax"
        Me._comboYLineMin.Name = "_comboYLineMin"
        Me._currentTabPage.Name = "_currentTabPage"
        Me._label15.Name = "_label15"
        Me._label17.Name = "_label17"
        Me._label19.Name = "_label19"
        Me._label1b.Name = "_label1b"
        Me._label20b.Name = "_label20b"
        Me._label21.Name = "_label21"
        Me._label22b.Name = "_label22b"
        Me._label23b.Name = "_label23b"
        Me._label24b.Name = "_label24b"
        Me._label25.Name = "_label25"
        Me._label27.Name = "_label27"
        Me._label2b.Name = "_label2b"
        Me._label33.Name = "_label33"
        Me._label3b.Name = "_label3b"
        Me._label46.Name = "_label46"
        Me._label47b.Name = "_label47b"
        Me._label48.Name = "_label48"
        Me._label49.Name = "_label49"
        Me._label50.Name = "_label50"
        Me._label51b.Name = "_label51b"
        Me._label53.Name = "_label53"
        Me._label55.Name = "_label55"
        Me._label57.Name = "_label57"
        Me._label59.Name = "_label59"
        Me._label71.Name = "_label71"
        Me._label73.Name = "_label73"
        Me._label87.Name = "_label87"
        Me._label9.Name = "_label9"
        Me._listBoxDrawOrder.Name = "_listBoxDrawOrder"
        Me._listBoxLegendEntryOrder.Name = "_listBoxLegendEntryOrder"
        Me._listBoxTrendLines.Name = "_listBoxTrendLines"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me._panel20.Name = "_panel20"
        Me._panel29.Name = "_panel29"
        Me._panel2b.Name = "_panel2b"
        Me._panel5b.Name = "_panel5b"
        Me._panelConnectBetweenGroups.Name = "_panelConnectBetweenGroups"
        Me._panelConnectWithinGroups.Name = "_panelConnectWithinGroups"
        Me._radioOrientHort.Name = "_radioOrientHort"
        Me._radioOrientVert.Name = "_radioOrientVert"
        Me._spinCommentAngle.Name = "_spinCommentAngle"
        Me._spinCommentShiftH.Name = "_spinCommentShiftH"
        Me._spinCommentShiftV.Name = "_spinCommentShiftV"
        Me._spinGLabelSymbolSize.Name = "_spinGLabelSymbolSize"
        Me._spinTLabelLength.Name = "_spinTLabelLength"
        Me._spinTLabelLengthI.Name = "_spinTLabelLengthI"
        Me._spinTLabelWidth.Name = "_spinTLabelWidth"
        Me._spinTLabelWidthI.Name = "_spinTLabelWidthI"
        Me._spinTLabVSpace.Name = "_spinTLabVSpace"
        Me._tabPage16b.Name = "_tabPage16b"
        Me._tabPage17b.Name = "_tabPage17b"
        Me._textBoxComment.Name = "_textBoxComment"
        Me._textBoxCommentLocationH.Name = "_textBoxCommentLocationH"
        Me._textBoxCommentLocationV.Name = "_textBoxCommentLocationV"
        Me._textBoxLegendTitleTrend.Name = "_textBoxLegendTitleTrend"
        Me._textBoxRefSymbolX.Name = "_textBoxRefSymbolX"
        Me._textBoxRefSymbolY.Name = "_textBoxRefSymbolY"
        Me._textBoxTSeparator.Name = "_textBoxTSeparator"
        Me.AboutMenuItem.Name = "AboutMenuItem"
        Me.ApplyButton.Name = "ApplyButton"
        Me.AxisLabel.Name = "AxisLabel"
        Me.AxisPanel.Name = "AxisPanel"
        Me.AxisTitlePanel.Name = "AxisTitlePanel"
        Me.BlueBorderPanel.Name = "BlueBorderPanel"
        Me.BoxHeading.Name = "BoxHeading"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.Btn_Connect25.Name = "Btn_Connect25"
        Me.Btn_Connect50.Name = "Btn_Connect50"
        Me.Btn_Connect75.Name = "Btn_Connect75"
        Me.Btn_ConnectBetween25.Name = "Btn_ConnectBetween25"
        Me.Btn_ConnectBetween50.Name = "Btn_ConnectBetween50"
        Me.Btn_ConnectBetween75.Name = "Btn_ConnectBetween75"
        Me.Btn_ConnectBetweenMeans.Name = "Btn_ConnectBetweenMeans"
        Me.Btn_ConnectMeans.Name = "Btn_ConnectMeans"
        Me.Btn_ConnectWithin25.Name = "Btn_ConnectWithin25"
        Me.Btn_ConnectWithin50.Name = "Btn_ConnectWithin50"
        Me.Btn_ConnectWithin75.Name = "Btn_ConnectWithin75"
        Me.Btn_ConnectWithinMeans.Name = "Btn_ConnectWithinMeans"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DensityBorder.Name = "Btn_DensityBorder"
        Me.Btn_DensityFill.Name = "Btn_DensityFill"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.Btn_ErrorBarBorder.Name = "Btn_ErrorBarBorder"
        Me.Btn_ErrorBarFill.Name = "Btn_ErrorBarFill"
        Me.Btn_ErrorBarLine.Name = "Btn_ErrorBarLine"
        Me.Btn_ErrorBarSymbol.Name = "Btn_ErrorBarSymbol"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_FormatBorderBottom.Name = "Btn_FormatBorderBottom"
        Me.Btn_FormatBorderTop.Name = "Btn_FormatBorderTop"
        Me.Btn_FormatCrossbarBottom.Name = "Btn_FormatCrossbarBottom"
        Me.Btn_FormatCrossbarTop.Name = "Btn_FormatCrossbarTop"
        Me.Btn_FormatDataOverlay.Name = "Btn_FormatDataOverlay"
        Me.Btn_FormatFillBottom.Name = "Btn_FormatFillBottom"
        Me.Btn_FormatFillTop.Name = "Btn_FormatFillTop"
        Me.Btn_FormatMedianLine.Name = "Btn_FormatMedianLine"
        Me.Btn_FormatMedianSymbol.Name = "Btn_FormatMedianSymbol"
        Me.Btn_FormatOutlierMildBottom.Name = "Btn_FormatOutlierMildBottom"
        Me.Btn_FormatOutlierMildTop.Name = "Btn_FormatOutlierMildTop"
        Me.Btn_FormatOutlierSevereBottom.Name = "Btn_FormatOutlierSevereBottom"
        Me.Btn_FormatOutlierSevereTop.Name = "Btn_FormatOutlierSevereTop"
        Me.Btn_FormatWhiskerBottom.Name = "Btn_FormatWhiskerBottom"
        Me.Btn_FormatWhiskerTop.Name = "Btn_FormatWhiskerTop"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        Me.Btn_Grid25.Name = "Btn_Grid25"
        Me.Btn_Grid50.Name = "Btn_Grid50"
        Me.Btn_Grid75.Name = "Btn_Grid75"
        Me.Btn_GridBetweenX.Name = "Btn_GridBetweenX"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_HistoBorder.Name = "Btn_HistoBorder"
        Me.Btn_HistoFill.Name = "Btn_HistoFill"
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Btn_LayoutGrpLabelLower.Name = "Btn_LayoutGrpLabelLower"
        Me.Btn_LayoutGrpLabelUpper.Name = "Btn_LayoutGrpLabelUpper"
        Me.Btn_LayoutGrpTickLabelLower.Name = "Btn_LayoutGrpTickLabelLower"
        Me.Btn_LayoutGrpTickLabelUpper.Name = "Btn_LayoutGrpTickLabelUpper"
        Me.Btn_LayoutNumLabelLower.Name = "Btn_LayoutNumLabelLower"
        Me.Btn_LayoutNumLabelUpper.Name = "Btn_LayoutNumLabelUpper"
        Me.Btn_LayoutNumTickLabelLower.Name = "Btn_LayoutNumTickLabelLower"
        Me.Btn_LayoutNumTickLabelUpper.Name = "Btn_LayoutNumTickLabelUpper"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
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
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.Btn_PLabelFont.Name = "Btn_PLabelFont"
        Me.Btn_PLabelFontI.Name = "Btn_PLabelFontI"
        Me.Btn_PlabelShift.Name = "Btn_PlabelShift"
        Me.Btn_PLabelShiftI.Name = "Btn_PLabelShiftI"
        Me.Btn_PtileFormat01.Name = "Btn_PtileFormat01"
        Me.Btn_PtileFormat02.Name = "Btn_PtileFormat02"
        Me.Btn_PtileFormat03.Name = "Btn_PtileFormat03"
        Me.Btn_PtileFormat04.Name = "Btn_PtileFormat04"
        Me.Btn_PtileFormat05.Name = "Btn_PtileFormat05"
        Me.Btn_PtileFormat06.Name = "Btn_PtileFormat06"
        Me.Btn_PtileFormat07.Name = "Btn_PtileFormat07"
        Me.Btn_PtileFormat08.Name = "Btn_PtileFormat08"
        Me.Btn_PtileFormat09.Name = "Btn_PtileFormat09"
        Me.Btn_PtileFormat10.Name = "Btn_PtileFormat10"
        Me.Btn_PtileFormat11.Name = "Btn_PtileFormat11"
        Me.Btn_PtileFormat12.Name = "Btn_PtileFormat12"
        Me.Btn_PtileFormat13.Name = "Btn_PtileFormat13"
        Me.Btn_PtileFormat14.Name = "Btn_PtileFormat14"
        Me.Btn_PtileFormat15.Name = "Btn_PtileFormat15"
        Me.Btn_PtileOutlineFormat.Name = "Btn_PtileOutlineFormat"
        Me.Btn_PTitleFont.Name = "Btn_PTitleFont"
        Me.Btn_PTitleLayout.Name = "Btn_PTitleLayout"
        Me.Btn_RawDataSymbols.Name = "Btn_RawDataSymbols"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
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
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Btn_TTitleFont.Name = "Btn_TTitleFont"
        Me.Btn_TTitleLayout.Name = "Btn_TTitleLayout"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.btnConnect25.Name = "btnConnect25"
        Me.btnConnect50.Name = "btnConnect50"
        Me.btnConnect75.Name = "btnConnect75"
        Me.btnConnectBetween25.Name = "btnConnectBetween25"
        Me.btnConnectBetween50.Name = "btnConnectBetween50"
        Me.btnConnectBetween75.Name = "btnConnectBetween75"
        Me.btnConnectBetweenMeans.Name = "btnConnectBetweenMeans"
        Me.btnConnectMeans.Name = "btnConnectMeans"
        Me.btnConnectWithin25.Name = "btnConnectWithin25"
        Me.btnConnectWithin50.Name = "btnConnectWithin50"
        Me.btnConnectWithin75.Name = "btnConnectWithin75"
        Me.btnConnectWithinMeans.Name = "btnConnectWithinMeans"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.btnDensityBorder.Name = "btnDensityBorder"
        Me.btnDensityFill.Name = "btnDensityFill"
        Me.btnErrorBarBorder.Name = "btnErrorBarBorder"
        Me.btnErrorBarFill.Name = "btnErrorBarFill"
        Me.btnErrorBarLine.Name = "btnErrorBarLine"
        Me.btnErrorBarSymbol.Name = "btnErrorBarSymbol"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnFormatBorderBottom.Name = "btnFormatBorderBottom"
        Me.btnFormatBorderTop.Name = "btnFormatBorderTop"
        Me.btnFormatCrossbarBottom.Name = "btnFormatCrossbarBottom"
        Me.btnFormatCrossbarTop.Name = "btnFormatCrossbarTop"
        Me.btnFormatDataOverlay.Name = "btnFormatDataOverlay"
        Me.btnFormatFillBottom.Name = "btnFormatFillBottom"
        Me.btnFormatFillTop.Name = "btnFormatFillTop"
        Me.btnFormatMedianLine.Name = "btnFormatMedianLine"
        Me.btnFormatMedianSymbol.Name = "btnFormatMedianSymbol"
        Me.btnFormatOutlierMildBottom.Name = "btnFormatOutlierMildBottom"
        Me.btnFormatOutlierMildTop.Name = "btnFormatOutlierMildTop"
        Me.btnFormatOutlierSevereBottom.Name = "btnFormatOutlierSevereBottom"
        Me.btnFormatOutlierSevereTop.Name = "btnFormatOutlierSevereTop"
        Me.btnFormatWhiskerBottom.Name = "btnFormatWhiskerBottom"
        Me.btnFormatWhiskerTop.Name = "btnFormatWhiskerTop"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.btnGLabelShiftI.Name = "btnGLabelShiftI"
        Me.btnGrid25.Name = "btnGrid25"
        Me.btnGrid50.Name = "btnGrid50"
        Me.btnGrid75.Name = "btnGrid75"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnHistoBorder.Name = "btnHistoBorder"
        Me.btnHistoFill.Name = "btnHistoFill"
        Me.btnInteriorFill.Name = "btnInteriorFill"
        Me.btnLayoutGrpLabelLower.Name = "btnLayoutGrpLabelLower"
        Me.btnLayoutGrpLabelUpper.Name = "btnLayoutGrpLabelUpper"
        Me.btnLayoutGrpTickLabelLower.Name = "btnLayoutGrpTickLabelLower"
        Me.btnLayoutGrpTickLabelUpper.Name = "btnLayoutGrpTickLabelUpper"
        Me.btnLayoutNumLabelLower.Name = "btnLayoutNumLabelLower"
        Me.btnLayoutNumLabelUpper.Name = "btnLayoutNumLabelUpper"
        Me.btnLayoutNumTickLabelLower.Name = "btnLayoutNumTickLabelLower"
        Me.btnLayoutNumTickLabelUpper.Name = "btnLayoutNumTickLabelUpper"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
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
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.btnPLabelFont.Name = "btnPLabelFont"
        Me.btnPLabelFontI.Name = "btnPLabelFontI"
        Me.btnPlabelShift.Name = "btnPlabelShift"
        Me.btnPLabelShiftI.Name = "btnPLabelShiftI"
        Me.btnPtileFormat01.Name = "btnPtileFormat01"
        Me.btnPtileFormat02.Name = "btnPtileFormat02"
        Me.btnPtileFormat03.Name = "btnPtileFormat03"
        Me.btnPtileFormat04.Name = "btnPtileFormat04"
        Me.btnPtileFormat05.Name = "btnPtileFormat05"
        Me.btnPtileFormat13.Name = "btnPtileFormat13"
        Me.btnPtileFormat14.Name = "btnPtileFormat14"
        Me.btnPtileFormat15.Name = "btnPtileFormat15"
        Me.btnPtileOutlineFormat.Name = "btnPtileOutlineFormat"
        Me.btnPTitleFont.Name = "btnPTitleFont"
        Me.btnPTitleLayout.Name = "btnPTitleLayout"
        Me.btnRawDataSymbols.Name = "btnRawDataSymbols"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnSLabelFont.Name = "btnSLabelFont"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.btnSLabelShift.Name = "btnSLabelShift"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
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
        Me.btnTLabelFont.Name = "btnTLabelFont"
        Me.btnTLabelShift.Name = "btnTLabelShift"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.Button.Name = "Button"
        Me.Button01.Name = "Button01"
        Me.Button02.Name = "Button02"
        Me.Button03.Name = "Button03"
        Me.Button032.Name = "Button032"
        Me.Button04.Name = "Button04"
        Me.Button042.Name = "Button042"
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
        Me.button1.Name = "button1"
        Me.button10.Name = "button10"
        Me.Button11.Name = "Button11"
        Me.Button110.Name = "Button110"
        Me.Button112.Name = "Button112"
        Me.Button12.Name = "Button12"
        Me.Button122.Name = "Button122"
        Me.Button13.Name = "Button13"
        Me.Button132.Name = "Button132"
        Me.Button14.Name = "Button14"
        Me.Button142.Name = "Button142"
        Me.Button143.Name = "Button143"
        Me.Button15.Name = "Button15"
        Me.Button152.Name = "Button152"
        Me.Button153.Name = "Button153"
        Me.Button16.Name = "Button16"
        Me.Button17.Name = "Button17"
        Me.Button172.Name = "Button172"
        Me.Button18.Name = "Button18"
        Me.Button19.Name = "Button19"
        Me.Button2.Name = "Button2"
        Me.Button21.Name = "Button21"
        Me.Button22.Name = "Button22"
        Me.Button23.Name = "Button23"
        Me.Button25.Name = "Button25"
        Me.Button27.Name = "Button27"
        Me.Button3.Name = "Button3"
        Me.Button31.Name = "Button31"
        Me.Button32.Name = "Button32"
        Me.Button33.Name = "Button33"
        Me.Button332.Name = "Button332"
        Me.Button34.Name = "Button34"
        Me.Button342.Name = "Button342"
        Me.Button35.Name = "Button35"
        Me.Button36.Name = "Button36"
        Me.Button362.Name = "Button362"
        Me.Button37.Name = "Button37"
        Me.Button39.Name = "Button39"
        Me.Button4.Name = "Button4"
        Me.Button41.Name = "Button41"
        Me.Button42.Name = "Button42"
        Me.Button44.Name = "Button44"
        Me.Button5.Name = "Button5"
        Me.Button6.Name = "Button6"
        Me.Button7.Name = "Button7"
        Me.ButtonControl01.Name = "ButtonControl01"
        Me.ButtonControl08.Name = "ButtonControl08"
        Me.ButtonControl1.Name = "ButtonControl1"
        Me.ButtonControl100.Name = "ButtonControl100"
        Me.ButtonControl15.Name = "ButtonControl15"
        Me.ButtonControl2.Name = "ButtonControl2"
        Me.ButtonControl22.Name = "ButtonControl22"
        Me.ButtonControl28.Name = "ButtonControl28"
        Me.ButtonControl3.Name = "ButtonControl3"
        Me.ButtonControl32.Name = "ButtonControl32"
        Me.ButtonControl33.Name = "ButtonControl33"
        Me.ButtonControl4.Name = "ButtonControl4"
        Me.ButtonControl44.Name = "ButtonControl44"
        Me.ButtonControl52.Name = "ButtonControl52"
        Me.ButtonControl53.Name = "ButtonControl53"
        Me.ButtonControl64.Name = "ButtonControl64"
        Me.ButtonControl66.Name = "ButtonControl66"
        Me.ButtonControl78.Name = "ButtonControl78"
        Me.ButtonControl80.Name = "ButtonControl80"
        Me.ButtonControl98.Name = "ButtonControl98"
        Me.ButtonNC.Name = "ButtonNC"
        Me.buttonNC1.Name = "buttonNC1"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ButtonNC56.Name = "ButtonNC56"
        Me.ButtonNC58.Name = "ButtonNC58"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.ButtonNC7.Name = "ButtonNC7"
        Me.ButtonNC74.Name = "ButtonNC74"
        Me.ButtonNC76.Name = "ButtonNC76"
        Me.ButtonNC8.Name = "ButtonNC8"
        Me.ButtonNC9.Name = "ButtonNC9"
        Me.ButtonOrange01.Name = "ButtonOrange01"
        Me.ButtonOrange1.Name = "ButtonOrange1"
        Me.ButtonOrange12.Name = "ButtonOrange12"
        Me.ButtonOrange2.Name = "ButtonOrange2"
        Me.ButtonOrange3.Name = "ButtonOrange3"
        Me.ButtonOrange4.Name = "ButtonOrange4"
        Me.ButtonOrange5.Name = "ButtonOrange5"
        Me.ButtonOrange52.Name = "ButtonOrange52"
        Me.ButtonSlot03.Name = "ButtonSlot03"
        Me.ButtonSlot04.Name = "ButtonSlot04"
        Me.ButtonSlot07.Name = "ButtonSlot07"
        Me.ButtonSlot08.Name = "ButtonSlot08"
        Me.ButtonSlot1.Name = "ButtonSlot1"
        Me.ButtonSlot10.Name = "ButtonSlot10"
        Me.ButtonSlot11.Name = "ButtonSlot11"
        Me.ButtonSlot12.Name = "ButtonSlot12"
        Me.ButtonSlot13.Name = "ButtonSlot13"
        Me.ButtonSlot18.Name = "ButtonSlot18"
        Me.ButtonSlot19.Name = "ButtonSlot19"
        Me.ButtonSlot192.Name = "ButtonSlot192"
        Me.ButtonSlot2.Name = "ButtonSlot2"
        Me.ButtonSlot20.Name = "ButtonSlot20"
        Me.ButtonSlot22.Name = "ButtonSlot22"
        Me.ButtonSlot23.Name = "ButtonSlot23"
        Me.ButtonSlot232.Name = "ButtonSlot232"
        Me.ButtonSlot24.Name = "ButtonSlot24"
        Me.ButtonSlot28.Name = "ButtonSlot28"
        Me.ButtonSlot29.Name = "ButtonSlot29"
        Me.ButtonSlot3.Name = "ButtonSlot3"
        Me.ButtonSlot30.Name = "ButtonSlot30"
        Me.ButtonSlot302.Name = "ButtonSlot302"
        Me.ButtonSlot34.Name = "ButtonSlot34"
        Me.ButtonSlot342.Name = "ButtonSlot342"
        Me.ButtonSlot35.Name = "ButtonSlot35"
        Me.ButtonSlot36.Name = "ButtonSlot36"
        Me.ButtonSlot37.Name = "ButtonSlot37"
        Me.ButtonSlot38.Name = "ButtonSlot38"
        Me.ButtonSlot39.Name = "ButtonSlot39"
        Me.ButtonSlot4.Name = "ButtonSlot4"
        Me.ButtonSlot41.Name = "ButtonSlot41"
        Me.ButtonSlot42.Name = "ButtonSlot42"
        Me.ButtonSlot422.Name = "ButtonSlot422"
        Me.ButtonSlot45.Name = "ButtonSlot45"
        Me.ButtonSlot46.Name = "ButtonSlot46"
        Me.ButtonSlot49.Name = "ButtonSlot49"
        Me.ButtonSlot492.Name = "ButtonSlot492"
        Me.ButtonSlot5.Name = "ButtonSlot5"
        Me.ButtonSlot50.Name = "ButtonSlot50"
        Me.ButtonSlot502.Name = "ButtonSlot502"
        Me.ButtonSlot6.Name = "ButtonSlot6"
        Me.ButtonSlot7.Name = "ButtonSlot7"
        Me.ButtonSlot8.Name = "ButtonSlot8"
        Me.ButtonSlot82.Name = "ButtonSlot82"
        Me.CancelButton.Name = "CancelButton"
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.ChartContextMenu.Name = "ChartContextMenu"
        Me.ChartPanel.Name = "ChartPanel"
        Me.ChartTab.Name = "ChartTab"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_BottomLine.Name = "Check_BottomLine"
        Me.Check_BoxBorderBottom.Name = "Check_BoxBorderBottom"
        Me.Check_BoxBorderTop.Name = "Check_BoxBorderTop"
        Me.Check_BoxFillBottom.Name = "Check_BoxFillBottom"
        Me.Check_BoxFillTop.Name = "Check_BoxFillTop"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Check_ConnectBetween25.Name = "Check_ConnectBetween25"
        Me.Check_ConnectBetween50.Name = "Check_ConnectBetween50"
        Me.Check_ConnectBetween75.Name = "Check_ConnectBetween75"
        Me.Check_ConnectBetweenMeans.Name = "Check_ConnectBetweenMeans"
        Me.Check_ConnectWithin25.Name = "Check_ConnectWithin25"
        Me.Check_ConnectWithin50.Name = "Check_ConnectWithin50"
        Me.Check_ConnectWithin75.Name = "Check_ConnectWithin75"
        Me.Check_ConnectWithinMeans.Name = "Check_ConnectWithinMeans"
        Me.Check_CrossbarBottom.Name = "Check_CrossbarBottom"
        Me.Check_CrossbarTop.Name = "Check_CrossbarTop"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.Check_Density.Name = "Check_Density"
        Me.Check_DensityBorder.Name = "Check_DensityBorder"
        Me.Check_DensityFill.Name = "Check_DensityFill"
        Me.Check_DotPlot.Name = "Check_DotPlot"
        Me.Check_ErrorBar.Name = "Check_ErrorBar"
        Me.Check_ErrorBarBorder.Name = "Check_ErrorBarBorder"
        Me.Check_ErrorBarCrossBar.Name = "Check_ErrorBarCrossBar"
        Me.Check_ErrorBarFill.Name = "Check_ErrorBarFill"
        Me.Check_ErrorBarLine.Name = "Check_ErrorBarLine"
        Me.Check_ErrorBarSymbol.Name = "Check_ErrorBarSymbol"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.Check_FenceBottom.Name = "Check_FenceBottom"
        Me.Check_FenceTop.Name = "Check_FenceTop"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.Check_Grid25.Name = "Check_Grid25"
        Me.Check_Grid50.Name = "Check_Grid50"
        Me.Check_Grid75.Name = "Check_Grid75"
        Me.Check_GridBetweenX.Name = "Check_GridBetweenX"
        Me.Check_Histo.Name = "Check_Histo"
        Me.Check_HistoBorder.Name = "Check_HistoBorder"
        Me.Check_HistoFill.Name = "Check_HistoFill"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.Check_InteriorLines.Name = "Check_InteriorLines"
        Me.Check_Jitter.Name = "Check_Jitter"
        Me.Check_JitterErrBarRawData.Name = "Check_JitterErrBarRawData"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Check_Legend.Name = "Check_Legend"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendShowGroup.Name = "Check_LegendShowGroup"
        Me.Check_LegendShowSegments.Name = "Check_LegendShowSegments"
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
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Check_MedianLine.Name = "Check_MedianLine"
        Me.Check_MedianSymbol.Name = "Check_MedianSymbol"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_Notched.Name = "Check_Notched"
        Me.Check_NumSections.Name = "Check_NumSections"
        Me.Check_OutliersMildBottom.Name = "Check_OutliersMildBottom"
        Me.Check_OutliersMildTop.Name = "Check_OutliersMildTop"
        Me.Check_OutliersSevereBottom.Name = "Check_OutliersSevereBottom"
        Me.Check_OutliersSevereTop.Name = "Check_OutliersSevereTop"
        Me.Check_OverlayAddedPlots.Name = "Check_OverlayAddedPlots"
        Me.Check_OverlaySubgroups.Name = "Check_OverlaySubgroups"
        Me.Check_PFont.Name = "Check_PFont"
        Me.Check_PLabel.Name = "Check_PLabel"
        Me.Check_PLayout.Name = "Check_PLayout"
        Me.Check_PNewCol.Name = "Check_PNewCol"
        Me.Check_PSize.Name = "Check_PSize"
        Me.Check_Ptile01.Name = "Check_Ptile01"
        Me.Check_Ptile02.Name = "Check_Ptile02"
        Me.Check_Ptile03.Name = "Check_Ptile03"
        Me.Check_Ptile04.Name = "Check_Ptile04"
        Me.Check_Ptile05.Name = "Check_Ptile05"
        Me.Check_Ptile06.Name = "Check_Ptile06"
        Me.Check_Ptile07.Name = "Check_Ptile07"
        Me.Check_Ptile08.Name = "Check_Ptile08"
        Me.Check_Ptile09.Name = "Check_Ptile09"
        Me.Check_Ptile10.Name = "Check_Ptile10"
        Me.Check_Ptile11.Name = "Check_Ptile11"
        Me.Check_Ptile12.Name = "Check_Ptile12"
        Me.Check_Ptile13.Name = "Check_Ptile13"
        Me.Check_Ptile14.Name = "Check_Ptile14"
        Me.Check_Ptile15.Name = "Check_Ptile15"
        Me.Check_PtileOutline.Name = "Check_PtileOutline"
        Me.Check_PTitle.Name = "Check_PTitle"
        Me.Check_PVSpace.Name = "Check_PVSpace"
        Me.Check_ReverseGroupOrder.Name = "Check_ReverseGroupOrder"
        Me.Check_ReverseSubgroupOrder.Name = "Check_ReverseSubgroupOrder"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_ShowBoxPlot.Name = "Check_ShowBoxPlot"
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.Check_ShowBySegment.Name = "Check_ShowBySegment"
        Me.Check_ShowPtile.Name = "Check_ShowPtile"
        Me.Check_ShowRawDataSymbols.Name = "Check_ShowRawDataSymbols"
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
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox042.Name = "CheckBox042"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox052.Name = "CheckBox052"
        Me.CheckBox053.Name = "CheckBox053"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox062.Name = "CheckBox062"
        Me.CheckBox063.Name = "CheckBox063"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox072.Name = "CheckBox072"
        Me.CheckBox073.Name = "CheckBox073"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox082.Name = "CheckBox082"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox092.Name = "CheckBox092"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox113.Name = "CheckBox113"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox133.Name = "CheckBox133"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox142.Name = "CheckBox142"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox152.Name = "CheckBox152"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox162.Name = "CheckBox162"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox172.Name = "CheckBox172"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox19.Name = "CheckBox19"
        Me.checkBox2.Name = "checkBox2"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox202.Name = "CheckBox202"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox212.Name = "CheckBox212"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox222.Name = "CheckBox222"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox232.Name = "CheckBox232"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox262.Name = "CheckBox262"
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox28.Name = "CheckBox28"
        Me.checkBox3.Name = "checkBox3"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox382.Name = "CheckBox382"
        Me.CheckBox39.Name = "CheckBox39"
        Me.checkBox4.Name = "checkBox4"
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox48.Name = "CheckBox48"
        Me.checkBox5.Name = "checkBox5"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox9.Name = "CheckBox9"
        Me.checkBoxBorderBottom.Name = "checkBoxBorderBottom"
        Me.CheckBoxControl02.Name = "CheckBoxControl02"
        Me.CheckBoxControl09.Name = "CheckBoxControl09"
        Me.CheckBoxControl1.Name = "CheckBoxControl1"
        Me.CheckBoxControl16.Name = "CheckBoxControl16"
        Me.CheckBoxControl2.Name = "CheckBoxControl2"
        Me.CheckBoxControl24.Name = "CheckBoxControl24"
        Me.CheckBoxControl26.Name = "CheckBoxControl26"
        Me.CheckBoxControl27.Name = "CheckBoxControl27"
        Me.CheckBoxControl3.Name = "CheckBoxControl3"
        Me.CheckBoxControl34.Name = "CheckBoxControl34"
        Me.CheckBoxControl36.Name = "CheckBoxControl36"
        Me.CheckBoxControl4.Name = "CheckBoxControl4"
        Me.CheckBoxControl41.Name = "CheckBoxControl41"
        Me.CheckBoxControl45.Name = "CheckBoxControl45"
        Me.CheckBoxControl5.Name = "CheckBoxControl5"
        Me.CheckBoxControl54.Name = "CheckBoxControl54"
        Me.CheckBoxControl56.Name = "CheckBoxControl56"
        Me.CheckBoxControl6.Name = "CheckBoxControl6"
        Me.CheckBoxControl70.Name = "CheckBoxControl70"
        Me.CheckBoxControl74.Name = "CheckBoxControl74"
        Me.CheckBoxControl76.Name = "CheckBoxControl76"
        Me.CheckBoxControl82.Name = "CheckBoxControl82"
        Me.CheckBoxControl84.Name = "CheckBoxControl84"
        Me.checkBoxFillBottom.Name = "checkBoxFillBottom"
        Me.checkBoxFillTop.Name = "checkBoxFillTop"
        Me.CheckBoxNC1.Name = "CheckBoxNC1"
        Me.CheckBoxNC2.Name = "CheckBoxNC2"
        Me.CheckBoxNC24.Name = "CheckBoxNC24"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.CheckBoxNC48.Name = "CheckBoxNC48"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.CheckBoxNC63.Name = "CheckBoxNC63"
        Me.CheckBoxNC66.Name = "CheckBoxNC66"
        Me.CheckBoxNC68.Name = "CheckBoxNC68"
        Me.CheckBoxNC7.Name = "CheckBoxNC7"
        Me.CheckBoxNC8.Name = "CheckBoxNC8"
        Me.CheckBoxNC82.Name = "CheckBoxNC82"
        Me.CheckBoxNC84.Name = "CheckBoxNC84"
        Me.CheckBoxNC86.Name = "CheckBoxNC86"
        Me.CheckBoxNC88.Name = "CheckBoxNC88"
        Me.CheckBoxNC9.Name = "CheckBoxNC9"
        Me.CheckBoxSlot01.Name = "CheckBoxSlot01"
        Me.CheckBoxSlot05.Name = "CheckBoxSlot05"
        Me.CheckBoxSlot09.Name = "CheckBoxSlot09"
        Me.CheckBoxSlot1.Name = "CheckBoxSlot1"
        Me.CheckBoxSlot10.Name = "CheckBoxSlot10"
        Me.CheckBoxSlot100.Name = "CheckBoxSlot100"
        Me.CheckBoxSlot15.Name = "CheckBoxSlot15"
        Me.CheckBoxSlot16.Name = "CheckBoxSlot16"
        Me.CheckBoxSlot2.Name = "CheckBoxSlot2"
        Me.CheckBoxSlot25.Name = "CheckBoxSlot25"
        Me.CheckBoxSlot26.Name = "CheckBoxSlot26"
        Me.CheckBoxSlot3.Name = "CheckBoxSlot3"
        Me.CheckBoxSlot32.Name = "CheckBoxSlot32"
        Me.CheckBoxSlot33.Name = "CheckBoxSlot33"
        Me.CheckBoxSlot4.Name = "CheckBoxSlot4"
        Me.CheckBoxSlot5.Name = "CheckBoxSlot5"
        Me.CheckBoxSlot52.Name = "CheckBoxSlot52"
        Me.CheckBoxSlot53.Name = "CheckBoxSlot53"
        Me.CheckBoxSlot54.Name = "CheckBoxSlot54"
        Me.CheckBoxSlot6.Name = "CheckBoxSlot6"
        Me.CheckBoxSlot7.Name = "CheckBoxSlot7"
        Me.CheckBoxSlot8.Name = "CheckBoxSlot8"
        Me.CheckBoxSlot9.Name = "CheckBoxSlot9"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me.checkConnectBetween25.Name = "checkConnectBetween25"
        Me.checkConnectBetween50.Name = "checkConnectBetween50"
        Me.checkConnectBetween75.Name = "checkConnectBetween75"
        Me.checkConnectBetweenMeans.Name = "checkConnectBetweenMeans"
        Me.checkConnectWithin25.Name = "checkConnectWithin25"
        Me.checkConnectWithin50.Name = "checkConnectWithin50"
        Me.checkConnectWithin75.Name = "checkConnectWithin75"
        Me.checkConnectWithinMeans.Name = "checkConnectWithinMeans"
        Me.checkCrossbarBottom.Name = "checkCrossbarBottom"
        Me.checkCrossbarTop.Name = "checkCrossbarTop"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.checkDensity.Name = "checkDensity"
        Me.checkDensityBorder.Name = "checkDensityBorder"
        Me.checkDensityFill.Name = "checkDensityFill"
        Me.checkDotPlot.Name = "checkDotPlot"
        Me.CheckedList1.Name = "CheckedList1"
        Me.CheckedList2.Name = "CheckedList2"
        Me.CheckedList3.Name = "CheckedList3"
        Me.CheckedList4.Name = "CheckedList4"
        Me.CheckedListBox09.Name = "CheckedListBox09"
        Me.CheckedListBox49.Name = "CheckedListBox49"
        Me.CheckedListBox50.Name = "CheckedListBox50"
        Me.CheckedListBoxControl58.Name = "CheckedListBoxControl58"
        Me.checkErrorBar.Name = "checkErrorBar"
        Me.checkErrorBarBorder.Name = "checkErrorBarBorder"
        Me.checkErrorBarCrossBar.Name = "checkErrorBarCrossBar"
        Me.checkErrorBarFill.Name = "checkErrorBarFill"
        Me.checkErrorBarLine.Name = "checkErrorBarLine"
        Me.checkErrorBarSymbol.Name = "checkErrorBarSymbol"
        Me.checkFenceBottom.Name = "checkFenceBottom"
        Me.checkFenceTop.Name = "checkFenceTop"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.checkGrid25.Name = "checkGrid25"
        Me.checkGrid50.Name = "checkGrid50"
        Me.checkGrid75.Name = "checkGrid75"
        Me.checkHisto.Name = "checkHisto"
        Me.checkHistoBorder.Name = "checkHistoBorder"
        Me.checkHistoFill.Name = "checkHistoFill"
        Me.checkInteriorLines.Name = "checkInteriorLines"
        Me.checkJitter.Name = "checkJitter"
        Me.checkJitterErrBarRawData.Name = "checkJitterErrBarRawData"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.checkLegend.Name = "checkLegend"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.checkLegendNewColRefSym.Name = "checkLegendNewColRefSym"
        Me.checkLegendNewColValue.Name = "checkLegendNewColValue"
        Me.checkLegendShowGroup.Name = "checkLegendShowGroup"
        Me.checkLegendShowSegments.Name = "checkLegendShowSegments"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.checkLegendVSpaceValue.Name = "checkLegendVSpaceValue"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.checkMedianLine.Name = "checkMedianLine"
        Me.checkMedianSymbol.Name = "checkMedianSymbol"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkNotched.Name = "checkNotched"
        Me.checkNumSections.Name = "checkNumSections"
        Me.checkOutliersMildBottom.Name = "checkOutliersMildBottom"
        Me.checkOutliersSevereBottom.Name = "checkOutliersSevereBottom"
        Me.checkOverlayAddedPlots.Name = "checkOverlayAddedPlots"
        Me.checkOverlaySubgroups.Name = "checkOverlaySubgroups"
        Me.checkPFont.Name = "checkPFont"
        Me.checkPLabel.Name = "checkPLabel"
        Me.checkPLayout.Name = "checkPLayout"
        Me.checkPNewCol.Name = "checkPNewCol"
        Me.checkPSize.Name = "checkPSize"
        Me.checkPtile01.Name = "checkPtile01"
        Me.checkPtile02.Name = "checkPtile02"
        Me.checkPtile03.Name = "checkPtile03"
        Me.checkPtile04.Name = "checkPtile04"
        Me.checkPtile12.Name = "checkPtile12"
        Me.checkPtile13.Name = "checkPtile13"
        Me.checkPtile14.Name = "checkPtile14"
        Me.checkPtile15.Name = "checkPtile15"
        Me.checkPtileOutline.Name = "checkPtileOutline"
        Me.checkPTitle.Name = "checkPTitle"
        Me.checkPVSpace.Name = "checkPVSpace"
        Me.checkReverseGroupOrder.Name = "checkReverseGroupOrder"
        Me.CheckReverseSubgroupOrder.Name = "CheckReverseSubgroupOrder"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkShowBoxPlot.Name = "checkShowBoxPlot"
        Me.checkShowBySegment.Name = "checkShowBySegment"
        Me.checkShowPtile.Name = "checkShowPtile"
        Me.checkShowRawDataSymbols.Name = "checkShowRawDataSymbols"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabelCustomSize.Name = "checkSLabelCustomSize"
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
        Me.checkVLabCustomFont.Name = "checkVLabCustomFont"
        Me.checkVLabCustomLayout.Name = "checkVLabCustomLayout"
        Me.checkVLabCustomLength.Name = "checkVLabCustomLength"
        Me.checkVLabCustomWidth.Name = "checkVLabCustomWidth"
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton2.Name = "CloseButton2"
        Me.Combo_BinInterval.Name = "Combo_BinInterval"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Combo_ErrorBarConfLevel.Name = "Combo_ErrorBarConfLevel"
        Me.Combo_ErrorBarMultiplier.Name = "Combo_ErrorBarMultiplier"
        Me.Combo_ErrorYPercentileHigh.Name = "Combo_ErrorYPercentileHigh"
        Me.Combo_ErrorYPercentileLow.Name = "Combo_ErrorYPercentileLow"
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
        Me.Combo_XCrossesYBottom.Name = "Combo_XCrossesYBottom"
        Me.Combo_XCrossesYTop.Name = "Combo_XCrossesYTop"
        Me.Combo_XGrid1.Name = "Combo_XGrid1"
        Me.Combo_XGrid2.Name = "Combo_XGrid2"
        Me.Combo_XLineMax.Name = "Combo_XLineMax"
        Me.Combo_XLineMin.Name = "Combo_XLineMin"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.Combo_YCrossesXLeft.Name = "Combo_YCrossesXLeft"
        Me.Combo_YCrossesXRight.Name = "Combo_YCrossesXRight"
        Me.Combo_YGrid1.Name = "Combo_YGrid1"
        Me.Combo_YGrid2.Name = "Combo_YGrid2"
        Me.Combo_YLineMax.Name = "Combo_YLineMax"
        Me.Combo_YLineMin.Name = "Combo_YLineMin"
        Me.comboBinInterval.Name = "comboBinInterval"
        Me.comboBinNumber.Name = "comboBinNumber"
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
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox122.Name = "ComboBox122"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox222.Name = "ComboBox222"
        Me.ComboBox26.Name = "ComboBox26"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox34.Name = "ComboBox34"
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox40.Name = "ComboBox40"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBoxControl06.Name = "ComboBoxControl06"
        Me.ComboBoxControl1.Name = "ComboBoxControl1"
        Me.ComboBoxControl106.Name = "ComboBoxControl106"
        Me.ComboBoxControl13.Name = "ComboBoxControl13"
        Me.ComboBoxControl2.Name = "ComboBoxControl2"
        Me.ComboBoxControl20.Name = "ComboBoxControl20"
        Me.ComboBoxControl3.Name = "ComboBoxControl3"
        Me.ComboBoxControl31.Name = "ComboBoxControl31"
        Me.ComboBoxControl35.Name = "ComboBoxControl35"
        Me.ComboBoxControl4.Name = "ComboBoxControl4"
        Me.ComboBoxControl46.Name = "ComboBoxControl46"
        Me.ComboBoxControl462.Name = "ComboBoxControl462"
        Me.ComboBoxControl47.Name = "ComboBoxControl47"
        Me.ComboBoxControl49.Name = "ComboBoxControl49"
        Me.ComboBoxControl5.Name = "ComboBoxControl5"
        Me.ComboBoxControl52.Name = "ComboBoxControl52"
        Me.ComboBoxControl6.Name = "ComboBoxControl6"
        Me.ComboBoxControl7.Name = "ComboBoxControl7"
        Me.ComboBoxControl8.Name = "ComboBoxControl8"
        Me.ComboBoxControl96.Name = "ComboBoxControl96"
        Me.ComboBoxNC106.Name = "ComboBoxNC106"
        Me.ComboBoxNC36.Name = "ComboBoxNC36"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC44.Name = "ComboBoxNC44"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.comboBoxNC6.Name = "comboBoxNC6"
        Me.comboBoxNC7.Name = "comboBoxNC7"
        Me.ComboBoxNC78.Name = "ComboBoxNC78"
        Me.ComboBoxSlot1.Name = "ComboBoxSlot1"
        Me.ComboBoxSlot104.Name = "ComboBoxSlot104"
        Me.ComboBoxSlot108.Name = "ComboBoxSlot108"
        Me.ComboBoxSlot2.Name = "ComboBoxSlot2"
        Me.ComboBoxSlot26.Name = "ComboBoxSlot26"
        Me.ComboBoxSlot3.Name = "ComboBoxSlot3"
        Me.ComboBoxSlot4.Name = "ComboBoxSlot4"
        Me.ComboBoxSlot41.Name = "ComboBoxSlot41"
        Me.ComboBoxSlot48.Name = "ComboBoxSlot48"
        Me.ComboBoxSlot5.Name = "ComboBoxSlot5"
        Me.ComboBoxSlot54.Name = "ComboBoxSlot54"
        Me.ComboBoxSlot88.Name = "ComboBoxSlot88"
        Me.ComboBoxSlot92.Name = "ComboBoxSlot92"
        Me.ComboBoxSlot96.Name = "ComboBoxSlot96"
        Me.comboCenterType.Name = "comboCenterType"
        Me.comboDataLabelPosition.Name = "comboDataLabelPosition"
        Me.comboDensityShape.Name = "comboDensityShape"
        Me.comboDensitySmoothType.Name = "comboDensitySmoothType"
        Me.comboErrorBarConfLevel.Name = "comboErrorBarConfLevel"
        Me.comboErrorBarDirection.Name = "comboErrorBarDirection"
        Me.comboErrorBarMultiplier.Name = "comboErrorBarMultiplier"
        Me.comboErrorBarType.Name = "comboErrorBarType"
        Me.comboErrorYPercentileHigh.Name = "comboErrorYPercentileHigh"
        Me.comboErrorYPercentileLow.Name = "comboErrorYPercentileLow"
        Me.comboErrorYTypeMedian.Name = "comboErrorYTypeMedian"
        Me.comboExYMax.Name = "comboExYMax"
        Me.comboExYMin.Name = "comboExYMin"
        Me.comboHistoShape.Name = "comboHistoShape"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.comboLegend.Name = "comboLegend"
        Me.comboLegend2.Name = "comboLegend2"
        Me.comboLegendDispSymGrp.Name = "comboLegendDispSymGrp"
        Me.comboLegendDispSymRefSym.Name = "comboLegendDispSymRefSym"
        Me.comboLegendEntryOrder.Name = "comboLegendEntryOrder"
        Me.comboLegendUseSizeGrp.Name = "comboLegendUseSizeGrp"
        Me.comboLegendUseSizeRefSym.Name = "comboLegendUseSizeRefSym"
        Me.comboLegendVertSpacingGrp.Name = "comboLegendVertSpacingGrp"
        Me.comboNumLegendColumns.Name = "comboNumLegendColumns"
        Me.comboPDisplayAs.Name = "comboPDisplayAs"
        Me.comboPLabelColorSource.Name = "comboPLabelColorSource"
        Me.comboPLabelOrder.Name = "comboPLabelOrder"
        Me.comboPLabelShowSeg.Name = "comboPLabelShowSeg"
        Me.comboPtileShape01.Name = "comboPtileShape01"
        Me.comboPtileShape02.Name = "comboPtileShape02"
        Me.comboPtileShape03.Name = "comboPtileShape03"
        Me.comboPtileShape04.Name = "comboPtileShape04"
        Me.comboPtileShape13.Name = "comboPtileShape13"
        Me.comboPtileShape14.Name = "comboPtileShape14"
        Me.comboPtileShape15.Name = "comboPtileShape15"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.comboSLabelColorSource.Name = "comboSLabelColorSource"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.comboTitleLeft1.Name = "comboTitleLeft1"
        Me.comboTitleLeft2.Name = "comboTitleLeft2"
        Me.comboTitleRight1.Name = "comboTitleRight1"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.comboTitleTop1.Name = "comboTitleTop1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.comboTLabelColorSource.Name = "comboTLabelColorSource"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.comboVLabelWidthSource.Name = "comboVLabelWidthSource"
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContentSplit.Name = "ContentSplit"
        Me.ContentSplitter.Name = "ContentSplitter"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.CopyTableMenuItem.Name = "CopyTableMenuItem"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.DataPanel.Name = "DataPanel"
        Me.DataTab.Name = "DataTab"
        Me.DecimalsSpin.Name = "DecimalsSpin"
        Me.DropDown_BinIntervalType.Name = "DropDown_BinIntervalType"
        Me.DropDown_CenterType.Name = "DropDown_CenterType"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.DropDown_DensityShape.Name = "DropDown_DensityShape"
        Me.DropDown_DensitySmoothType.Name = "DropDown_DensitySmoothType"
        Me.DropDown_ErrorBarDirection.Name = "DropDown_ErrorBarDirection"
        Me.DropDown_ErrorBarType.Name = "DropDown_ErrorBarType"
        Me.DropDown_ErrorYTypeMedian.Name = "DropDown_ErrorYTypeMedian"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.DropDown_HistoShape.Name = "DropDown_HistoShape"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.DropDown_LegendLabelOrder.Name = "DropDown_LegendLabelOrder"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.DropDown_PDisplayAs.Name = "DropDown_PDisplayAs"
        Me.DropDown_PLabelColorSource.Name = "DropDown_PLabelColorSource"
        Me.DropDown_PLabelOrder.Name = "DropDown_PLabelOrder"
        Me.DropDown_PLabelShowSeg.Name = "DropDown_PLabelShowSeg"
        Me.DropDown_PtileShape01.Name = "DropDown_PtileShape01"
        Me.DropDown_PtileShape02.Name = "DropDown_PtileShape02"
        Me.DropDown_PtileShape03.Name = "DropDown_PtileShape03"
        Me.DropDown_PtileShape04.Name = "DropDown_PtileShape04"
        Me.DropDown_PtileShape05.Name = "DropDown_PtileShape05"
        Me.DropDown_PtileShape06.Name = "DropDown_PtileShape06"
        Me.DropDown_PtileShape07.Name = "DropDown_PtileShape07"
        Me.DropDown_PtileShape08.Name = "DropDown_PtileShape08"
        Me.DropDown_PtileShape09.Name = "DropDown_PtileShape09"
        Me.DropDown_PtileShape10.Name = "DropDown_PtileShape10"
        Me.DropDown_PtileShape11.Name = "DropDown_PtileShape11"
        Me.DropDown_PtileShape12.Name = "DropDown_PtileShape12"
        Me.DropDown_PtileShape13.Name = "DropDown_PtileShape13"
        Me.DropDown_PtileShape14.Name = "DropDown_PtileShape14"
        Me.DropDown_PtileShape15.Name = "DropDown_PtileShape15"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.DropDown_TLabelShowSymbols.Name = "DropDown_TLabelShowSymbols"
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.ExportButton.Name = "ExportButton"
        Me.ExportCsvMenuItem.Name = "ExportCsvMenuItem"
        Me.ExportMenuItem.Name = "ExportMenuItem"
        Me.ExportPdfMenuItem.Name = "ExportPdfMenuItem"
        Me.ExportPngMenuItem.Name = "ExportPngMenuItem"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.FifthMenuItem.Name = "FifthMenuItem"
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuSeparator.Name = "FileMenuSeparator"
        Me.FirstMenuItem.Name = "FirstMenuItem"
        Me.FooterBorderPanel.Name = "FooterBorderPanel"
        Me.FooterPanel.Name = "FooterPanel"
        Me.FooterPanel2.Name = "FooterPanel2"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.FourthMenuItem.Name = "FourthMenuItem"
        Me.GroupComboBox.Name = "GroupComboBox"
        Me.GroupComboBox2.Name = "GroupComboBox2"
        Me.HeaderBandPanel.Name = "HeaderBandPanel"
        Me.HeaderBorderPanel.Name = "HeaderBorderPanel"
        Me.HeaderBorderPanel2.Name = "HeaderBorderPanel2"
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.HeadingLine11.Name = "HeadingLine11"
        Me.headingLine12.Name = "headingLine12"
        Me.HeadingLine13.Name = "HeadingLine13"
        Me.HeadingLine14.Name = "HeadingLine14"
        Me.HeadingLine15.Name = "HeadingLine15"
        Me.HeadingLine16.Name = "HeadingLine16"
        Me.HeadingLine2.Name = "HeadingLine2"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.headingLine5.Name = "headingLine5"
        Me.HeadingLine51.Name = "HeadingLine51"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingLine9.Name = "HeadingLine9"
        Me.HeadingRule.Name = "HeadingRule"
        Me.headingUnderline.Name = "headingUnderline"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.headingUnderline10.Name = "headingUnderline10"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.headingUnderline12.Name = "headingUnderline12"
        Me.HeadingUnderline13.Name = "HeadingUnderline13"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.headingUnderline15.Name = "headingUnderline15"
        Me.HeadingUnderline16.Name = "HeadingUnderline16"
        Me.headingUnderline17.Name = "headingUnderline17"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.headingUnderline19.Name = "headingUnderline19"
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.headingUnderline21.Name = "headingUnderline21"
        Me.headingUnderline22.Name = "headingUnderline22"
        Me.HeadingUnderline23.Name = "HeadingUnderline23"
        Me.HeadingUnderline24.Name = "HeadingUnderline24"
        Me.HeadingUnderline25.Name = "HeadingUnderline25"
        Me.headingUnderline26.Name = "headingUnderline26"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.headingUnderline29.Name = "headingUnderline29"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.headingUnderline31.Name = "headingUnderline31"
        Me.headingUnderline32.Name = "headingUnderline32"
        Me.HeadingUnderline33.Name = "HeadingUnderline33"
        Me.HeadingUnderline34.Name = "HeadingUnderline34"
        Me.HeadingUnderline35.Name = "HeadingUnderline35"
        Me.headingUnderline36.Name = "headingUnderline36"
        Me.headingUnderline37.Name = "headingUnderline37"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.HeadingUnderline41.Name = "HeadingUnderline41"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.headingUnderline46.Name = "headingUnderline46"
        Me.HeadingUnderline47.Name = "HeadingUnderline47"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.HeadingUnderline49.Name = "HeadingUnderline49"
        Me.headingUnderline5.Name = "headingUnderline5"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.HeadingUnderline52.Name = "HeadingUnderline52"
        Me.headingUnderline53.Name = "headingUnderline53"
        Me.HeadingUnderline54.Name = "HeadingUnderline54"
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
        Me.headingUnderline66.Name = "headingUnderline66"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.headingUnderline68.Name = "headingUnderline68"
        Me.headingUnderline69.Name = "headingUnderline69"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.headingUnderline71.Name = "headingUnderline71"
        Me.headingUnderline73.Name = "headingUnderline73"
        Me.headingUnderline8.Name = "headingUnderline8"
        Me.headingUnderline9.Name = "headingUnderline9"
        Me.HeadingUnderlineLeft.Name = "HeadingUnderlineLeft"
        Me.HeadingUnderlineOne.Name = "HeadingUnderlineOne"
        Me.HeadingUnderlineRight.Name = "HeadingUnderlineRight"
        Me.HeadingUnderlineSlot33.Name = "HeadingUnderlineSlot33"
        Me.HeadingUnderlineSlot39.Name = "HeadingUnderlineSlot39"
        Me.HeadingUnderlineTwo.Name = "HeadingUnderlineTwo"
        Me.HelpButton.Name = "HelpButton"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HideButton.Name = "HideButton"
        Me.HideOutliersMenuItem.Name = "HideOutliersMenuItem"
        Me.ImportButton.Name = "ImportButton"
        Me.InfoTab.Name = "InfoTab"
        Me.IqrLabel.Name = "IqrLabel"
        Me.Label1.Name = "Label1"
        Me.Label10.Name = "Label10"
        Me.label100.Name = "label100"
        Me.label101.Name = "label101"
        Me.label103.Name = "label103"
        Me.Label107.Name = "Label107"
        Me.label1072.Name = "label1072"
        Me.Label108.Name = "Label108"
        Me.label109.Name = "label109"
        Me.label10b.Name = "label10b"
        Me.Label11.Name = "Label11"
        Me.label110.Name = "label110"
        Me.Label111.Name = "Label111"
        Me.label111b.Name = "label111b"
        Me.label112.Name = "label112"
        Me.label113.Name = "label113"
        Me.label114.Name = "label114"
        Me.label115.Name = "label115"
        Me.label116.Name = "label116"
        Me.label117.Name = "label117"
        Me.label118.Name = "label118"
        Me.label119.Name = "label119"
        Me.label11b.Name = "label11b"
        Me.label12.Name = "label12"
        Me.label120.Name = "label120"
        Me.label121.Name = "label121"
        Me.label122.Name = "label122"
        Me.label124.Name = "label124"
        Me.label13.Name = "label13"
        Me.Label14.Name = "Label14"
        Me.Label146.Name = "Label146"
        Me.Label149.Name = "Label149"
        Me.label14b.Name = "label14b"
        Me.Label150.Name = "Label150"
        Me.Label151.Name = "Label151"
        Me.Label157.Name = "Label157"
        Me.Label160.Name = "Label160"
        Me.Label161.Name = "Label161"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.Label167.Name = "Label167"
        Me.Label169.Name = "Label169"
        Me.Label170.Name = "Label170"
        Me.Label172.Name = "Label172"
        Me.Label173.Name = "Label173"
        Me.label174.Name = "label174"
        Me.Label176.Name = "Label176"
        Me.label177.Name = "label177"
        Me.Label178.Name = "Label178"
        Me.Label179.Name = "Label179"
        Me.label18.Name = "label18"
        Me.Label180.Name = "Label180"
        Me.Label185.Name = "Label185"
        Me.Label186.Name = "Label186"
        Me.Label187.Name = "Label187"
        Me.Label191.Name = "Label191"
        Me.Label192.Name = "Label192"
        Me.Label193.Name = "Label193"
        Me.Label2.Name = "Label2"
        Me.Label20.Name = "Label20"
        Me.Label202.Name = "Label202"
        Me.label203.Name = "label203"
        Me.Label204.Name = "Label204"
        Me.Label205.Name = "Label205"
        Me.Label208.Name = "Label208"
        Me.label215.Name = "label215"
        Me.Label216.Name = "Label216"
        Me.Label217.Name = "Label217"
        Me.Label218.Name = "Label218"
        Me.Label219.Name = "Label219"
        Me.label22.Name = "label22"
        Me.Label220.Name = "Label220"
        Me.label221.Name = "label221"
        Me.Label222.Name = "Label222"
        Me.Label223.Name = "Label223"
        Me.Label225.Name = "Label225"
        Me.Label229.Name = "Label229"
        Me.label23.Name = "label23"
        Me.label230.Name = "label230"
        Me.label231.Name = "label231"
        Me.label24.Name = "label24"
        Me.label26.Name = "label26"
        Me.label28.Name = "label28"
        Me.label29.Name = "label29"
        Me.Label3.Name = "Label3"
        Me.label30.Name = "label30"
        Me.label31.Name = "label31"
        Me.label32.Name = "label32"
        Me.label34.Name = "label34"
        Me.label35.Name = "label35"
        Me.label37.Name = "label37"
        Me.label39.Name = "label39"
        Me.Label4.Name = "Label4"
        Me.label40.Name = "label40"
        Me.label41.Name = "label41"
        Me.label42.Name = "label42"
        Me.label42b.Name = "label42b"
        Me.Label43.Name = "Label43"
        Me.label43b.Name = "label43b"
        Me.label45.Name = "label45"
        Me.Label47.Name = "Label47"
        Me.label4b.Name = "label4b"
        Me.Label5.Name = "Label5"
        Me.Label51.Name = "Label51"
        Me.label52.Name = "label52"
        Me.label54.Name = "label54"
        Me.label56.Name = "label56"
        Me.label58.Name = "label58"
        Me.label5b.Name = "label5b"
        Me.label6.Name = "label6"
        Me.label60.Name = "label60"
        Me.label62.Name = "label62"
        Me.label63.Name = "label63"
        Me.label64.Name = "label64"
        Me.label65.Name = "label65"
        Me.label66.Name = "label66"
        Me.label67.Name = "label67"
        Me.label68.Name = "label68"
        Me.label69.Name = "label69"
        Me.label7.Name = "label7"
        Me.label70.Name = "label70"
        Me.label74.Name = "label74"
        Me.label76.Name = "label76"
        Me.label77.Name = "label77"
        Me.label78.Name = "label78"
        Me.label8.Name = "label8"
        Me.label80.Name = "label80"
        Me.label81.Name = "label81"
        Me.label82.Name = "label82"
        Me.label83.Name = "label83"
        Me.label84.Name = "label84"
        Me.label85.Name = "label85"
        Me.label88.Name = "label88"
        Me.label89.Name = "label89"
        Me.label90.Name = "label90"
        Me.label91.Name = "label91"
        Me.label92.Name = "label92"
        Me.label93.Name = "label93"
        Me.label94.Name = "label94"
        Me.label95.Name = "label95"
        Me.label96.Name = "label96"
        Me.label97.Name = "label97"
        Me.label98.Name = "label98"
        Me.Label_BoxPlotWidth.Name = "Label_BoxPlotWidth"
        Me.Label_DensityPlotWidth.Name = "Label_DensityPlotWidth"
        Me.Label_DotPlotWidth.Name = "Label_DotPlotWidth"
        Me.Label_ErrBarPlotWidth.Name = "Label_ErrBarPlotWidth"
        Me.Label_HistogramWidth.Name = "Label_HistogramWidth"
        Me.Label_Perc1.Name = "Label_Perc1"
        Me.Label_Perc2.Name = "Label_Perc2"
        Me.Label_PercentilePlotWidth.Name = "Label_PercentilePlotWidth"
        Me.Label_Ptile01.Name = "Label_Ptile01"
        Me.Label_Ptile02.Name = "Label_Ptile02"
        Me.Label_Ptile03.Name = "Label_Ptile03"
        Me.Label_Ptile04.Name = "Label_Ptile04"
        Me.Label_Ptile05.Name = "Label_Ptile05"
        Me.Label_Ptile06.Name = "Label_Ptile06"
        Me.Label_Ptile07.Name = "Label_Ptile07"
        Me.Label_Ptile08.Name = "Label_Ptile08"
        Me.Label_Ptile09.Name = "Label_Ptile09"
        Me.Label_Ptile10.Name = "Label_Ptile10"
        Me.Label_Ptile11.Name = "Label_Ptile11"
        Me.Label_Ptile12.Name = "Label_Ptile12"
        Me.Label_Ptile13.Name = "Label_Ptile13"
        Me.Label_Ptile14.Name = "Label_Ptile14"
        Me.Label_Ptile15.Name = "Label_Ptile15"
        Me.Label_YCenter.Name = "Label_YCenter"
        Me.labelBoxPlotWidth.Name = "labelBoxPlotWidth"
        Me.LabelControl04.Name = "LabelControl04"
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl502.Name = "LabelControl502"
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl82.Name = "LabelControl82"
        Me.LabelControl9.Name = "LabelControl9"
        Me.labelDensityPlotWidth.Name = "labelDensityPlotWidth"
        Me.labelDotPlotWidth.Name = "labelDotPlotWidth"
        Me.labelErrBarPlotWidth.Name = "labelErrBarPlotWidth"
        Me.LabelFive.Name = "LabelFive"
        Me.LabelFour.Name = "LabelFour"
        Me.labelHistogramWidth.Name = "labelHistogramWidth"
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC10.Name = "LabelNC10"
        Me.LabelNC100.Name = "LabelNC100"
        Me.LabelNC101.Name = "LabelNC101"
        Me.LabelNC103.Name = "LabelNC103"
        Me.LabelNC107.Name = "LabelNC107"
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
        Me.LabelNC124.Name = "LabelNC124"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC14.Name = "LabelNC14"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC16.Name = "LabelNC16"
        Me.LabelNC17.Name = "LabelNC17"
        Me.LabelNC18.Name = "LabelNC18"
        Me.LabelNC19.Name = "LabelNC19"
        Me.LabelNC2.Name = "LabelNC2"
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
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC32.Name = "LabelNC32"
        Me.LabelNC33.Name = "LabelNC33"
        Me.LabelNC34.Name = "LabelNC34"
        Me.LabelNC35.Name = "LabelNC35"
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
        Me.LabelNC69.Name = "LabelNC69"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC70.Name = "LabelNC70"
        Me.LabelNC71.Name = "LabelNC71"
        Me.LabelNC72.Name = "LabelNC72"
        Me.LabelNC73.Name = "LabelNC73"
        Me.LabelNC74.Name = "LabelNC74"
        Me.LabelNC76.Name = "LabelNC76"
        Me.LabelNC77.Name = "LabelNC77"
        Me.LabelNC78.Name = "LabelNC78"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC80.Name = "LabelNC80"
        Me.LabelNC81.Name = "LabelNC81"
        Me.LabelNC82.Name = "LabelNC82"
        Me.LabelNC83.Name = "LabelNC83"
        Me.LabelNC84.Name = "LabelNC84"
        Me.LabelNC85.Name = "LabelNC85"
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
        Me.LabelOne.Name = "LabelOne"
        Me.labelPerc1.Name = "labelPerc1"
        Me.labelPerc2.Name = "labelPerc2"
        Me.labelPercentilePlotWidth.Name = "labelPercentilePlotWidth"
        Me.labelPtile01.Name = "labelPtile01"
        Me.labelPtile02.Name = "labelPtile02"
        Me.labelPtile03.Name = "labelPtile03"
        Me.labelPtile04.Name = "labelPtile04"
        Me.labelPtile13.Name = "labelPtile13"
        Me.labelPtile14.Name = "labelPtile14"
        Me.labelPtile15.Name = "labelPtile15"
        Me.LabelSix.Name = "LabelSix"
        Me.LabelSlot36.Name = "LabelSlot36"
        Me.LabelSlot37.Name = "LabelSlot37"
        Me.LabelSlot52.Name = "LabelSlot52"
        Me.LabelSlot62.Name = "LabelSlot62"
        Me.LabelSlot7.Name = "LabelSlot7"
        Me.LabelSlot94.Name = "LabelSlot94"
        Me.LabelThree.Name = "LabelThree"
        Me.LabelTwo.Name = "LabelTwo"
        Me.labelYCenter.Name = "labelYCenter"
        Me.LegendCheckBox.Name = "LegendCheckBox"
        Me.LegendPanel.Name = "LegendPanel"
        Me.LegendTab.Name = "LegendTab"
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_Percentiles.Name = "ListBox_Percentiles"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.listBoxComment.Name = "listBoxComment"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.listBoxPercentiles.Name = "listBoxPercentiles"
        Me.LogScaleBox.Name = "LogScaleBox"
        Me.MainMenu.Name = "MainMenu"
        Me.MainPanel.Name = "MainPanel"
        Me.MainTabs.Name = "MainTabs"
        Me.MaxLabel.Name = "MaxLabel"
        Me.MaxSpin.Name = "MaxSpin"
        Me.MeanLabel.Name = "MeanLabel"
        Me.MedianCheckBox.Name = "MedianCheckBox"
        Me.MedianHeading.Name = "MedianHeading"
        Me.MedianLabel.Name = "MedianLabel"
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
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MinHeading.Name = "MinHeading"
        Me.MinSpin.Name = "MinSpin"
        Me.NotchCheckBox.Name = "NotchCheckBox"
        Me.NoteLabel.Name = "NoteLabel"
        Me.NotePanel.Name = "NotePanel"
        Me.NotesTab.Name = "NotesTab"
        Me.NotesTextBox.Name = "NotesTextBox"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.OptionsTab.Name = "OptionsTab"
        Me.OrangeButton.Name = "OrangeButton"
        Me.OutlierCheckBox.Name = "OutlierCheckBox"
        Me.OutlierHeading.Name = "OutlierHeading"
        Me.Panel012.Name = "Panel012"
        Me.Panel02.Name = "Panel02"
        Me.Panel03.Name = "Panel03"
        Me.Panel032.Name = "Panel032"
        Me.Panel04.Name = "Panel04"
        Me.Panel042.Name = "Panel042"
        Me.Panel05.Name = "Panel05"
        Me.Panel06.Name = "Panel06"
        Me.Panel07.Name = "Panel07"
        Me.Panel1.Name = "Panel1"
        Me.Panel10.Name = "Panel10"
        Me.Panel102.Name = "Panel102"
        Me.panel106.Name = "panel106"
        Me.Panel11.Name = "Panel11"
        Me.Panel110.Name = "Panel110"
        Me.Panel112.Name = "Panel112"
        Me.Panel12.Name = "Panel12"
        Me.Panel13.Name = "Panel13"
        Me.Panel132.Name = "Panel132"
        Me.Panel133.Name = "Panel133"
        Me.Panel14.Name = "Panel14"
        Me.panel15.Name = "panel15"
        Me.Panel16.Name = "Panel16"
        Me.Panel162.Name = "Panel162"
        Me.Panel17.Name = "Panel17"
        Me.Panel172.Name = "Panel172"
        Me.Panel19.Name = "Panel19"
        Me.Panel192.Name = "Panel192"
        Me.panel2.Name = "panel2"
        Me.Panel202.Name = "Panel202"
        Me.Panel22.Name = "Panel22"
        Me.panel23.Name = "panel23"
        Me.Panel24.Name = "Panel24"
        Me.panel28.Name = "panel28"
        Me.Panel3.Name = "Panel3"
        Me.Panel30.Name = "Panel30"
        Me.panel31.Name = "panel31"
        Me.panel32.Name = "panel32"
        Me.panel33.Name = "panel33"
        Me.Panel34.Name = "Panel34"
        Me.panel35.Name = "panel35"
        Me.panel37.Name = "panel37"
        Me.panel38.Name = "panel38"
        Me.panel39.Name = "panel39"
        Me.panel3b.Name = "panel3b"
        Me.Panel4.Name = "Panel4"
        Me.Panel41.Name = "Panel41"
        Me.panel45.Name = "panel45"
        Me.panel46.Name = "panel46"
        Me.panel47.Name = "panel47"
        Me.panel48.Name = "panel48"
        Me.panel4b.Name = "panel4b"
        Me.panel5.Name = "panel5"
        Me.panel50.Name = "panel50"
        Me.Panel53.Name = "Panel53"
        Me.Panel6.Name = "Panel6"
        Me.panel61.Name = "panel61"
        Me.panel62.Name = "panel62"
        Me.panel63.Name = "panel63"
        Me.panel64.Name = "panel64"
        Me.panel65.Name = "panel65"
        Me.panel69.Name = "panel69"
        Me.panel6b.Name = "panel6b"
        Me.Panel7.Name = "Panel7"
        Me.Panel72.Name = "Panel72"
        Me.panel74.Name = "panel74"
        Me.panel77.Name = "panel77"
        Me.panel8.Name = "panel8"
        Me.Panel9.Name = "Panel9"
        Me.Panel92.Name = "Panel92"
        Me.Panel_BoxPlotWidth.Name = "Panel_BoxPlotWidth"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_Center.Name = "Panel_Center"
        Me.Panel_ConnectBetweenGroups.Name = "Panel_ConnectBetweenGroups"
        Me.Panel_ConnectWithinGroups.Name = "Panel_ConnectWithinGroups"
        Me.Panel_DensityPlotWidth.Name = "Panel_DensityPlotWidth"
        Me.Panel_DotPlotWidth.Name = "Panel_DotPlotWidth"
        Me.Panel_ErrBarPlotWidth.Name = "Panel_ErrBarPlotWidth"
        Me.Panel_GroupGap.Name = "Panel_GroupGap"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Panel_HistogramWidth.Name = "Panel_HistogramWidth"
        Me.Panel_PercentilePlotWidth.Name = "Panel_PercentilePlotWidth"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Panel_PlotGap.Name = "Panel_PlotGap"
        Me.Panel_Ptile01.Name = "Panel_Ptile01"
        Me.Panel_Ptile02.Name = "Panel_Ptile02"
        Me.Panel_Ptile03.Name = "Panel_Ptile03"
        Me.Panel_Ptile04.Name = "Panel_Ptile04"
        Me.Panel_Ptile05.Name = "Panel_Ptile05"
        Me.Panel_Ptile06.Name = "Panel_Ptile06"
        Me.Panel_Ptile07.Name = "Panel_Ptile07"
        Me.Panel_Ptile08.Name = "Panel_Ptile08"
        Me.Panel_Ptile09.Name = "Panel_Ptile09"
        Me.Panel_Ptile10.Name = "Panel_Ptile10"
        Me.Panel_Ptile11.Name = "Panel_Ptile11"
        Me.Panel_Ptile12.Name = "Panel_Ptile12"
        Me.Panel_Ptile13.Name = "Panel_Ptile13"
        Me.Panel_Ptile14.Name = "Panel_Ptile14"
        Me.Panel_Ptile15.Name = "Panel_Ptile15"
        Me.Panel_RawDataInfo.Name = "Panel_RawDataInfo"
        Me.Panel_SubgroupGap.Name = "Panel_SubgroupGap"
        Me.Panel_WhiskerBelowMedian.Name = "Panel_WhiskerBelowMedian"
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.panelBlueBorder3.Name = "panelBlueBorder3"
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.panelBoxPlotWidth.Name = "panelBoxPlotWidth"
        Me.panelCenter.Name = "panelCenter"
        Me.PanelControl03.Name = "PanelControl03"
        Me.PanelControl10.Name = "PanelControl10"
        Me.PanelControl102.Name = "PanelControl102"
        Me.PanelControl11.Name = "PanelControl11"
        Me.PanelControl16.Name = "PanelControl16"
        Me.PanelControl17.Name = "PanelControl17"
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl22.Name = "PanelControl22"
        Me.PanelControl28.Name = "PanelControl28"
        Me.PanelControl382.Name = "PanelControl382"
        Me.PanelControl4.Name = "PanelControl4"
        Me.PanelControl42.Name = "PanelControl42"
        Me.PanelControl422.Name = "PanelControl422"
        Me.PanelControl44.Name = "PanelControl44"
        Me.PanelControl5.Name = "PanelControl5"
        Me.PanelControl60.Name = "PanelControl60"
        Me.PanelControl62.Name = "PanelControl62"
        Me.PanelControl7.Name = "PanelControl7"
        Me.PanelControl9.Name = "PanelControl9"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.panelDensityPlotWidth.Name = "panelDensityPlotWidth"
        Me.panelDotPlotWidth.Name = "panelDotPlotWidth"
        Me.panelErrBarPlotWidth.Name = "panelErrBarPlotWidth"
        Me.PanelFive.Name = "PanelFive"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFour.Name = "PanelFour"
        Me.panelGroupGap.Name = "panelGroupGap"
        Me.panelHistogramWidth.Name = "panelHistogramWidth"
        Me.panelJitterOptions.Name = "panelJitterOptions"
        Me.PanelNC1.Name = "PanelNC1"
        Me.panelNC10.Name = "panelNC10"
        Me.PanelNC100.Name = "PanelNC100"
        Me.panelNC101.Name = "panelNC101"
        Me.panelNC103.Name = "panelNC103"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PanelNC105.Name = "PanelNC105"
        Me.PanelNC106.Name = "PanelNC106"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelNC109.Name = "PanelNC109"
        Me.PanelNC11.Name = "PanelNC11"
        Me.PanelNC110.Name = "PanelNC110"
        Me.PanelNC111.Name = "PanelNC111"
        Me.PanelNC112.Name = "PanelNC112"
        Me.PanelNC114.Name = "PanelNC114"
        Me.PanelNC115.Name = "PanelNC115"
        Me.PanelNC116.Name = "PanelNC116"
        Me.panelNC117.Name = "panelNC117"
        Me.PanelNC118.Name = "PanelNC118"
        Me.PanelNC12.Name = "PanelNC12"
        Me.panelNC120.Name = "panelNC120"
        Me.PanelNC121.Name = "PanelNC121"
        Me.PanelNC124.Name = "PanelNC124"
        Me.PanelNC125.Name = "PanelNC125"
        Me.PanelNC126.Name = "PanelNC126"
        Me.PanelNC127.Name = "PanelNC127"
        Me.PanelNC128.Name = "PanelNC128"
        Me.PanelNC129.Name = "PanelNC129"
        Me.PanelNC13.Name = "PanelNC13"
        Me.PanelNC130.Name = "PanelNC130"
        Me.PanelNC131.Name = "PanelNC131"
        Me.panelNC132.Name = "panelNC132"
        Me.PanelNC133.Name = "PanelNC133"
        Me.PanelNC134.Name = "PanelNC134"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC136.Name = "PanelNC136"
        Me.PanelNC137.Name = "PanelNC137"
        Me.panelNC138.Name = "panelNC138"
        Me.panelNC139.Name = "panelNC139"
        Me.panelNC14.Name = "panelNC14"
        Me.PanelNC140.Name = "PanelNC140"
        Me.PanelNC146.Name = "PanelNC146"
        Me.panelNC147.Name = "panelNC147"
        Me.PanelNC148.Name = "PanelNC148"
        Me.panelNC149.Name = "panelNC149"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC150.Name = "PanelNC150"
        Me.PanelNC151.Name = "PanelNC151"
        Me.PanelNC152.Name = "PanelNC152"
        Me.PanelNC153.Name = "PanelNC153"
        Me.PanelNC156.Name = "PanelNC156"
        Me.panelNC157.Name = "panelNC157"
        Me.panelNC158.Name = "panelNC158"
        Me.panelNC159.Name = "panelNC159"
        Me.PanelNC16.Name = "PanelNC16"
        Me.PanelNC162.Name = "PanelNC162"
        Me.PanelNC165.Name = "PanelNC165"
        Me.PanelNC169.Name = "PanelNC169"
        Me.PanelNC17.Name = "PanelNC17"
        Me.panelNC171.Name = "panelNC171"
        Me.PanelNC173.Name = "PanelNC173"
        Me.panelNC176.Name = "panelNC176"
        Me.PanelNC178.Name = "PanelNC178"
        Me.panelNC18.Name = "panelNC18"
        Me.PanelNC181.Name = "PanelNC181"
        Me.PanelNC182.Name = "PanelNC182"
        Me.PanelNC183.Name = "PanelNC183"
        Me.panelNC186.Name = "panelNC186"
        Me.PanelNC187.Name = "PanelNC187"
        Me.PanelNC1888.Name = "PanelNC1888"
        Me.PanelNC189.Name = "PanelNC189"
        Me.panelNC19.Name = "panelNC19"
        Me.PanelNC190.Name = "PanelNC190"
        Me.panelNC191.Name = "panelNC191"
        Me.PanelNC192.Name = "PanelNC192"
        Me.PanelNC193.Name = "PanelNC193"
        Me.PanelNC194.Name = "PanelNC194"
        Me.panelNC195.Name = "panelNC195"
        Me.PanelNC196.Name = "PanelNC196"
        Me.PanelNC1979.Name = "PanelNC1979"
        Me.PanelNC1981.Name = "PanelNC1981"
        Me.PanelNC199.Name = "PanelNC199"
        Me.PanelNC1992.Name = "PanelNC1992"
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC20.Name = "PanelNC20"
        Me.PanelNC200.Name = "PanelNC200"
        Me.panelNC201.Name = "panelNC201"
        Me.PanelNC202.Name = "PanelNC202"
        Me.PanelNC204.Name = "PanelNC204"
        Me.PanelNC205.Name = "PanelNC205"
        Me.PanelNC209.Name = "PanelNC209"
        Me.PanelNC21.Name = "PanelNC21"
        Me.panelNC212.Name = "panelNC212"
        Me.panelNC213.Name = "panelNC213"
        Me.panelNC215.Name = "panelNC215"
        Me.panelNC218.Name = "panelNC218"
        Me.panelNC22.Name = "panelNC22"
        Me.PanelNC23.Name = "PanelNC23"
        Me.panelNC24.Name = "panelNC24"
        Me.panelNC25.Name = "panelNC25"
        Me.panelNC26.Name = "panelNC26"
        Me.panelNC27.Name = "panelNC27"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC29.Name = "PanelNC29"
        Me.PanelNC3.Name = "PanelNC3"
        Me.PanelNC30.Name = "PanelNC30"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC322.Name = "PanelNC322"
        Me.PanelNC33.Name = "PanelNC33"
        Me.panelNC34.Name = "panelNC34"
        Me.panelNC35.Name = "panelNC35"
        Me.panelNC36.Name = "panelNC36"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC4.Name = "PanelNC4"
        Me.panelNC40.Name = "panelNC40"
        Me.PanelNC41.Name = "PanelNC41"
        Me.panelNC43.Name = "panelNC43"
        Me.PanelNC45.Name = "PanelNC45"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC48.Name = "PanelNC48"
        Me.PanelNC5.Name = "PanelNC5"
        Me.PanelNC52.Name = "PanelNC52"
        Me.PanelNC522.Name = "PanelNC522"
        Me.PanelNC54.Name = "PanelNC54"
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC63.Name = "PanelNC63"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC65.Name = "PanelNC65"
        Me.PanelNC66.Name = "PanelNC66"
        Me.PanelNC69.Name = "PanelNC69"
        Me.panelNC7.Name = "panelNC7"
        Me.PanelNC70.Name = "PanelNC70"
        Me.PanelNC71.Name = "PanelNC71"
        Me.panelNC72.Name = "panelNC72"
        Me.PanelNC73.Name = "PanelNC73"
        Me.PanelNC74.Name = "PanelNC74"
        Me.PanelNC77.Name = "PanelNC77"
        Me.PanelNC78.Name = "PanelNC78"
        Me.PanelNC79.Name = "PanelNC79"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC80.Name = "PanelNC80"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC9.Name = "PanelNC9"
        Me.panelNC92.Name = "panelNC92"
        Me.PanelNC93.Name = "PanelNC93"
        Me.PanelNC94.Name = "PanelNC94"
        Me.PanelNC96.Name = "PanelNC96"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.PanelNC991.Name = "PanelNC991"
        Me.PanelNC997.Name = "PanelNC997"
        Me.PanelOne.Name = "PanelOne"
        Me.panelPercentilePlotWidth.Name = "panelPercentilePlotWidth"
        Me.panelPlotGap.Name = "panelPlotGap"
        Me.panelPtile01.Name = "panelPtile01"
        Me.panelPtile02.Name = "panelPtile02"
        Me.panelPtile03.Name = "panelPtile03"
        Me.panelPtile04.Name = "panelPtile04"
        Me.panelPtile13.Name = "panelPtile13"
        Me.panelPtile14.Name = "panelPtile14"
        Me.panelPtile15.Name = "panelPtile15"
        Me.panelRawDataInfo.Name = "panelRawDataInfo"
        Me.PanelSix.Name = "PanelSix"
        Me.PanelSlot02.Name = "PanelSlot02"
        Me.PanelSlot06.Name = "PanelSlot06"
        Me.PanelSlot102.Name = "PanelSlot102"
        Me.PanelSlot14.Name = "PanelSlot14"
        Me.PanelSlot20.Name = "PanelSlot20"
        Me.PanelSlot21.Name = "PanelSlot21"
        Me.PanelSlot27.Name = "PanelSlot27"
        Me.PanelSlot43.Name = "PanelSlot43"
        Me.PanelSlot48.Name = "PanelSlot48"
        Me.PanelSlot6.Name = "PanelSlot6"
        Me.PanelSlot7.Name = "PanelSlot7"
        Me.PanelSlot82.Name = "PanelSlot82"
        Me.PanelSlot9.Name = "PanelSlot9"
        Me.panelSubgroupGap.Name = "panelSubgroupGap"
        Me.PanelThree.Name = "PanelThree"
        Me.PanelTwo.Name = "PanelTwo"
        Me.panelWhiskerBelowMedian.Name = "panelWhiskerBelowMedian"
        Me.PicBox.Name = "PicBox"
        Me.PlotPanel.Name = "PlotPanel"
        Me.PrecisionSpin.Name = "PrecisionSpin"
        Me.PreviewPictureBox.Name = "PreviewPictureBox"
        Me.PrintButton.Name = "PrintButton"
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.PrintMenuSeparator.Name = "PrintMenuSeparator"
        Me.Q1Label.Name = "Q1Label"
        Me.Q3Label.Name = "Q3Label"
        Me.radio22.Name = "radio22"
        Me.radio23.Name = "radio23"
        Me.radio24.Name = "radio24"
        Me.radio25.Name = "radio25"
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
        Me.Radio_BinAuto.Name = "Radio_BinAuto"
        Me.Radio_BinCount.Name = "Radio_BinCount"
        Me.Radio_BinInterval.Name = "Radio_BinInterval"
        Me.Radio_CrossbarBorderBottom.Name = "Radio_CrossbarBorderBottom"
        Me.Radio_CrossbarBorderTop.Name = "Radio_CrossbarBorderTop"
        Me.Radio_CrossbarCustomBottom.Name = "Radio_CrossbarCustomBottom"
        Me.Radio_CrossbarCustomTop.Name = "Radio_CrossbarCustomTop"
        Me.Radio_ErrorBarLineBorder.Name = "Radio_ErrorBarLineBorder"
        Me.Radio_ErrorBarLineCustom.Name = "Radio_ErrorBarLineCustom"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.Radio_IWidth_Auto.Name = "Radio_IWidth_Auto"
        Me.Radio_IWidth_Pcnt.Name = "Radio_IWidth_Pcnt"
        Me.Radio_MedianBorder.Name = "Radio_MedianBorder"
        Me.Radio_MedianCustom.Name = "Radio_MedianCustom"
        Me.Radio_MethodClassical.Name = "Radio_MethodClassical"
        Me.Radio_OrientHort.Name = "Radio_OrientHort"
        Me.Radio_OrientVert.Name = "Radio_OrientVert"
        Me.Radio_WhiskerBorderBottom.Name = "Radio_WhiskerBorderBottom"
        Me.Radio_WhiskerBorderTop.Name = "Radio_WhiskerBorderTop"
        Me.Radio_WhiskerCustomBottom.Name = "Radio_WhiskerCustomBottom"
        Me.Radio_WhiskerCustomTop.Name = "Radio_WhiskerCustomTop"
        Me.Radio_WhiskerMethodPercentile.Name = "Radio_WhiskerMethodPercentile"
        Me.radioBinAuto.Name = "radioBinAuto"
        Me.radioBinInterval.Name = "radioBinInterval"
        Me.radioBinNumber.Name = "radioBinNumber"
        Me.RadioButton01.Name = "RadioButton01"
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
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButtonControl1.Name = "RadioButtonControl1"
        Me.RadioButtonControl2.Name = "RadioButtonControl2"
        Me.RadioButtonEight.Name = "RadioButtonEight"
        Me.RadioButtonEighteen.Name = "RadioButtonEighteen"
        Me.RadioButtonEleven.Name = "RadioButtonEleven"
        Me.RadioButtonFifteen.Name = "RadioButtonFifteen"
        Me.RadioButtonFive.Name = "RadioButtonFive"
        Me.RadioButtonFour.Name = "RadioButtonFour"
        Me.RadioButtonFourteen.Name = "RadioButtonFourteen"
        Me.RadioButtonNC1.Name = "RadioButtonNC1"
        Me.RadioButtonNC10.Name = "RadioButtonNC10"
        Me.RadioButtonNC2.Name = "RadioButtonNC2"
        Me.RadioButtonNC8.Name = "RadioButtonNC8"
        Me.RadioButtonNine.Name = "RadioButtonNine"
        Me.RadioButtonNineteen.Name = "RadioButtonNineteen"
        Me.RadioButtonOne.Name = "RadioButtonOne"
        Me.RadioButtonSeven.Name = "RadioButtonSeven"
        Me.RadioButtonSeventeen.Name = "RadioButtonSeventeen"
        Me.RadioButtonSix.Name = "RadioButtonSix"
        Me.RadioButtonSixteen.Name = "RadioButtonSixteen"
        Me.RadioButtonSlot1.Name = "RadioButtonSlot1"
        Me.RadioButtonSlot2.Name = "RadioButtonSlot2"
        Me.RadioButtonSlot34.Name = "RadioButtonSlot34"
        Me.RadioButtonSlot36.Name = "RadioButtonSlot36"
        Me.RadioButtonSlot38.Name = "RadioButtonSlot38"
        Me.RadioButtonSlot40.Name = "RadioButtonSlot40"
        Me.RadioButtonTen.Name = "RadioButtonTen"
        Me.RadioButtonThirteen.Name = "RadioButtonThirteen"
        Me.RadioButtonThree.Name = "RadioButtonThree"
        Me.RadioButtonTwelve.Name = "RadioButtonTwelve"
        Me.RadioButtonTwenty.Name = "RadioButtonTwenty"
        Me.RadioButtonTwentyOne.Name = "RadioButtonTwentyOne"
        Me.RadioButtonTwo.Name = "RadioButtonTwo"
        Me.radioCrossbarBorderBottom.Name = "radioCrossbarBorderBottom"
        Me.radioCrossbarBorderTop.Name = "radioCrossbarBorderTop"
        Me.radioCrossbarCustomBottom.Name = "radioCrossbarCustomBottom"
        Me.radioCrossbarCustomTop.Name = "radioCrossbarCustomTop"
        Me.radioErrorBarLineBorder.Name = "radioErrorBarLineBorder"
        Me.radioErrorBarLineCustom.Name = "radioErrorBarLineCustom"
        Me.radioExampleAuto.Name = "radioExampleAuto"
        Me.radioExampleCustom.Name = "radioExampleCustom"
        Me.radioIWidthAuto.Name = "radioIWidthAuto"
        Me.radioIWidthPcnt.Name = "radioIWidthPcnt"
        Me.radioMedianBorder.Name = "radioMedianBorder"
        Me.radioMedianCustom.Name = "radioMedianCustom"
        Me.radioMethodClassical.Name = "radioMethodClassical"
        Me.radioWhiskerBorderBottom.Name = "radioWhiskerBorderBottom"
        Me.radioWhiskerBorderTop.Name = "radioWhiskerBorderTop"
        Me.radioWhiskerCustomBottom.Name = "radioWhiskerCustomBottom"
        Me.radioWhiskerCustomTop.Name = "radioWhiskerCustomTop"
        Me.radioWhiskerMethodPercentile.Name = "radioWhiskerMethodPercentile"
        Me.RectangleShape.Name = "RectangleShape"
        Me.rectangleShape1.Name = "rectangleShape1"
        Me.RefreshButton.Name = "RefreshButton"
        Me.ResetButton.Name = "ResetButton"
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ResetZoomMenuItem.Name = "ResetZoomMenuItem"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.RunButton.Name = "RunButton"
        Me.SaveButton.Name = "SaveButton"
        Me.SaveDataMenuItem.Name = "SaveDataMenuItem"
        Me.SaveImageMenuItem.Name = "SaveImageMenuItem"
        Me.SaveMenuItem.Name = "SaveMenuItem"
        Me.SaveSplitButton.Name = "SaveSplitButton"
        Me.ScaleSpin.Name = "ScaleSpin"
        Me.ScaleTab.Name = "ScaleTab"
        Me.SecondMenuItem.Name = "SecondMenuItem"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.ShowAxisMenuItem.Name = "ShowAxisMenuItem"
        Me.ShowButton.Name = "ShowButton"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.ShowGridMenuItem.Name = "ShowGridMenuItem"
        Me.ShowLegendMenuItem.Name = "ShowLegendMenuItem"
        Me.ShowMeanMenuItem.Name = "ShowMeanMenuItem"
        Me.ShowMedianMenuItem.Name = "ShowMedianMenuItem"
        Me.ShowOutliersBox.Name = "ShowOutliersBox"
        Me.ShowTitleMenuItem.Name = "ShowTitleMenuItem"
        Me.SidePanel.Name = "SidePanel"
        Me.SideSplitter.Name = "SideSplitter"
        Me.SourcePanel.Name = "SourcePanel"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BinCount.Name = "Spin_BinCount"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_BoxPercentWidth.Name = "Spin_BoxPercentWidth"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DensityNumCalcs.Name = "Spin_DensityNumCalcs"
        Me.Spin_DensityPcntData.Name = "Spin_DensityPcntData"
        Me.Spin_DensityPercentWidth.Name = "Spin_DensityPercentWidth"
        Me.Spin_ErrBarRawDataPercentJitter.Name = "Spin_ErrBarRawDataPercentJitter"
        Me.Spin_ErrorBarCrossbarPercentWidth.Name = "Spin_ErrorBarCrossbarPercentWidth"
        Me.Spin_ErrorBarPercentWidth.Name = "Spin_ErrorBarPercentWidth"
        Me.Spin_GapAddedPlots.Name = "Spin_GapAddedPlots"
        Me.Spin_GapGroup.Name = "Spin_GapGroup"
        Me.Spin_GapSubgroup.Name = "Spin_GapSubgroup"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_HistoPercentWidth.Name = "Spin_HistoPercentWidth"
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
        Me.Spin_MaxUniques.Name = "Spin_MaxUniques"
        Me.Spin_NumGrp1s.Name = "Spin_NumGrp1s"
        Me.Spin_NumGrp2s.Name = "Spin_NumGrp2s"
        Me.Spin_PctWidthBottom.Name = "Spin_PctWidthBottom"
        Me.Spin_PctWidthTop.Name = "Spin_PctWidthTop"
        Me.Spin_PercentJitterWidth.Name = "Spin_PercentJitterWidth"
        Me.Spin_PLabVSpace.Name = "Spin_PLabVSpace"
        Me.Spin_PPSize.Name = "Spin_PPSize"
        Me.Spin_PPSizeI.Name = "Spin_PPSizeI"
        Me.Spin_PtileLimit01.Name = "Spin_PtileLimit01"
        Me.Spin_PtileLimit02.Name = "Spin_PtileLimit02"
        Me.Spin_PtileLimit03.Name = "Spin_PtileLimit03"
        Me.Spin_PtileLimit04.Name = "Spin_PtileLimit04"
        Me.Spin_PtileLimit05.Name = "Spin_PtileLimit05"
        Me.Spin_PtileLimit06.Name = "Spin_PtileLimit06"
        Me.Spin_PtileLimit07.Name = "Spin_PtileLimit07"
        Me.Spin_PtileLimit08.Name = "Spin_PtileLimit08"
        Me.Spin_PtileLimit09.Name = "Spin_PtileLimit09"
        Me.Spin_PtileLimit10.Name = "Spin_PtileLimit10"
        Me.Spin_PtileLimit11.Name = "Spin_PtileLimit11"
        Me.Spin_PtileLimit12.Name = "Spin_PtileLimit12"
        Me.Spin_PtileLimit13.Name = "Spin_PtileLimit13"
        Me.Spin_PtileLimit14.Name = "Spin_PtileLimit14"
        Me.Spin_PtileLimit15.Name = "Spin_PtileLimit15"
        Me.Spin_PtilePercentWidth.Name = "Spin_PtilePercentWidth"
        Me.Spin_PtileWidth01.Name = "Spin_PtileWidth01"
        Me.Spin_PtileWidth02.Name = "Spin_PtileWidth02"
        Me.Spin_PtileWidth03.Name = "Spin_PtileWidth03"
        Me.Spin_PtileWidth04.Name = "Spin_PtileWidth04"
        Me.Spin_PtileWidth05.Name = "Spin_PtileWidth05"
        Me.Spin_PtileWidth06.Name = "Spin_PtileWidth06"
        Me.Spin_PtileWidth07.Name = "Spin_PtileWidth07"
        Me.Spin_PtileWidth08.Name = "Spin_PtileWidth08"
        Me.Spin_PtileWidth09.Name = "Spin_PtileWidth09"
        Me.Spin_PtileWidth10.Name = "Spin_PtileWidth10"
        Me.Spin_PtileWidth11.Name = "Spin_PtileWidth11"
        Me.Spin_PtileWidth12.Name = "Spin_PtileWidth12"
        Me.Spin_PtileWidth13.Name = "Spin_PtileWidth13"
        Me.Spin_PtileWidth14.Name = "Spin_PtileWidth14"
        Me.Spin_PtileWidth15.Name = "Spin_PtileWidth15"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_SevereIQR.Name = "Spin_SevereIQR"
        Me.Spin_SeverePercentile.Name = "Spin_SeverePercentile"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_TickLengthBottom.Name = "Spin_TickLengthBottom"
        Me.Spin_TickLengthTop.Name = "Spin_TickLengthTop"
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
        Me.Spin_WhiskerIQR.Name = "Spin_WhiskerIQR"
        Me.Spin_WhiskerPercentile.Name = "Spin_WhiskerPercentile"
        Me.spinBinCount.Name = "spinBinCount"
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.SpinBox.Name = "SpinBox"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox022.Name = "SpinBox022"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox122.Name = "SpinBox122"
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox16.Name = "SpinBox16"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox31.Name = "SpinBox31"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox4.Name = "SpinBox4"
        Me.spinBox42.Name = "spinBox42"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox53.Name = "SpinBox53"
        Me.SpinBox54.Name = "SpinBox54"
        Me.SpinBox55.Name = "SpinBox55"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBoxControl05.Name = "SpinBoxControl05"
        Me.SpinBoxControl07.Name = "SpinBoxControl07"
        Me.SpinBoxControl1.Name = "SpinBoxControl1"
        Me.SpinBoxControl12.Name = "SpinBoxControl12"
        Me.SpinBoxControl14.Name = "SpinBoxControl14"
        Me.SpinBoxControl142.Name = "SpinBoxControl142"
        Me.SpinBoxControl18.Name = "SpinBoxControl18"
        Me.SpinBoxControl19.Name = "SpinBoxControl19"
        Me.SpinBoxControl21.Name = "SpinBoxControl21"
        Me.SpinBoxControl30.Name = "SpinBoxControl30"
        Me.SpinBoxControl32.Name = "SpinBoxControl32"
        Me.SpinBoxControl4.Name = "SpinBoxControl4"
        Me.SpinBoxControl72.Name = "SpinBoxControl72"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.SpinBoxNC100.Name = "SpinBoxNC100"
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.SpinBoxNC5.Name = "SpinBoxNC5"
        Me.SpinBoxNC64.Name = "SpinBoxNC64"
        Me.SpinBoxNC70.Name = "SpinBoxNC70"
        Me.SpinBoxNC72.Name = "SpinBoxNC72"
        Me.SpinBoxNC96.Name = "SpinBoxNC96"
        Me.SpinBoxOne.Name = "SpinBoxOne"
        Me.spinBoxPercentWidth.Name = "spinBoxPercentWidth"
        Me.SpinBoxSlot1.Name = "SpinBoxSlot1"
        Me.SpinBoxSlot14.Name = "SpinBoxSlot14"
        Me.SpinBoxSlot16.Name = "SpinBoxSlot16"
        Me.SpinBoxSlot162.Name = "SpinBoxSlot162"
        Me.SpinBoxSlot17.Name = "SpinBoxSlot17"
        Me.SpinBoxSlot2.Name = "SpinBoxSlot2"
        Me.SpinBoxSlot20.Name = "SpinBoxSlot20"
        Me.SpinBoxSlot3.Name = "SpinBoxSlot3"
        Me.SpinBoxSlot38.Name = "SpinBoxSlot38"
        Me.SpinBoxSlot4.Name = "SpinBoxSlot4"
        Me.SpinBoxSlot44.Name = "SpinBoxSlot44"
        Me.SpinBoxSlot442.Name = "SpinBoxSlot442"
        Me.SpinBoxSlot48.Name = "SpinBoxSlot48"
        Me.SpinBoxSlot5.Name = "SpinBoxSlot5"
        Me.SpinBoxSlot6.Name = "SpinBoxSlot6"
        Me.SpinBoxSlot62.Name = "SpinBoxSlot62"
        Me.SpinBoxSlot68.Name = "SpinBoxSlot68"
        Me.SpinBoxSlot7.Name = "SpinBoxSlot7"
        Me.SpinBoxSlot74.Name = "SpinBoxSlot74"
        Me.SpinBoxSlot78.Name = "SpinBoxSlot78"
        Me.SpinBoxSlot8.Name = "SpinBoxSlot8"
        Me.SpinBoxSlot80.Name = "SpinBoxSlot80"
        Me.SpinBoxSlot82.Name = "SpinBoxSlot82"
        Me.SpinBoxSlot84.Name = "SpinBoxSlot84"
        Me.SpinBoxSlot86.Name = "SpinBoxSlot86"
        Me.SpinBoxSlot9.Name = "SpinBoxSlot9"
        Me.SpinBoxTwo.Name = "SpinBoxTwo"
        Me.spinDensityNumCalcs.Name = "spinDensityNumCalcs"
        Me.spinDensityPcntData.Name = "spinDensityPcntData"
        Me.spinDensityPercentWidth.Name = "spinDensityPercentWidth"
        Me.spinErrBarRawDataPercentJitter.Name = "spinErrBarRawDataPercentJitter"
        Me.spinErrorBarCrossbarPercentWidth.Name = "spinErrorBarCrossbarPercentWidth"
        Me.spinErrorBarPercentWidth.Name = "spinErrorBarPercentWidth"
        Me.spinGapAddedPlots.Name = "spinGapAddedPlots"
        Me.spinGapGroup.Name = "spinGapGroup"
        Me.spinGapSubgroup.Name = "spinGapSubgroup"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinHistoPercentWidth.Name = "spinHistoPercentWidth"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.spinLegendOption.Name = "spinLegendOption"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegMargInBetweenColumns.Name = "spinLegMargInBetweenColumns"
        Me.spinLegMargInBottom.Name = "spinLegMargInBottom"
        Me.spinLegMargInLeft.Name = "spinLegMargInLeft"
        Me.spinLegMargInRight.Name = "spinLegMargInRight"
        Me.spinLegMargInTop.Name = "spinLegMargInTop"
        Me.spinMaxUniques.Name = "spinMaxUniques"
        Me.spinNumGrp2s.Name = "spinNumGrp2s"
        Me.spinPctWidthBottom.Name = "spinPctWidthBottom"
        Me.spinPctWidthTop.Name = "spinPctWidthTop"
        Me.spinPercentJitterWidth.Name = "spinPercentJitterWidth"
        Me.spinPLabVSpace.Name = "spinPLabVSpace"
        Me.spinPPSize.Name = "spinPPSize"
        Me.spinPPSizeI.Name = "spinPPSizeI"
        Me.spinPtileLimit01.Name = "spinPtileLimit01"
        Me.spinPtileLimit02.Name = "spinPtileLimit02"
        Me.spinPtileLimit03.Name = "spinPtileLimit03"
        Me.spinPtileLimit04.Name = "spinPtileLimit04"
        Me.spinPtileLimit13.Name = "spinPtileLimit13"
        Me.spinPtileLimit14.Name = "spinPtileLimit14"
        Me.spinPtileLimit15.Name = "spinPtileLimit15"
        Me.spinPtilePercentWidth.Name = "spinPtilePercentWidth"
        Me.spinPtileWidth01.Name = "spinPtileWidth01"
        Me.spinPtileWidth02.Name = "spinPtileWidth02"
        Me.spinPtileWidth03.Name = "spinPtileWidth03"
        Me.spinPtileWidth04.Name = "spinPtileWidth04"
        Me.spinPtileWidth13.Name = "spinPtileWidth13"
        Me.spinPtileWidth14.Name = "spinPtileWidth14"
        Me.spinPtileWidth15.Name = "spinPtileWidth15"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.spinSeverePercentile.Name = "spinSeverePercentile"
        Me.spinSLabelSymbolSize.Name = "spinSLabelSymbolSize"
        Me.spinTickLengthBottom.Name = "spinTickLengthBottom"
        Me.spinTickLengthTop.Name = "spinTickLengthTop"
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.spinWhiskerPercentile.Name = "spinWhiskerPercentile"
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton26.Name = "SplitButton26"
        Me.SplitButton29.Name = "SplitButton29"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton30.Name = "SplitButton30"
        Me.SplitButton32.Name = "SplitButton32"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton8.Name = "SplitButton8"
        Me.SplitButton9.Name = "SplitButton9"
        Me.SplitButtonControl30.Name = "SplitButtonControl30"
        Me.SplitButtonSlot29.Name = "SplitButtonSlot29"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.StatisticsTab.Name = "StatisticsTab"
        Me.StatsPanel.Name = "StatsPanel"
        Me.StatusLabel.Name = "StatusLabel"
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.SubtitlePanel.Name = "SubtitlePanel"
        Me.SummaryPanel.Name = "SummaryPanel"
        Me.SummaryTab.Name = "SummaryTab"
        Me.tabButton1.Name = "tabButton1"
        Me.tabButton11.Name = "tabButton11"
        Me.tabButton15.Name = "tabButton15"
        Me.tabButton17.Name = "tabButton17"
        Me.tabButton18.Name = "tabButton18"
        Me.tabButton2.Name = "tabButton2"
        Me.tabButton4.Name = "tabButton4"
        Me.tabButton5.Name = "tabButton5"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabButton_13.Name = "TabButton_13"
        Me.TabButton_14.Name = "TabButton_14"
        Me.TabButton_15.Name = "TabButton_15"
        Me.TabButton_16.Name = "TabButton_16"
        Me.TabButton_17.Name = "TabButton_17"
        Me.TabButton_18.Name = "TabButton_18"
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
        Me.tabControlNC2.Name = "tabControlNC2"
        Me.tabLabel5.Name = "tabLabel5"
        Me.TableContextMenu.Name = "TableContextMenu"
        Me.tabPage0.Name = "tabPage0"
        Me.TabPage1.Name = "TabPage1"
        Me.tabPage10.Name = "tabPage10"
        Me.tabPage11.Name = "tabPage11"
        Me.TabPage12.Name = "TabPage12"
        Me.tabPage13.Name = "tabPage13"
        Me.tabPage15.Name = "tabPage15"
        Me.TabPage16.Name = "TabPage16"
        Me.tabPage17.Name = "tabPage17"
        Me.TabPage18.Name = "TabPage18"
        Me.tabPage1b.Name = "tabPage1b"
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2b.Name = "tabPage2b"
        Me.TabPage3.Name = "TabPage3"
        Me.tabPage3b.Name = "tabPage3b"
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5b.Name = "tabPage5b"
        Me.TabPage7.Name = "TabPage7"
        Me.tabPage7b.Name = "tabPage7b"
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage_0.Name = "TabPage_0"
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
        Me.TabPageOne.Name = "TabPageOne"
        Me.TabPageTwo.Name = "TabPageTwo"
        Me.tabPanel10.Name = "tabPanel10"
        Me.tabPanel11.Name = "tabPanel11"
        Me.tabPanel13.Name = "tabPanel13"
        Me.tabPanel15.Name = "tabPanel15"
        Me.tabPanel17.Name = "tabPanel17"
        Me.tabPanel18.Name = "tabPanel18"
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPanel5.Name = "tabPanel5"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Name = "TabPanel_14"
        Me.TabPanel_15.Name = "TabPanel_15"
        Me.TabPanel_16.Name = "TabPanel_16"
        Me.TabPanel_17.Name = "TabPanel_17"
        Me.TabPanel_18.Name = "TabPanel_18"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox_BinIntMin.Name = "TextBox_BinIntMin"
        Me.TextBox_BinNumMax.Name = "TextBox_BinNumMax"
        Me.TextBox_BinNumMin.Name = "TextBox_BinNumMin"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.TextBox_LegendTitleTrend.Name = "TextBox_LegendTitleTrend"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.TextBox_PLabel.Name = "TextBox_PLabel"
        Me.TextBox_PSeparator.Name = "TextBox_PSeparator"
        Me.TextBox_PTitle.Name = "TextBox_PTitle"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.TextBox_TSeparator.Name = "TextBox_TSeparator"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.textBoxBinIntMin.Name = "textBoxBinIntMin"
        Me.textBoxBinNumMax.Name = "textBoxBinNumMax"
        Me.textBoxBinNumMin.Name = "textBoxBinNumMin"
        Me.TextBoxControl48.Name = "TextBoxControl48"
        Me.TextBoxControl68.Name = "TextBoxControl68"
        Me.TextBoxFour.Name = "TextBoxFour"
        Me.textBoxGLabelText.Name = "textBoxGLabelText"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.TextBoxNC40.Name = "TextBoxNC40"
        Me.TextBoxNC60.Name = "TextBoxNC60"
        Me.TextBoxOne.Name = "TextBoxOne"
        Me.textBoxPLabel.Name = "textBoxPLabel"
        Me.textBoxPSeparator.Name = "textBoxPSeparator"
        Me.textBoxPTitle.Name = "textBoxPTitle"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.TextBoxSlot11.Name = "TextBoxSlot11"
        Me.TextBoxSlot12.Name = "TextBoxSlot12"
        Me.TextBoxSlot13.Name = "TextBoxSlot13"
        Me.TextBoxSlot23.Name = "TextBoxSlot23"
        Me.TextBoxSlot25.Name = "TextBoxSlot25"
        Me.TextBoxSlot47.Name = "TextBoxSlot47"
        Me.TextBoxSlot51.Name = "TextBoxSlot51"
        Me.TextBoxThree.Name = "TextBoxThree"
        Me.TextBoxTwo.Name = "TextBoxTwo"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.ThirdMenuItem.Name = "ThirdMenuItem"
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel2.Name = "TitleLabel2"
        Me.TitlePanel.Name = "TitlePanel"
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
        Me.ToolbarPanel.Name = "ToolbarPanel"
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
        Me.ValuePanel.Name = "ValuePanel"
        Me.VariableComboBox.Name = "VariableComboBox"
        Me.WhiskerSpin.Name = "WhiskerSpin"
        Me.WhiskerSpinBox.Name = "WhiskerSpinBox"
        Me.WidthSpin.Name = "WidthSpin"
        Me.WidthSpinBox.Name = "WidthSpinBox"
        Me.XAxisLabelPanel.Name = "XAxisLabelPanel"
        Me.YAxisLabelPanel.Name = "YAxisLabelPanel"
        Me.ZoomInMenuItem.Name = "ZoomInMenuItem"
        Me.ZoomOutMenuItem.Name = "ZoomOutMenuItem"
        Me.FormBackPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.FormBackPanel)
        Me.MainTabs.TabPages.Add(Me._currentTabPage)
        Me.MainTabs.TabPages.Add(Me._tabPage16b)
        Me.MainTabs.TabPages.Add(Me._tabPage17b)
        Me.MainTabs.TabPages.Add(Me.ChartTab)
        Me.MainTabs.TabPages.Add(Me.DataTab)
        Me.MainTabs.TabPages.Add(Me.InfoTab)
        Me.MainTabs.TabPages.Add(Me.LegendTab)
        Me.MainTabs.TabPages.Add(Me.NotesTab)
        Me.MainTabs.TabPages.Add(Me.OptionsTab)
        Me.MainTabs.TabPages.Add(Me.ScaleTab)
        Me.MainTabs.TabPages.Add(Me.StatisticsTab)
        Me.MainTabs.TabPages.Add(Me.SummaryTab)
        Me.MainTabs.TabPages.Add(Me.tabPage0)
        Me.MainTabs.TabPages.Add(Me.TabPage1)
        Me.MainTabs.TabPages.Add(Me.tabPage10)
        Me.MainTabs.TabPages.Add(Me.tabPage11)
        Me.MainTabs.TabPages.Add(Me.TabPage12)
        Me.MainTabs.TabPages.Add(Me.tabPage13)
        Me.MainTabs.TabPages.Add(Me.tabPage15)
        Me.MainTabs.TabPages.Add(Me.TabPage16)
        Me.MainTabs.TabPages.Add(Me.tabPage17)
        Me.MainTabs.TabPages.Add(Me.TabPage18)
        Me.MainTabs.TabPages.Add(Me.tabPage1b)
        Me.MainTabs.TabPages.Add(Me.tabPage2)
        Me.MainTabs.TabPages.Add(Me.tabPage2b)
        Me.MainTabs.TabPages.Add(Me.TabPage3)
        Me.MainTabs.TabPages.Add(Me.tabPage3b)
        Me.MainTabs.TabPages.Add(Me.tabPage4)
        Me.MainTabs.TabPages.Add(Me.tabPage5)
        Me.MainTabs.TabPages.Add(Me.tabPage5b)
        Me.MainTabs.TabPages.Add(Me.TabPage7)
        Me.MainTabs.TabPages.Add(Me.tabPage7b)
        Me.MainTabs.TabPages.Add(Me.TabPage8)
        Me.MainTabs.TabPages.Add(Me.TabPage_0)
        Me.MainTabs.TabPages.Add(Me.TabPage_1)
        Me.MainTabs.TabPages.Add(Me.TabPage_10)
        Me.MainTabs.TabPages.Add(Me.TabPage_11)
        Me.MainTabs.TabPages.Add(Me.TabPage_12)
        Me.MainTabs.TabPages.Add(Me.TabPage_13)
        Me.MainTabs.TabPages.Add(Me.TabPage_14)
        Me.MainTabs.TabPages.Add(Me.TabPage_15)
        Me.MainTabs.TabPages.Add(Me.TabPage_16)
        Me.MainTabs.TabPages.Add(Me.TabPage_17)
        Me.MainTabs.TabPages.Add(Me.TabPage_2)
        Me.MainTabs.TabPages.Add(Me.TabPage_3)
        Me.MainTabs.TabPages.Add(Me.TabPage_4)
        Me.MainTabs.TabPages.Add(Me.TabPage_5)
        Me.MainTabs.TabPages.Add(Me.TabPage_6)
        Me.MainTabs.TabPages.Add(Me.TabPage_7)
        Me.MainTabs.TabPages.Add(Me.TabPage_8)
        Me.MainTabs.TabPages.Add(Me.TabPage_9)
        Me.MainTabs.TabPages.Add(Me.TabPageOne)
        Me.MainTabs.TabPages.Add(Me.TabPageTwo)
        Me.FormBackPanel.Controls.Add(Me.MainTabs)
        Me.tabPage10.Controls.Add(Me.tabPanel10)
        Me.tabPage11.Controls.Add(Me.tabPanel11)
        Me.tabPage13.Controls.Add(Me.tabPanel13)
        Me.tabPage15.Controls.Add(Me.tabPanel15)
        Me.tabPage17.Controls.Add(Me.tabPanel17)
        Me.TabPage18.Controls.Add(Me.tabPanel18)
        Me.tabPage2.Controls.Add(Me.tabPanel2)
        Me.tabPage4.Controls.Add(Me.tabPanel4)
        Me.tabPage5.Controls.Add(Me.tabPanel5)
        Me.shapeContainer2.Shapes.Add(Me.RectangleShape)
        Me.shapeContainer2.Shapes.Add(Me.rectangleShape1)
        Me.Name = "BoxPlotFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.AboutMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.AboutMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetButton03() As RenlevoControls.ButtonNC
        Return Button03
    End Function

    Friend Function GetButton07() As RenlevoControls.ButtonNC
        Return Button07
    End Function

    Friend Function GetButton09() As RenlevoControls.ButtonNC
        Return Button09
    End Function

    Friend Function GetButton10() As RenlevoControls.ButtonNC
        Return button10
    End Function

    Friend Function GetButton112() As RenlevoControls.ButtonNC
        Return Button112
    End Function

    Friend Function GetButtonControl28() As RenlevoControls.ButtonNC
        Return ButtonControl28
    End Function

    Friend Function GetButtonControl32() As RenlevoControls.ButtonNC
        Return ButtonControl32
    End Function

    Friend Function GetButtonControl44() As RenlevoControls.ButtonNC
        Return ButtonControl44
    End Function

    Friend Function GetButtonNC1() As RenlevoControls.ButtonNC
        Return buttonNC1
    End Function

    Friend Function GetButtonNC3() As RenlevoControls.ButtonNC
        Return ButtonNC3
    End Function

    Friend Function GetButtonNC8() As RenlevoControls.ButtonNC
        Return ButtonNC8
    End Function

    Friend Function GetButtonOrange01() As RenlevoControls.ButtonOrange
        Return ButtonOrange01
    End Function

    Friend Function GetButtonOrange12() As RenlevoControls.ButtonOrange
        Return ButtonOrange12
    End Function

    Friend Function GetButtonOrange3() As RenlevoControls.ButtonOrange
        Return ButtonOrange3
    End Function

    Friend Function GetButtonOrange5() As RenlevoControls.ButtonOrange
        Return ButtonOrange5
    End Function

    Friend Function GetCheckBoxControl24() As RenlevoControls.CheckBoxNC
        Return CheckBoxControl24
    End Function

    Friend Function GetCheckBoxNC1() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC1
    End Function

    Friend Function GetCheckBoxNC2() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC2
    End Function

    Friend Function GetCheckBoxNC3() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC3
    End Function

    Friend Function GetCheckBoxNC6() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC6
    End Function

    Friend Function GetCheckBoxNC7() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC7
    End Function

    Friend Function GetCheckBoxNC8() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC8
    End Function

    Friend Function GetCheckBoxNC9() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC9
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

    Friend Function GetCheckedListBox09() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox09
    End Function

    Friend Function GetCheckedListBox49() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox49
    End Function

    Friend Function GetCheckedListBox50() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox50
    End Function

    Friend Function GetCheckedListBoxControl58() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxControl58
    End Function

    Friend Function GetComboBox08() As RenlevoControls.ComboBoxNC
        Return ComboBox08
    End Function

    Friend Function GetComboBox12() As RenlevoControls.ComboBoxNC
        Return ComboBox12
    End Function

    Friend Function GetComboBox26() As RenlevoControls.ComboBoxNC
        Return ComboBox26
    End Function

    Friend Function GetComboBoxControl4() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl4
    End Function

    Friend Function GetComboBoxControl462() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl462
    End Function

    Friend Function GetComboBoxControl47() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl47
    End Function

    Friend Function GetComboBoxControl49() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl49
    End Function

    Friend Function GetComboBoxControl6() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl6
    End Function

    Friend Function GetComboBoxControl7() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl7
    End Function

    Friend Function GetComboBoxControl8() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl8
    End Function

    Friend Function GetComboBoxSlot41() As RenlevoControls.ComboBoxNC
        Return ComboBoxSlot41
    End Function

    Friend Function GetComboBoxSlot92() As RenlevoControls.ComboBoxNC
        Return ComboBoxSlot92
    End Function

    Friend Function GetComboBoxSlot96() As RenlevoControls.ComboBoxNC
        Return ComboBoxSlot96
    End Function

    Friend Function GetLabelControl502() As RenlevoControls.LabelNC
        Return LabelControl502
    End Function

    Friend Function GetLabelControl82() As RenlevoControls.LabelNC
        Return LabelControl82
    End Function

    Friend Function GetLabelControl9() As RenlevoControls.LabelNC
        Return LabelControl9
    End Function

    Friend Function GetPanel06() As RenlevoControls.PanelNC
        Return Panel06
    End Function

    Friend Function GetPanel07() As RenlevoControls.PanelNC
        Return Panel07
    End Function

    Friend Function GetPanel102() As RenlevoControls.PanelNC
        Return Panel102
    End Function

    Friend Function GetPanel30() As RenlevoControls.PanelNC
        Return Panel30
    End Function

    Friend Function GetPanelControl42() As RenlevoControls.PanelNC
        Return PanelControl42
    End Function

    Friend Function GetPanelControl60() As RenlevoControls.PanelNC
        Return PanelControl60
    End Function

    Friend Function GetPanelControl7() As RenlevoControls.PanelNC
        Return PanelControl7
    End Function

    Friend Function GetPanelNC322() As RenlevoControls.PanelNC
        Return PanelNC322
    End Function

    Friend Function GetPanelNC522() As RenlevoControls.PanelNC
        Return PanelNC522
    End Function

    Friend Function GetPanelNC94() As RenlevoControls.PanelNC
        Return PanelNC94
    End Function

    Friend Function GetPanelSlot14() As RenlevoControls.PanelNC
        Return PanelSlot14
    End Function

    Friend Function GetPanelSlot20() As RenlevoControls.PanelNC
        Return PanelSlot20
    End Function

    Friend Function GetRadioButton1() As RenlevoControls.RadioButtonNC
        Return RadioButton1
    End Function

    Friend Function GetRadioButton3() As RenlevoControls.RadioButtonNC
        Return RadioButton3
    End Function

    Friend Function GetSpinBox11() As RenlevoControls.SpinBoxNC
        Return SpinBox11
    End Function

    Friend Function GetSpinBox122() As RenlevoControls.SpinBoxNC
        Return SpinBox122
    End Function

    Friend Function GetSpinBox13() As RenlevoControls.SpinBoxNC
        Return SpinBox13
    End Function

    Friend Function GetSpinBox31() As RenlevoControls.SpinBoxNC
        Return SpinBox31
    End Function

    Friend Function GetSpinBox42() As RenlevoControls.SpinBoxNC
        Return spinBox42
    End Function

    Friend Function GetSpinBox7() As RenlevoControls.SpinBoxNC
        Return SpinBox7
    End Function

    Friend Function GetSpinBox9() As RenlevoControls.SpinBoxNC
        Return SpinBox9
    End Function

    Friend Function GetSpinBoxControl1() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl1
    End Function

    Friend Function GetSpinBoxNC5() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC5
    End Function

    Friend Function GetSpinBoxNC64() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC64
    End Function

    Friend Function GetSpinBoxNC70() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC70
    End Function

    Friend Function GetSpinBoxNC72() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC72
    End Function

    Friend Function GetSpinBoxSlot3() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot3
    End Function

    Friend Function GetSpinBoxSlot44() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot44
    End Function

    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function

    Friend Function GetSplitButton2() As RenlevoControls.SplitButton
        Return SplitButton2
    End Function

    Friend Function GetSplitButton3() As RenlevoControls.SplitButton
        Return SplitButton3
    End Function

    Friend Function GetSplitButtonControl30() As RenlevoControls.SplitButton
        Return SplitButtonControl30
    End Function

    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function

    Friend Function GetTextBox37() As RenlevoControls.TextBoxNC
        Return TextBox37
    End Function

    Friend Function GetTextBox45() As RenlevoControls.TextBoxNC
        Return TextBox45
    End Function

    Friend Function GetTextBoxSlot11() As RenlevoControls.TextBoxNC
        Return TextBoxSlot11
    End Function

    Friend Function GetTextBoxSlot23() As RenlevoControls.TextBoxNC
        Return TextBoxSlot23
    End Function

    Friend Function GetTextBoxSlot25() As RenlevoControls.TextBoxNC
        Return TextBoxSlot25
    End Function

    Friend Function GetTextBoxSlot47() As RenlevoControls.TextBoxNC
        Return TextBoxSlot47
    End Function
End Class
End Namespace
